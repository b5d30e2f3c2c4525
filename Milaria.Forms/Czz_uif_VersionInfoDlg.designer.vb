<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Czz_uif_VersionInfoDlg
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblFormID As System.Windows.Forms.Label
    Friend WithEvents lblInherit As System.Windows.Forms.Label
    Friend WithEvents lblAssemInfo As System.Windows.Forms.Label
    Friend WithEvents txtAssemInfo As System.Windows.Forms.TextBox
    Friend WithEvents grdData As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblFormIDAS As System.Windows.Forms.Label
    Friend WithEvents lblInheritAS As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblRef As System.Windows.Forms.Label
    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Czz_uif_VersionInfoDlg))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblFormID = New System.Windows.Forms.Label
        Me.lblInherit = New System.Windows.Forms.Label
        Me.lblAssemInfo = New System.Windows.Forms.Label
        Me.txtAssemInfo = New System.Windows.Forms.TextBox
        Me.lblRef = New System.Windows.Forms.Label
        Me.grdData = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblFormIDAS = New System.Windows.Forms.Label
        Me.lblInheritAS = New System.Windows.Forms.Label
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(8, 264)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(432, 3)
        Me.Label1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 274)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(288, 32)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "경고:이 프로그램은 저작권법과 국제협약의 보호를 받습니다."
        '
        'btnOK
        '
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOK.Location = New System.Drawing.Point(328, 274)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 24)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "확인"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("굴림", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label3.Image = CType(resources.GetObject("Label3.Image"), System.Drawing.Image)
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Location = New System.Drawing.Point(0, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(160, 23)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Assembly Information"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFormID
        '
        Me.lblFormID.BackColor = System.Drawing.SystemColors.Control
        Me.lblFormID.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblFormID.Location = New System.Drawing.Point(24, 32)
        Me.lblFormID.Name = "lblFormID"
        Me.lblFormID.Size = New System.Drawing.Size(112, 14)
        Me.lblFormID.TabIndex = 5
        Me.lblFormID.Text = "1.화면ID(FormID) : "
        '
        'lblInherit
        '
        Me.lblInherit.BackColor = System.Drawing.SystemColors.Control
        Me.lblInherit.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblInherit.Location = New System.Drawing.Point(24, 50)
        Me.lblInherit.Name = "lblInherit"
        Me.lblInherit.Size = New System.Drawing.Size(112, 14)
        Me.lblInherit.TabIndex = 6
        Me.lblInherit.Text = "2.상속한 폼 : "
        '
        'lblAssemInfo
        '
        Me.lblAssemInfo.BackColor = System.Drawing.SystemColors.Control
        Me.lblAssemInfo.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblAssemInfo.Location = New System.Drawing.Point(24, 68)
        Me.lblAssemInfo.Name = "lblAssemInfo"
        Me.lblAssemInfo.Size = New System.Drawing.Size(112, 14)
        Me.lblAssemInfo.TabIndex = 7
        Me.lblAssemInfo.Text = "3.어셈블리정보 "
        '
        'txtAssemInfo
        '
        Me.txtAssemInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAssemInfo.Location = New System.Drawing.Point(24, 87)
        Me.txtAssemInfo.Name = "txtAssemInfo"
        Me.txtAssemInfo.ReadOnly = True
        Me.txtAssemInfo.Size = New System.Drawing.Size(400, 21)
        Me.txtAssemInfo.TabIndex = 8
        '
        'lblRef
        '
        Me.lblRef.BackColor = System.Drawing.SystemColors.Control
        Me.lblRef.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblRef.Location = New System.Drawing.Point(24, 113)
        Me.lblRef.Name = "lblRef"
        Me.lblRef.Size = New System.Drawing.Size(112, 14)
        Me.lblRef.TabIndex = 9
        Me.lblRef.Text = "4.참조한 dll 정보 : "
        '
        'grdData
        '
        Me.grdData.ColumnInfo = resources.GetString("grdData.ColumnInfo")
        Me.grdData.Location = New System.Drawing.Point(24, 131)
        Me.grdData.Name = "grdData"
        Me.grdData.Rows.DefaultSize = 18
        Me.grdData.Size = New System.Drawing.Size(400, 125)
        Me.grdData.StyleInfo = resources.GetString("grdData.StyleInfo")
        Me.grdData.TabIndex = 10
        '
        'lblFormIDAS
        '
        Me.lblFormIDAS.BackColor = System.Drawing.SystemColors.Control
        Me.lblFormIDAS.Location = New System.Drawing.Point(136, 32)
        Me.lblFormIDAS.Name = "lblFormIDAS"
        Me.lblFormIDAS.Size = New System.Drawing.Size(288, 14)
        Me.lblFormIDAS.TabIndex = 11
        '
        'lblInheritAS
        '
        Me.lblInheritAS.BackColor = System.Drawing.SystemColors.Control
        Me.lblInheritAS.Location = New System.Drawing.Point(136, 50)
        Me.lblInheritAS.Name = "lblInheritAS"
        Me.lblInheritAS.Size = New System.Drawing.Size(288, 14)
        Me.lblInheritAS.TabIndex = 12
        '
        'Czz_uif_VersionInfoDlg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(448, 309)
        Me.Controls.Add(Me.lblInheritAS)
        Me.Controls.Add(Me.lblFormIDAS)
        Me.Controls.Add(Me.grdData)
        Me.Controls.Add(Me.lblRef)
        Me.Controls.Add(Me.txtAssemInfo)
        Me.Controls.Add(Me.lblAssemInfo)
        Me.Controls.Add(Me.lblInherit)
        Me.Controls.Add(Me.lblFormID)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Czz_uif_VersionInfoDlg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CALTETRO-ERP"
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
