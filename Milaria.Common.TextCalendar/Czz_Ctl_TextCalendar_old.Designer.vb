Option Explicit On 
Option Strict On

Partial Class Czz_Ctl_TextCalendar_old
    Inherits System.Windows.Forms.UserControl

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtCalendar As System.Windows.Forms.TextBox
    Friend WithEvents btnOpenCalen As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Czz_Ctl_TextCalendar_old))
        Me.txtCalendar = New System.Windows.Forms.TextBox()
        Me.btnOpenCalen = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtCalendar
        '
        Me.txtCalendar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCalendar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCalendar.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCalendar.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCalendar.Location = New System.Drawing.Point(0, 0)
        Me.txtCalendar.Name = "txtCalendar"
        Me.txtCalendar.Size = New System.Drawing.Size(71, 21)
        Me.txtCalendar.TabIndex = 1
        Me.txtCalendar.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnOpenCalen
        '
        Me.btnOpenCalen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenCalen.BackColor = System.Drawing.SystemColors.Window
        Me.btnOpenCalen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOpenCalen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOpenCalen.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnOpenCalen.Image = CType(resources.GetObject("btnOpenCalen.Image"), System.Drawing.Image)
        Me.btnOpenCalen.Location = New System.Drawing.Point(73, 0)
        Me.btnOpenCalen.Name = "btnOpenCalen"
        Me.btnOpenCalen.Size = New System.Drawing.Size(22, 21)
        Me.btnOpenCalen.TabIndex = 4
        Me.btnOpenCalen.UseVisualStyleBackColor = False
        '
        'Czz_Ctl_TextCalendar
        '
        Me.Controls.Add(Me.btnOpenCalen)
        Me.Controls.Add(Me.txtCalendar)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Name = "Czz_Ctl_TextCalendar"
        Me.Size = New System.Drawing.Size(95, 21)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
