Partial Class Czz_uif_Base
    Inherits System.Windows.Forms.Form

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Czz_uif_Base))
        Me.pnlData = New System.Windows.Forms.Panel
        Me.pnlCondition = New System.Windows.Forms.Panel
        Me.drdMenu = New Milaria.Common.BtnCtl(Me.components)
        Me.Czz_Parameters = New Milaria.Common.Czz_Ctl_Parameters(Me.components)
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.btnImgList = New System.Windows.Forms.ImageList(Me.components)
        Me.imageList = New System.Windows.Forms.ImageList(Me.components)
        Me.stbMsg2 = New System.Windows.Forms.StatusBarPanel
        Me.stbFormName1 = New System.Windows.Forms.StatusBarPanel
        Me.sbpID = New System.Windows.Forms.StatusBarPanel
        Me.sbpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stbMsg1 = New System.Windows.Forms.StatusBarPanel
        Me.stbDept1 = New System.Windows.Forms.StatusBarPanel
        Me.toolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.pcbHelp = New System.Windows.Forms.PictureBox
        Me.pcbCallSDI = New System.Windows.Forms.PictureBox
        Me.pcbCapture = New System.Windows.Forms.PictureBox
        Me.pcbExcel = New System.Windows.Forms.PictureBox
        Me.pcbPrint = New System.Windows.Forms.PictureBox
        Me.pcbSave = New System.Windows.Forms.PictureBox
        Me.pcbDelete = New System.Windows.Forms.PictureBox
        Me.pcbNew = New System.Windows.Forms.PictureBox
        Me.pcbQuery = New System.Windows.Forms.PictureBox
        Me.pbQuickMenu = New System.Windows.Forms.PictureBox
        Me.stbStatus = New System.Windows.Forms.StatusBar
        Me.stbUserName1 = New System.Windows.Forms.StatusBarPanel
        Me.stbCorp1 = New System.Windows.Forms.StatusBarPanel
        Me.stbName = New System.Windows.Forms.StatusBarPanel
        Me.tbrExit = New System.Windows.Forms.ToolBar
        Me.tbbExit = New System.Windows.Forms.ToolBarButton
        Me.iglMainbtn = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlNavigator = New System.Windows.Forms.Panel
        Me.pnlNaviButton = New System.Windows.Forms.Panel
        Me.pcbExit = New System.Windows.Forms.PictureBox
        Me.tbrNavigator = New System.Windows.Forms.ToolBar
        Me.tbbNew = New System.Windows.Forms.ToolBarButton
        Me.tbbDelete = New System.Windows.Forms.ToolBarButton
        Me.tbbSave = New System.Windows.Forms.ToolBarButton
        Me.Separator1 = New System.Windows.Forms.ToolBarButton
        Me.tbbQuery = New System.Windows.Forms.ToolBarButton
        Me.Separator2 = New System.Windows.Forms.ToolBarButton
        Me.tbbPrint = New System.Windows.Forms.ToolBarButton
        Me.tbbExcel = New System.Windows.Forms.ToolBarButton
        Me.Separator3 = New System.Windows.Forms.ToolBarButton
        Me.tbbClose = New System.Windows.Forms.ToolBarButton
        Me.pnlBottomSize = New System.Windows.Forms.Panel
        Me.pnlLBSize = New System.Windows.Forms.Panel
        Me.pnlRBSize = New System.Windows.Forms.Panel
        Me.pnlTopSize = New System.Windows.Forms.Panel
        Me.pnlRTSize = New System.Windows.Forms.Panel
        Me.pnlLTSize = New System.Windows.Forms.Panel
        Me.pnlLeftSize = New System.Windows.Forms.Panel
        Me.pnlRightSize = New System.Windows.Forms.Panel
        Me.Worker = New System.ComponentModel.BackgroundWorker
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.pcbMaximize = New System.Windows.Forms.PictureBox
        Me.pcbMinimize = New System.Windows.Forms.PictureBox
        Me.pcbClose = New System.Windows.Forms.PictureBox
        Me.pcbLogoIcon = New System.Windows.Forms.PictureBox
        Me.lblTitle = New System.Windows.Forms.Label
        CType(Me.Czz_Parameters, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbMsg2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbFormName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpID, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbMsg1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbDept1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbCallSDI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbCapture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbExcel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbPrint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbQuery, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbQuickMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbUserName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbCorp1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stbName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNavigator.SuspendLayout()
        Me.pnlNaviButton.SuspendLayout()
        CType(Me.pcbExit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottomSize.SuspendLayout()
        Me.pnlTopSize.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        CType(Me.pcbMaximize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbMinimize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbLogoIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlData
        '
        Me.pnlData.AutoScroll = True
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData.Location = New System.Drawing.Point(3, 112)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(1010, 546)
        Me.pnlData.TabIndex = 22
        '
        'pnlCondition
        '
        Me.pnlCondition.BackColor = System.Drawing.SystemColors.Control
        Me.pnlCondition.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCondition.Location = New System.Drawing.Point(3, 78)
        Me.pnlCondition.Name = "pnlCondition"
        Me.pnlCondition.Size = New System.Drawing.Size(1010, 34)
        Me.pnlCondition.TabIndex = 21
        '
        'drdMenu
        '
        Me.drdMenu.Caption = Nothing
        Me.drdMenu.Custom_X = 100
        Me.drdMenu.Custom_Y = 100
        Me.drdMenu.Position = Milaria.Common.BtnCtl.Btn_Pos.Btn_Left
        Me.drdMenu.Width = 0
        '
        'Czz_Parameters
        '
        Me.Czz_Parameters.CustomParameters = Nothing
        Me.Czz_Parameters.DeleteParameters = Nothing
        Me.Czz_Parameters.ExecuteParameters = Nothing
        Me.Czz_Parameters.InsertParameters = Nothing
        Me.Czz_Parameters.IsOpened = False
        Me.Czz_Parameters.SelectParameters = Nothing
        Me.Czz_Parameters.UpdateParameters = Nothing
        '
        'btnImgList
        '
        Me.btnImgList.ImageStream = CType(resources.GetObject("btnImgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.btnImgList.TransparentColor = System.Drawing.Color.Transparent
        Me.btnImgList.Images.SetKeyName(0, "btn_close.png")
        Me.btnImgList.Images.SetKeyName(1, "btn_close.png")
        '
        'imageList
        '
        Me.imageList.ImageStream = CType(resources.GetObject("imageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList.TransparentColor = System.Drawing.Color.White
        Me.imageList.Images.SetKeyName(0, "control_input.png")
        Me.imageList.Images.SetKeyName(1, "control_remove.png")
        Me.imageList.Images.SetKeyName(2, "control_save.png")
        Me.imageList.Images.SetKeyName(3, "control_load.png")
        Me.imageList.Images.SetKeyName(4, "control_print.png")
        Me.imageList.Images.SetKeyName(5, "control_excel.png")
        Me.imageList.Images.SetKeyName(6, "")
        Me.imageList.Images.SetKeyName(7, "")
        Me.imageList.Images.SetKeyName(8, "")
        Me.imageList.Images.SetKeyName(9, "")
        Me.imageList.Images.SetKeyName(10, "")
        Me.imageList.Images.SetKeyName(11, "")
        Me.imageList.Images.SetKeyName(12, "")
        Me.imageList.Images.SetKeyName(13, "")
        Me.imageList.Images.SetKeyName(14, "")
        Me.imageList.Images.SetKeyName(15, "")
        Me.imageList.Images.SetKeyName(16, "")
        Me.imageList.Images.SetKeyName(17, "")
        Me.imageList.Images.SetKeyName(18, "")
        Me.imageList.Images.SetKeyName(19, "btn_close.png")
        '
        'stbMsg2
        '
        Me.stbMsg2.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.stbMsg2.Name = "stbMsg2"
        Me.stbMsg2.Width = 113
        '
        'stbFormName1
        '
        Me.stbFormName1.Name = "stbFormName1"
        Me.stbFormName1.Width = 250
        '
        'sbpID
        '
        Me.sbpID.Name = "sbpID"
        Me.sbpID.Text = "ID"
        '
        'sbpMessage
        '
        Me.sbpMessage.Name = "sbpMessage"
        Me.sbpMessage.Text = "Message"
        Me.sbpMessage.Width = 808
        '
        'stbMsg1
        '
        Me.stbMsg1.Name = "stbMsg1"
        Me.stbMsg1.Width = 250
        '
        'stbDept1
        '
        Me.stbDept1.Name = "stbDept1"
        Me.stbDept1.Width = 130
        '
        'pcbHelp
        '
        Me.pcbHelp.BackColor = System.Drawing.Color.Transparent
        Me.pcbHelp.BackgroundImage = My.Resources.Resources.버튼_도움말2
        Me.pcbHelp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pcbHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcbHelp.Dock = System.Windows.Forms.DockStyle.Right
        Me.pcbHelp.Location = New System.Drawing.Point(917, 0)
        Me.pcbHelp.Name = "pcbHelp"
        Me.pcbHelp.Size = New System.Drawing.Size(31, 40)
        Me.pcbHelp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pcbHelp.TabIndex = 14
        Me.pcbHelp.TabStop = False
        Me.toolTip.SetToolTip(Me.pcbHelp, "도움말")
        Me.pcbHelp.Visible = False
        '
        'pcbCallSDI
        '
        Me.pcbCallSDI.BackColor = System.Drawing.Color.Transparent
        Me.pcbCallSDI.BackgroundImage = My.Resources.Resources.버튼_새창분리2
        Me.pcbCallSDI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pcbCallSDI.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcbCallSDI.Dock = System.Windows.Forms.DockStyle.Right
        Me.pcbCallSDI.Location = New System.Drawing.Point(948, 0)
        Me.pcbCallSDI.Name = "pcbCallSDI"
        Me.pcbCallSDI.Size = New System.Drawing.Size(31, 40)
        Me.pcbCallSDI.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pcbCallSDI.TabIndex = 13
        Me.pcbCallSDI.TabStop = False
        Me.toolTip.SetToolTip(Me.pcbCallSDI, "새창분리")
        '
        'pcbCapture
        '
        Me.pcbCapture.BackColor = System.Drawing.Color.Transparent
        Me.pcbCapture.BackgroundImage = My.Resources.Resources.버튼_화면캡쳐2
        Me.pcbCapture.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pcbCapture.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcbCapture.Dock = System.Windows.Forms.DockStyle.Right
        Me.pcbCapture.Location = New System.Drawing.Point(979, 0)
        Me.pcbCapture.Name = "pcbCapture"
        Me.pcbCapture.Size = New System.Drawing.Size(31, 40)
        Me.pcbCapture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pcbCapture.TabIndex = 15
        Me.pcbCapture.TabStop = False
        Me.toolTip.SetToolTip(Me.pcbCapture, "화면캡쳐")
        '
        'pcbExcel
        '
        Me.pcbExcel.Dock = System.Windows.Forms.DockStyle.Left
        Me.pcbExcel.Image = My.Resources.Resources.btnExcel_Normal
        Me.pcbExcel.Location = New System.Drawing.Point(290, 0)
        Me.pcbExcel.Name = "pcbExcel"
        Me.pcbExcel.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.pcbExcel.Size = New System.Drawing.Size(58, 28)
        Me.pcbExcel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pcbExcel.TabIndex = 4
        Me.pcbExcel.TabStop = False
        Me.toolTip.SetToolTip(Me.pcbExcel, "단축키 : Ctrl + E")
        '
        'pcbPrint
        '
        Me.pcbPrint.Dock = System.Windows.Forms.DockStyle.Left
        Me.pcbPrint.Image = My.Resources.Resources.btnPrint_Normal
        Me.pcbPrint.Location = New System.Drawing.Point(232, 0)
        Me.pcbPrint.Name = "pcbPrint"
        Me.pcbPrint.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.pcbPrint.Size = New System.Drawing.Size(58, 28)
        Me.pcbPrint.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pcbPrint.TabIndex = 3
        Me.pcbPrint.TabStop = False
        Me.toolTip.SetToolTip(Me.pcbPrint, "단축키 : Ctrl + P")
        '
        'pcbSave
        '
        Me.pcbSave.Dock = System.Windows.Forms.DockStyle.Left
        Me.pcbSave.Image = My.Resources.Resources.btnSave_Normal
        Me.pcbSave.Location = New System.Drawing.Point(174, 0)
        Me.pcbSave.Name = "pcbSave"
        Me.pcbSave.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.pcbSave.Size = New System.Drawing.Size(58, 28)
        Me.pcbSave.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pcbSave.TabIndex = 5
        Me.pcbSave.TabStop = False
        Me.toolTip.SetToolTip(Me.pcbSave, "단축키 : Ctrl + S")
        '
        'pcbDelete
        '
        Me.pcbDelete.Dock = System.Windows.Forms.DockStyle.Left
        Me.pcbDelete.Image = My.Resources.Resources.btnDelete_Normal
        Me.pcbDelete.Location = New System.Drawing.Point(116, 0)
        Me.pcbDelete.Name = "pcbDelete"
        Me.pcbDelete.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.pcbDelete.Size = New System.Drawing.Size(58, 28)
        Me.pcbDelete.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pcbDelete.TabIndex = 2
        Me.pcbDelete.TabStop = False
        Me.toolTip.SetToolTip(Me.pcbDelete, "단축키 : Ctrl + D")
        '
        'pcbNew
        '
        Me.pcbNew.Dock = System.Windows.Forms.DockStyle.Left
        Me.pcbNew.Image = My.Resources.Resources.btnNew_Normal
        Me.pcbNew.Location = New System.Drawing.Point(58, 0)
        Me.pcbNew.Name = "pcbNew"
        Me.pcbNew.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.pcbNew.Size = New System.Drawing.Size(58, 28)
        Me.pcbNew.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pcbNew.TabIndex = 1
        Me.pcbNew.TabStop = False
        Me.toolTip.SetToolTip(Me.pcbNew, "단축키 : Ctrl + I")
        '
        'pcbQuery
        '
        Me.pcbQuery.Dock = System.Windows.Forms.DockStyle.Left
        Me.pcbQuery.Image = My.Resources.Resources.btnQuery_Normal
        Me.pcbQuery.Location = New System.Drawing.Point(0, 0)
        Me.pcbQuery.Name = "pcbQuery"
        Me.pcbQuery.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.pcbQuery.Size = New System.Drawing.Size(58, 28)
        Me.pcbQuery.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pcbQuery.TabIndex = 0
        Me.pcbQuery.TabStop = False
        Me.toolTip.SetToolTip(Me.pcbQuery, "단축키 : Ctrl + Q, F5")
        '
        'pbQuickMenu
        '
        Me.pbQuickMenu.BackColor = System.Drawing.Color.Transparent
        Me.pbQuickMenu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbQuickMenu.Location = New System.Drawing.Point(13, 44)
        Me.pbQuickMenu.Name = "pbQuickMenu"
        Me.pbQuickMenu.Size = New System.Drawing.Size(27, 20)
        Me.pbQuickMenu.TabIndex = 0
        Me.pbQuickMenu.TabStop = False
        Me.toolTip.SetToolTip(Me.pbQuickMenu, "빠른 메뉴 찾기")
        Me.pbQuickMenu.Visible = False
        '
        'stbStatus
        '
        Me.stbStatus.Location = New System.Drawing.Point(3, 658)
        Me.stbStatus.Name = "stbStatus"
        Me.stbStatus.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stbUserName1, Me.stbDept1, Me.stbCorp1, Me.stbMsg1, Me.stbMsg2, Me.stbFormName1})
        Me.stbStatus.ShowPanels = True
        Me.stbStatus.Size = New System.Drawing.Size(1010, 24)
        Me.stbStatus.TabIndex = 18
        '
        'stbUserName1
        '
        Me.stbUserName1.Name = "stbUserName1"
        Me.stbUserName1.Width = 120
        '
        'stbCorp1
        '
        Me.stbCorp1.Name = "stbCorp1"
        Me.stbCorp1.Width = 130
        '
        'stbName
        '
        Me.stbName.Name = "stbName"
        Me.stbName.Text = "Name"
        '
        'tbrExit
        '
        Me.tbrExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbrExit.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tbrExit.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbExit})
        Me.tbrExit.ButtonSize = New System.Drawing.Size(20, 20)
        Me.tbrExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.tbrExit.Divider = False
        Me.tbrExit.Dock = System.Windows.Forms.DockStyle.None
        Me.tbrExit.DropDownArrows = True
        Me.tbrExit.ImageList = Me.imageList
        Me.tbrExit.Location = New System.Drawing.Point(945, 42)
        Me.tbrExit.Name = "tbrExit"
        Me.tbrExit.ShowToolTips = True
        Me.tbrExit.Size = New System.Drawing.Size(29, 32)
        Me.tbrExit.TabIndex = 5
        Me.tbrExit.Visible = False
        '
        'tbbExit
        '
        Me.tbbExit.ImageIndex = 19
        Me.tbbExit.Name = "tbbExit"
        Me.tbbExit.ToolTipText = "나가기"
        '
        'iglMainbtn
        '
        Me.iglMainbtn.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.iglMainbtn.ImageSize = New System.Drawing.Size(16, 16)
        Me.iglMainbtn.TransparentColor = System.Drawing.Color.Transparent
        '
        'pnlNavigator
        '
        Me.pnlNavigator.BackColor = System.Drawing.Color.White
        Me.pnlNavigator.Controls.Add(Me.pcbHelp)
        Me.pnlNavigator.Controls.Add(Me.pcbCallSDI)
        Me.pnlNavigator.Controls.Add(Me.pcbCapture)
        Me.pnlNavigator.Controls.Add(Me.pnlNaviButton)
        Me.pnlNavigator.Controls.Add(Me.tbrExit)
        Me.pnlNavigator.Controls.Add(Me.pcbExit)
        Me.pnlNavigator.Controls.Add(Me.tbrNavigator)
        Me.pnlNavigator.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlNavigator.Location = New System.Drawing.Point(3, 38)
        Me.pnlNavigator.Name = "pnlNavigator"
        Me.pnlNavigator.Size = New System.Drawing.Size(1010, 40)
        Me.pnlNavigator.TabIndex = 20
        '
        'pnlNaviButton
        '
        Me.pnlNaviButton.AutoSize = True
        Me.pnlNaviButton.Controls.Add(Me.pcbExcel)
        Me.pnlNaviButton.Controls.Add(Me.pcbPrint)
        Me.pnlNaviButton.Controls.Add(Me.pcbSave)
        Me.pnlNaviButton.Controls.Add(Me.pcbDelete)
        Me.pnlNaviButton.Controls.Add(Me.pcbNew)
        Me.pnlNaviButton.Controls.Add(Me.pcbQuery)
        Me.pnlNaviButton.Location = New System.Drawing.Point(5, 6)
        Me.pnlNaviButton.Name = "pnlNaviButton"
        Me.pnlNaviButton.Size = New System.Drawing.Size(348, 28)
        Me.pnlNaviButton.TabIndex = 12
        '
        'pcbExit
        '
        Me.pcbExit.BackColor = System.Drawing.Color.Transparent
        Me.pcbExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcbExit.Image = CType(resources.GetObject("pcbExit.Image"), System.Drawing.Image)
        Me.pcbExit.Location = New System.Drawing.Point(978, 42)
        Me.pcbExit.Name = "pcbExit"
        Me.pcbExit.Size = New System.Drawing.Size(30, 40)
        Me.pcbExit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pcbExit.TabIndex = 8
        Me.pcbExit.TabStop = False
        Me.pcbExit.Visible = False
        '
        'tbrNavigator
        '
        Me.tbrNavigator.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tbrNavigator.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbNew, Me.tbbDelete, Me.tbbSave, Me.Separator1, Me.tbbQuery, Me.Separator2, Me.tbbPrint, Me.tbbExcel, Me.Separator3, Me.tbbClose})
        Me.tbrNavigator.ButtonSize = New System.Drawing.Size(20, 20)
        Me.tbrNavigator.Divider = False
        Me.tbrNavigator.Dock = System.Windows.Forms.DockStyle.None
        Me.tbrNavigator.DropDownArrows = True
        Me.tbrNavigator.ImageList = Me.imageList
        Me.tbrNavigator.Location = New System.Drawing.Point(700, 50)
        Me.tbrNavigator.Name = "tbrNavigator"
        Me.tbrNavigator.ShowToolTips = True
        Me.tbrNavigator.Size = New System.Drawing.Size(201, 32)
        Me.tbrNavigator.TabIndex = 3
        Me.tbrNavigator.Visible = False
        '
        'tbbNew
        '
        Me.tbbNew.ImageIndex = 0
        Me.tbbNew.Name = "tbbNew"
        Me.tbbNew.ToolTipText = "신규자료를 입력합니다!"
        '
        'tbbDelete
        '
        Me.tbbDelete.ImageIndex = 1
        Me.tbbDelete.Name = "tbbDelete"
        Me.tbbDelete.ToolTipText = "자료를 삭제합니다!"
        '
        'tbbSave
        '
        Me.tbbSave.ImageIndex = 2
        Me.tbbSave.Name = "tbbSave"
        Me.tbbSave.ToolTipText = "자료를 저장합니다!"
        '
        'Separator1
        '
        Me.Separator1.Name = "Separator1"
        Me.Separator1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbQuery
        '
        Me.tbbQuery.ImageIndex = 3
        Me.tbbQuery.Name = "tbbQuery"
        Me.tbbQuery.ToolTipText = "자료 불러오기를 합니다!"
        '
        'Separator2
        '
        Me.Separator2.Name = "Separator2"
        Me.Separator2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbPrint
        '
        Me.tbbPrint.ImageIndex = 4
        Me.tbbPrint.Name = "tbbPrint"
        Me.tbbPrint.ToolTipText = "자료를 지정된 도구로 인쇄합니다!"
        '
        'tbbExcel
        '
        Me.tbbExcel.ImageIndex = 5
        Me.tbbExcel.Name = "tbbExcel"
        Me.tbbExcel.ToolTipText = "자료를 Excel로 출력합니다!"
        '
        'Separator3
        '
        Me.Separator3.Name = "Separator3"
        Me.Separator3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbClose
        '
        Me.tbbClose.Enabled = False
        Me.tbbClose.Name = "tbbClose"
        Me.tbbClose.Visible = False
        '
        'pnlBottomSize
        '
        Me.pnlBottomSize.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.pnlBottomSize.Controls.Add(Me.pnlLBSize)
        Me.pnlBottomSize.Controls.Add(Me.pnlRBSize)
        Me.pnlBottomSize.Cursor = System.Windows.Forms.Cursors.SizeNS
        Me.pnlBottomSize.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottomSize.Location = New System.Drawing.Point(3, 682)
        Me.pnlBottomSize.Name = "pnlBottomSize"
        Me.pnlBottomSize.Size = New System.Drawing.Size(1010, 3)
        Me.pnlBottomSize.TabIndex = 0
        '
        'pnlLBSize
        '
        Me.pnlLBSize.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.pnlLBSize.Cursor = System.Windows.Forms.Cursors.SizeNESW
        Me.pnlLBSize.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLBSize.Location = New System.Drawing.Point(0, 0)
        Me.pnlLBSize.Name = "pnlLBSize"
        Me.pnlLBSize.Size = New System.Drawing.Size(10, 3)
        Me.pnlLBSize.TabIndex = 33
        Me.pnlLBSize.Visible = False
        '
        'pnlRBSize
        '
        Me.pnlRBSize.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.pnlRBSize.Cursor = System.Windows.Forms.Cursors.SizeNWSE
        Me.pnlRBSize.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRBSize.Location = New System.Drawing.Point(1000, 0)
        Me.pnlRBSize.Name = "pnlRBSize"
        Me.pnlRBSize.Size = New System.Drawing.Size(10, 3)
        Me.pnlRBSize.TabIndex = 33
        Me.pnlRBSize.Visible = False
        '
        'pnlTopSize
        '
        Me.pnlTopSize.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.pnlTopSize.Controls.Add(Me.pnlRTSize)
        Me.pnlTopSize.Controls.Add(Me.pnlLTSize)
        Me.pnlTopSize.Cursor = System.Windows.Forms.Cursors.SizeNS
        Me.pnlTopSize.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTopSize.Location = New System.Drawing.Point(3, 0)
        Me.pnlTopSize.Name = "pnlTopSize"
        Me.pnlTopSize.Size = New System.Drawing.Size(1010, 3)
        Me.pnlTopSize.TabIndex = 30
        '
        'pnlRTSize
        '
        Me.pnlRTSize.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.pnlRTSize.Cursor = System.Windows.Forms.Cursors.SizeNESW
        Me.pnlRTSize.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRTSize.Location = New System.Drawing.Point(1000, 0)
        Me.pnlRTSize.Name = "pnlRTSize"
        Me.pnlRTSize.Size = New System.Drawing.Size(10, 3)
        Me.pnlRTSize.TabIndex = 32
        Me.pnlRTSize.Visible = False
        '
        'pnlLTSize
        '
        Me.pnlLTSize.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.pnlLTSize.Cursor = System.Windows.Forms.Cursors.SizeNWSE
        Me.pnlLTSize.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLTSize.Location = New System.Drawing.Point(0, 0)
        Me.pnlLTSize.Name = "pnlLTSize"
        Me.pnlLTSize.Size = New System.Drawing.Size(10, 3)
        Me.pnlLTSize.TabIndex = 34
        Me.pnlLTSize.Visible = False
        '
        'pnlLeftSize
        '
        Me.pnlLeftSize.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.pnlLeftSize.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.pnlLeftSize.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLeftSize.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeftSize.Name = "pnlLeftSize"
        Me.pnlLeftSize.Size = New System.Drawing.Size(3, 685)
        Me.pnlLeftSize.TabIndex = 25
        '
        'pnlRightSize
        '
        Me.pnlRightSize.BackColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.pnlRightSize.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.pnlRightSize.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRightSize.Location = New System.Drawing.Point(1013, 0)
        Me.pnlRightSize.Name = "pnlRightSize"
        Me.pnlRightSize.Size = New System.Drawing.Size(3, 685)
        Me.pnlRightSize.TabIndex = 0
        '
        'Worker
        '
        Me.Worker.WorkerReportsProgress = True
        Me.Worker.WorkerSupportsCancellation = True
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.Transparent
        Me.pnlHeader.BackgroundImage = My.Resources.Resources.배경_새창_탑
        Me.pnlHeader.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlHeader.Controls.Add(Me.pcbMaximize)
        Me.pnlHeader.Controls.Add(Me.pcbMinimize)
        Me.pnlHeader.Controls.Add(Me.pcbClose)
        Me.pnlHeader.Controls.Add(Me.pcbLogoIcon)
        Me.pnlHeader.Controls.Add(Me.lblTitle)
        Me.pnlHeader.Controls.Add(Me.pbQuickMenu)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(3, 3)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(1010, 35)
        Me.pnlHeader.TabIndex = 0
        '
        'pcbMaximize
        '
        Me.pcbMaximize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pcbMaximize.BackColor = System.Drawing.Color.Transparent
        Me.pcbMaximize.BackgroundImage = My.Resources.Resources.버튼_창조절_전체화면
        Me.pcbMaximize.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pcbMaximize.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcbMaximize.Location = New System.Drawing.Point(937, 1)
        Me.pcbMaximize.Name = "pcbMaximize"
        Me.pcbMaximize.Size = New System.Drawing.Size(36, 33)
        Me.pcbMaximize.TabIndex = 5
        Me.pcbMaximize.TabStop = False
        '
        'pcbMinimize
        '
        Me.pcbMinimize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pcbMinimize.BackColor = System.Drawing.Color.Transparent
        Me.pcbMinimize.BackgroundImage = CType(resources.GetObject("pcbMinimize.BackgroundImage"), System.Drawing.Image)
        Me.pcbMinimize.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pcbMinimize.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcbMinimize.Location = New System.Drawing.Point(902, 1)
        Me.pcbMinimize.Name = "pcbMinimize"
        Me.pcbMinimize.Size = New System.Drawing.Size(36, 33)
        Me.pcbMinimize.TabIndex = 4
        Me.pcbMinimize.TabStop = False
        '
        'pcbClose
        '
        Me.pcbClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pcbClose.BackColor = System.Drawing.Color.Transparent
        Me.pcbClose.BackgroundImage = My.Resources.Resources.버튼_창조절_닫기
        Me.pcbClose.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pcbClose.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcbClose.Location = New System.Drawing.Point(972, 1)
        Me.pcbClose.Name = "pcbClose"
        Me.pcbClose.Size = New System.Drawing.Size(36, 33)
        Me.pcbClose.TabIndex = 3
        Me.pcbClose.TabStop = False
        '
        'pcbLogoIcon
        '
        Me.pcbLogoIcon.BackColor = System.Drawing.Color.Transparent
        Me.pcbLogoIcon.BackgroundImage = My.Resources.Resources.블릿_새창_제목표시줄
        Me.pcbLogoIcon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pcbLogoIcon.Location = New System.Drawing.Point(5, 3)
        Me.pcbLogoIcon.Name = "pcbLogoIcon"
        Me.pcbLogoIcon.Size = New System.Drawing.Size(30, 28)
        Me.pcbLogoIcon.TabIndex = 2
        Me.pcbLogoIcon.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle.Font = New System.Drawing.Font("돋움", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.lblTitle.Location = New System.Drawing.Point(40, 10)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(0, 14)
        Me.lblTitle.TabIndex = 1
        '
        'Czz_uif_Base
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1016, 685)
        Me.Controls.Add(Me.pnlData)
        Me.Controls.Add(Me.pnlCondition)
        Me.Controls.Add(Me.pnlNavigator)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.stbStatus)
        Me.Controls.Add(Me.pnlTopSize)
        Me.Controls.Add(Me.pnlBottomSize)
        Me.Controls.Add(Me.pnlRightSize)
        Me.Controls.Add(Me.pnlLeftSize)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "Czz_uif_Base"
        Me.RightToLeftLayout = True
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.Czz_Parameters, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbMsg2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbFormName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpID, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbMsg1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbDept1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbCallSDI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbCapture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbExcel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbPrint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbQuery, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbQuickMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbUserName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbCorp1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stbName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNavigator.ResumeLayout(False)
        Me.pnlNavigator.PerformLayout()
        Me.pnlNaviButton.ResumeLayout(False)
        Me.pnlNaviButton.PerformLayout()
        CType(Me.pcbExit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottomSize.ResumeLayout(False)
        Me.pnlTopSize.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        CType(Me.pcbMaximize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbMinimize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbLogoIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
