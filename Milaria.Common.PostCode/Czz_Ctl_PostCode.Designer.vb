<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class Czz_Ctl_PostCode
    Inherits System.Windows.Forms.UserControl

    'UserControl은 구성 요소 목록을 정리하는 Dispose를 재정의합니다. 
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents btnOpenPost As System.Windows.Forms.Button
    Friend WithEvents Rich As System.Windows.Forms.TextBox

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Czz_Ctl_PostCode))
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.btnOpenPost = New System.Windows.Forms.Button()
        Me.Rich = New System.Windows.Forms.TextBox()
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
        Me.btnOpenPost.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenPost.BackColor = System.Drawing.SystemColors.Control
        Me.btnOpenPost.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOpenPost.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOpenPost.Image = CType(resources.GetObject("btnOpenPost.Image"), System.Drawing.Image)
        Me.btnOpenPost.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOpenPost.Location = New System.Drawing.Point(58, 0)
        Me.btnOpenPost.Name = "btnOpenPost"
        Me.btnOpenPost.Size = New System.Drawing.Size(22, 21)
        Me.btnOpenPost.TabIndex = 11
        '
        'Rich
        '
        Me.Rich.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Rich.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Rich.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.Rich.Location = New System.Drawing.Point(0, 0)
        Me.Rich.Name = "Rich"
        Me.Rich.Size = New System.Drawing.Size(56, 21)
        Me.Rich.TabIndex = 1
        Me.Rich.Text = ""
        Me.Controls.Add(Me.Rich)
        Me.Controls.Add(Me.btnOpenPost)
        Me.Controls.Add(Me.Splitter1)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Name = "Czz_Ctl_PostCode"
        Me.Size = New System.Drawing.Size(80, 21)
        Me.ResumeLayout(False)

    End Sub
End Class
