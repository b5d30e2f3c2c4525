<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Czz_Ctl_NewCalendar
    Inherits System.Windows.Forms.UserControl

    'UserControl은 구성 요소 목록을 정리하는 Dispose를 재정의합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtCalendar = New System.Windows.Forms.TextBox
        Me.btnOpenCalen = New System.Windows.Forms.PictureBox
        CType(Me.btnOpenCalen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtCalendar
        '
        Me.txtCalendar.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCalendar.Location = New System.Drawing.Point(0, 1)
        Me.txtCalendar.Name = "txtCalendar"
        Me.txtCalendar.Size = New System.Drawing.Size(71, 21)
        Me.txtCalendar.TabIndex = 1
        '
        'btnOpenCalen
        '
        Me.btnOpenCalen.BackgroundImage = My.Resources.Resources.버튼_캘린더_기본
        Me.btnOpenCalen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOpenCalen.InitialImage = Nothing
        Me.btnOpenCalen.Location = New System.Drawing.Point(72, 0)
        Me.btnOpenCalen.Name = "btnOpenCalen"
        Me.btnOpenCalen.Size = New System.Drawing.Size(39, 23)
        Me.btnOpenCalen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btnOpenCalen.TabIndex = 2
        Me.btnOpenCalen.TabStop = False
        '
        'Czz_Ctl_NewCalendar
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.btnOpenCalen)
        Me.Controls.Add(Me.txtCalendar)
        Me.Font = New System.Drawing.Font("굴림체", 9.0!)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "Czz_Ctl_NewCalendar"
        Me.Size = New System.Drawing.Size(112, 23)
        CType(Me.btnOpenCalen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtCalendar As System.Windows.Forms.TextBox
    Private WithEvents btnOpenCalen As System.Windows.Forms.PictureBox

End Class
