Partial Class CEX_FRM_ITEM
    Inherits Milaria.Forms.Czz_uif_UpdateGrid

    Friend WithEvents lblDept As System.Windows.Forms.Label
    Friend WithEvents fndDept As Milaria.Common.Czz_Ctl_DBCodeFind_Ctl
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents cboType As Milaria.Common.Czz_Ctl_DBCombo
    Friend WithEvents lblDtFrom As System.Windows.Forms.Label
    Friend WithEvents calDtFrom As Milaria.Common.Czz_Ctl_TextCalendar
    Friend WithEvents lblAmMin As System.Windows.Forms.Label
    Friend WithEvents amtMin As Milaria.Common.Czz_Ctl_TextAmount
    Friend WithEvents grdData As Milaria.Common.DataGrid.Czz_Ctl_DataGrid
    Friend WithEvents ftpFile As Milaria.Common.Czz_Ctl_PreViewFTP

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDept = New System.Windows.Forms.Label
        Me.fndDept = New Milaria.Common.Czz_Ctl_DBCodeFind_Ctl
        Me.lblType = New System.Windows.Forms.Label
        Me.cboType = New Milaria.Common.Czz_Ctl_DBCombo
        Me.lblDtFrom = New System.Windows.Forms.Label
        Me.calDtFrom = New Milaria.Common.Czz_Ctl_TextCalendar
        Me.lblAmMin = New System.Windows.Forms.Label
        Me.amtMin = New Milaria.Common.Czz_Ctl_TextAmount
        Me.grdData = New Milaria.Common.DataGrid.Czz_Ctl_DataGrid
        Me.ftpFile = New Milaria.Common.Czz_Ctl_PreViewFTP
        Me.pnlCondition.SuspendLayout()
        Me.pnlData.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlCondition : 부서(코드 찾기), 구분(DB combo), 등록일(달력), 최소 단가(금액)
        '
        Me.lblDept.Text = "부서" : Me.lblDept.SetBounds(8, 9, 40, 16)
        Me.fndDept.Name = "fndDept" : Me.fndDept.SetBounds(48, 5, 230, 22)
        Me.fndDept.ValidateBefoeClick = True : Me.fndDept.DialogNumberOfDataOnGrid = 100
        Me.fndDept.DialogWidth = 300 : Me.fndDept.DialogHeight = 375
        Me.lblType.Text = "구분" : Me.lblType.SetBounds(290, 9, 40, 16)
        Me.cboType.Name = "cboType" : Me.cboType.SetBounds(330, 5, 120, 22)
        Me.lblDtFrom.Text = "등록일" : Me.lblDtFrom.SetBounds(462, 9, 48, 16)
        Me.calDtFrom.Name = "calDtFrom" : Me.calDtFrom.SetBounds(510, 5, 120, 22)
        Me.lblAmMin.Text = "최소 단가" : Me.lblAmMin.SetBounds(642, 9, 64, 16)
        Me.amtMin.Name = "amtMin" : Me.amtMin.SetBounds(706, 5, 110, 22)
        Me.pnlCondition.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblDept, Me.fndDept, Me.lblType, Me.cboType, Me.lblDtFrom, Me.calDtFrom, Me.lblAmMin, Me.amtMin})
        '
        'grdData : 0 = 상태(I/U/D), 이후 SCEX_ITEM_SELECT 의 열 순서
        '
        Me.grdData.Name = "grdData"
        Me.grdData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdData.ColumnInfo = "8,1,0,0,0,85,Columns:0{Width:24;}" & vbTab & _
            "1{Name:""CD_ITEM"";Caption:""품목코드"";}" & vbTab & "2{Name:""NM_ITEM"";Caption:""품목명"";Width:160;}" & vbTab & _
            "3{Name:""TY_ITEM"";Caption:""구분"";}" & vbTab & "4{Name:""DT_REG"";Caption:""등록일"";}" & vbTab & _
            "5{Name:""AM_PRICE"";Caption:""단가"";TextAlign:RightCenter;}" & vbTab & "6{Name:""CD_DEPT"";Caption:""부서"";}" & vbTab & _
            "7{Name:""NM_FILE"";Caption:""첨부파일"";Width:160;AllowEditing:False;}"
        '
        'ftpFile : 선택한 행의 첨부 파일
        '
        Me.ftpFile.Name = "ftpFile"
        Me.ftpFile.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlData.Controls.Add(Me.grdData)
        Me.pnlData.Controls.Add(Me.ftpFile)
        '
        'CEX_FRM_ITEM
        '
        Me.Name = "CEX_FRM_ITEM"
        Me.pnlCondition.ResumeLayout(False)
        Me.pnlData.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

End Class
