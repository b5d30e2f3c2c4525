Partial Class Czz_Ctl_NewPostCode
    Inherits System.Windows.Forms.UserControl

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents txt_Address As System.Windows.Forms.TextBox
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnOpenPost As System.Windows.Forms.Button
    Friend WithEvents Rich As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Czz_Ctl_NewPostCode))
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.btnOpenPost = New System.Windows.Forms.Button
        Me.Rich = New System.Windows.Forms.TextBox
        Me.txt_Address = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(0, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 21)
        Me.Splitter1.TabIndex = 0
        Me.Splitter1.TabStop = False
        '
        'btnOpenPost
        '
        Me.btnOpenPost.BackColor = System.Drawing.SystemColors.Control
        Me.btnOpenPost.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOpenPost.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOpenPost.Image = CType(resources.GetObject("btnOpenPost.Image"), System.Drawing.Image)
        Me.btnOpenPost.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOpenPost.Location = New System.Drawing.Point(58, 0)
        Me.btnOpenPost.Name = "btnOpenPost"
        Me.btnOpenPost.Size = New System.Drawing.Size(22, 21)
        Me.btnOpenPost.TabIndex = 11
        Me.btnOpenPost.UseVisualStyleBackColor = False
        '
        'Rich
        '
        Me.Rich.BackColor = System.Drawing.Color.White
        Me.Rich.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Rich.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.Rich.Location = New System.Drawing.Point(0, 0)
        Me.Rich.Name = "Rich"
        Me.Rich.Size = New System.Drawing.Size(56, 21)
        Me.Rich.TabIndex = 1
        '
        'txt_Address
        '
        Me.txt_Address.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt_Address.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_Address.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txt_Address.Location = New System.Drawing.Point(82, 0)
        Me.txt_Address.Name = "txt_Address"
        Me.txt_Address.ReadOnly = True
        Me.txt_Address.Size = New System.Drawing.Size(214, 21)
        Me.txt_Address.TabIndex = 12
        '
        'Czz_Ctl_NewPostCode
        '
        Me.Controls.Add(Me.Rich)
        Me.Controls.Add(Me.btnOpenPost)
        Me.Controls.Add(Me.txt_Address)
        Me.Controls.Add(Me.Splitter1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Name = "Czz_Ctl_NewPostCode"
        Me.Size = New System.Drawing.Size(297, 21)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
