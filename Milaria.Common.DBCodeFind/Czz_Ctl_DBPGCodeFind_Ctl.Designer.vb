<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Czz_Ctl_DBPGCodeFind_Ctl
    Inherits System.Windows.Forms.UserControl

    'UserControl은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents txtCD_Code As System.Windows.Forms.TextBox
    Friend WithEvents pnlBlank1 As System.Windows.Forms.Panel
    Friend WithEvents btnCD_Code As System.Windows.Forms.Button
    Friend WithEvents pnlBlank2 As System.Windows.Forms.Panel
    Friend WithEvents txtDS_Code As System.Windows.Forms.TextBox

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오. 
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtCD_Code = New System.Windows.Forms.TextBox
        Me.pnlBlank1 = New System.Windows.Forms.Panel
        Me.btnCD_Code = New System.Windows.Forms.Button
        Me.pnlBlank2 = New System.Windows.Forms.Panel
        Me.txtDS_Code = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'txtCD_Code
        '
        Me.txtCD_Code.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCD_Code.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtCD_Code.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txtCD_Code.Location = New System.Drawing.Point(0, 0)
        Me.txtCD_Code.Name = "txtCD_Code"
        Me.txtCD_Code.Size = New System.Drawing.Size(70, 21)
        Me.txtCD_Code.TabIndex = 1
        '
        'pnlBlank1
        '
        Me.pnlBlank1.BackColor = System.Drawing.Color.Transparent
        Me.pnlBlank1.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlBlank1.Location = New System.Drawing.Point(70, 0)
        Me.pnlBlank1.Name = "pnlBlank1"
        Me.pnlBlank1.Size = New System.Drawing.Size(2, 21)
        Me.pnlBlank1.TabIndex = 6
        '
        'btnCD_Code
        '
        Me.btnCD_Code.BackColor = System.Drawing.SystemColors.Control
        Me.btnCD_Code.BackgroundImage = My.Resources.버튼_검색_기본
        Me.btnCD_Code.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCD_Code.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnCD_Code.FlatAppearance.BorderSize = 0
        Me.btnCD_Code.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnCD_Code.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnCD_Code.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCD_Code.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnCD_Code.Location = New System.Drawing.Point(72, 0)
        Me.btnCD_Code.Margin = New System.Windows.Forms.Padding(0)
        Me.btnCD_Code.MinimumSize = New System.Drawing.Size(39, 21)
        Me.btnCD_Code.Name = "btnCD_Code"
        Me.btnCD_Code.Size = New System.Drawing.Size(39, 21)
        Me.btnCD_Code.TabIndex = 8
        Me.btnCD_Code.TabStop = False
        Me.btnCD_Code.UseVisualStyleBackColor = False
        '
        'pnlBlank2
        '
        Me.pnlBlank2.BackColor = System.Drawing.Color.Transparent
        Me.pnlBlank2.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlBlank2.Location = New System.Drawing.Point(111, 0)
        Me.pnlBlank2.Name = "pnlBlank2"
        Me.pnlBlank2.Size = New System.Drawing.Size(2, 21)
        Me.pnlBlank2.TabIndex = 9
        '
        'txtDS_Code
        '
        Me.txtDS_Code.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDS_Code.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtDS_Code.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtDS_Code.Location = New System.Drawing.Point(113, 0)
        Me.txtDS_Code.Name = "txtDS_Code"
        Me.txtDS_Code.Size = New System.Drawing.Size(105, 21)
        Me.txtDS_Code.TabIndex = 10
        Me.txtDS_Code.TabStop = False
        '
        'Czz_Ctl_DBPGCodeFind_Ctl
        '
        Me.Controls.Add(Me.txtDS_Code)
        Me.Controls.Add(Me.pnlBlank2)
        Me.Controls.Add(Me.btnCD_Code)
        Me.Controls.Add(Me.pnlBlank1)
        Me.Controls.Add(Me.txtCD_Code)
        Me.Name = "Czz_Ctl_DBPGCodeFind_Ctl"
        Me.Size = New System.Drawing.Size(218, 21)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
