Partial Public Class Czz_Ctl_DBPGCodeFind_Dlg
    Inherits System.Windows.Forms.Form

    'Form은 Windows Form 디자이너에 필요합니다.
    'Windows Form 디자이너를 사용하여 수정하십시오.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Public WithEvents Fr_Date As Milaria.Common.Czz_Ctl_NewCalendar
    Public WithEvents To_Date As Milaria.Common.Czz_Ctl_NewCalendar
    Public WithEvents PanelDate As System.Windows.Forms.Panel
    Public WithEvents LabelDate As System.Windows.Forms.Label
    Public WithEvents cboUserData As System.Windows.Forms.ComboBox
    Public WithEvents Czz_Parameters1 As Milaria.Common.Czz_Ctl_Parameters
    Public WithEvents imageList As System.Windows.Forms.ImageList
    Public WithEvents Czz_Parameters As Milaria.Common.Czz_Ctl_Parameters
    Public WithEvents pnlDialog As System.Windows.Forms.Panel
    Public WithEvents pnlTop As System.Windows.Forms.Panel
    Public WithEvents btnFindNext As System.Windows.Forms.Button
    Public WithEvents btnExit As System.Windows.Forms.Button
    Public WithEvents wj As System.Windows.Forms.Panel
    Public WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents Panel4 As System.Windows.Forms.Panel
    Public WithEvents txtFind As System.Windows.Forms.TextBox
    Public WithEvents pnlSearchImg As System.Windows.Forms.Panel
    Public WithEvents cboFind As System.Windows.Forms.ComboBox
    Public WithEvents pnlGrid As System.Windows.Forms.Panel
    Public WithEvents grdData As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents pnlPager As System.Windows.Forms.Panel
    Public WithEvents pnlPage As System.Windows.Forms.Panel
    Public WithEvents pnlPageCenter As System.Windows.Forms.Panel
    Public WithEvents tspPgNum As System.Windows.Forms.ToolStrip
    Public WithEvents pnlPageRight As System.Windows.Forms.Panel
    Public WithEvents btnNext As System.Windows.Forms.Button
    Public WithEvents btnBottom As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents cboPgNum As System.Windows.Forms.ComboBox
    Public WithEvents lbltitle As System.Windows.Forms.Label
    Public WithEvents cboLineCount As System.Windows.Forms.ComboBox
    Public WithEvents pnlPageLeft As System.Windows.Forms.Panel
    Public WithEvents btnTop As System.Windows.Forms.Button
    Public WithEvents btnPrev As System.Windows.Forms.Button
    Public WithEvents Chk_UsedYN As System.Windows.Forms.CheckBox
    Public WithEvents btnFindCode As System.Windows.Forms.Button

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Czz_Ctl_DBPGCodeFind_Dlg))
        Me.Czz_Parameters1 = New Czz_Ctl_Parameters(Me.components)
        Me.imageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Czz_Parameters = New Czz_Ctl_Parameters(Me.components)
        Me.pnlDialog = New System.Windows.Forms.Panel
        Me.pnlGrid = New System.Windows.Forms.Panel
        Me.grdData = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.pnlPager = New System.Windows.Forms.Panel
        Me.cboUserData = New System.Windows.Forms.ComboBox
        Me.cboLineCount = New System.Windows.Forms.ComboBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.cboPgNum = New System.Windows.Forms.ComboBox
        Me.pnlPage = New System.Windows.Forms.Panel
        Me.pnlPageCenter = New System.Windows.Forms.Panel
        Me.tspPgNum = New System.Windows.Forms.ToolStrip
        Me.pnlPageLeft = New System.Windows.Forms.Panel
        Me.btnTop = New System.Windows.Forms.Button
        Me.btnPrev = New System.Windows.Forms.Button
        Me.pnlPageRight = New System.Windows.Forms.Panel
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnBottom = New System.Windows.Forms.Button
        Me.wj = New System.Windows.Forms.Panel
        Me.Chk_UsedYN = New System.Windows.Forms.CheckBox
        Me.btnFindCode = New System.Windows.Forms.Button
        Me.PanelDate = New System.Windows.Forms.Panel
        Me.LabelDate = New System.Windows.Forms.Label
        Me.To_Date = New Milaria.Common.Czz_Ctl_NewCalendar
        Me.Fr_Date = New Milaria.Common.Czz_Ctl_NewCalendar
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.txtFind = New System.Windows.Forms.TextBox
        Me.pnlSearchImg = New System.Windows.Forms.Panel
        Me.cboFind = New System.Windows.Forms.ComboBox
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.btnFindNext = New System.Windows.Forms.Button
        Me.lbltitle = New System.Windows.Forms.Label
        Me.btnExit = New System.Windows.Forms.Button
        DirectCast(Me.Czz_Parameters1, System.ComponentModel.ISupportInitialize).BeginInit()
        DirectCast(Me.Czz_Parameters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDialog.SuspendLayout()
        Me.pnlGrid.SuspendLayout()
        DirectCast(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPager.SuspendLayout()
        Me.pnlPage.SuspendLayout()
        Me.pnlPageCenter.SuspendLayout()
        Me.pnlPageLeft.SuspendLayout()
        Me.pnlPageRight.SuspendLayout()
        Me.wj.SuspendLayout()
        Me.PanelDate.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'Czz_Parameters1
        '
        Me.Czz_Parameters1.CustomParameters = Nothing
        Me.Czz_Parameters1.DeleteParameters = Nothing
        Me.Czz_Parameters1.ExecuteParameters = Nothing
        Me.Czz_Parameters1.InsertParameters = Nothing
        Me.Czz_Parameters1.IsOpened = False
        Me.Czz_Parameters1.SelectParameters = Nothing
        Me.Czz_Parameters1.UpdateParameters = Nothing
        '
        'imageList
        '
        Me.imageList.ImageStream = CType(resources.GetObject("imageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList.TransparentColor = System.Drawing.Color.White
        Me.imageList.Images.SetKeyName(0, "")
        Me.imageList.Images.SetKeyName(1, "")
        Me.imageList.Images.SetKeyName(2, "")
        Me.imageList.Images.SetKeyName(3, "")
        Me.imageList.Images.SetKeyName(4, "")
        Me.imageList.Images.SetKeyName(5, "")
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
        'pnlDialog
        '
        Me.pnlDialog.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlDialog.BackColor = System.Drawing.Color.White
        Me.pnlDialog.Controls.Add(Me.pnlGrid)
        Me.pnlDialog.Controls.Add(Me.pnlPager)
        Me.pnlDialog.Controls.Add(Me.wj)
        Me.pnlDialog.Controls.Add(Me.pnlTop)
        Me.pnlDialog.Location = New System.Drawing.Point(5, 5)
        Me.pnlDialog.Name = "pnlDialog"
        Me.pnlDialog.Size = New System.Drawing.Size(890, 440)
        Me.pnlDialog.TabIndex = 1
        '
        'pnlGrid
        '
        Me.pnlGrid.Controls.Add(Me.grdData)
        Me.pnlGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlGrid.Location = New System.Drawing.Point(0, 71)
        Me.pnlGrid.Name = "pnlGrid"
        Me.pnlGrid.Padding = New System.Windows.Forms.Padding(5)
        Me.pnlGrid.Size = New System.Drawing.Size(890, 307)
        Me.pnlGrid.TabIndex = 6
        '
        'grdData
        '
        Me.grdData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.grdData.ColumnInfo = "10,1,0,0,0,75,Columns:"
        Me.grdData.Location = New System.Drawing.Point(5, 5)
        Me.grdData.Name = "grdData"
        Me.grdData.Padding = New System.Windows.Forms.Padding(1)
        Me.grdData.Rows.DefaultSize = 18
        Me.grdData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdData.Size = New System.Drawing.Size(880, 298)
        Me.grdData.StyleInfo = resources.GetString("grdData.StyleInfo")
        Me.grdData.TabIndex = 3
        Me.grdData.TabStop = False
        '
        'pnlPager
        '
        Me.pnlPager.BackColor = System.Drawing.Color.Transparent
        Me.pnlPager.Controls.Add(Me.cboUserData)
        Me.pnlPager.Controls.Add(Me.cboLineCount)
        Me.pnlPager.Controls.Add(Me.btnCancel)
        Me.pnlPager.Controls.Add(Me.btnOk)
        Me.pnlPager.Controls.Add(Me.cboPgNum)
        Me.pnlPager.Controls.Add(Me.pnlPage)
        Me.pnlPager.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlPager.Location = New System.Drawing.Point(0, 378)
        Me.pnlPager.Name = "pnlPager"
        Me.pnlPager.Size = New System.Drawing.Size(890, 62)
        Me.pnlPager.TabIndex = 7
        '
        'cboUserData
        '
        Me.cboUserData.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboUserData.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUserData.FormattingEnabled = True
        Me.cboUserData.Location = New System.Drawing.Point(802, 36)
        Me.cboUserData.MaxDropDownItems = 10
        Me.cboUserData.Name = "cboUserData"
        Me.cboUserData.Size = New System.Drawing.Size(85, 20)
        Me.cboUserData.TabIndex = 3
        Me.cboUserData.Visible = False
        '
        'cboLineCount
        '
        Me.cboLineCount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLineCount.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.cboLineCount.Items.AddRange(New Object() {"선택", "전체", "10", "20", "30", "40", "50"})
        Me.cboLineCount.Location = New System.Drawing.Point(6, 36)
        Me.cboLineCount.Name = "cboLineCount"
        Me.cboLineCount.Size = New System.Drawing.Size(55, 20)
        Me.cboLineCount.TabIndex = 0
        Me.cboLineCount.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Window
        Me.btnCancel.BackgroundImage = My.Resources.ResourceFind.버튼_팝업_취소
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatAppearance.BorderSize = 0
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(456, 33)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(89, 25)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Tag = "작업을 취소합니다!"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOk.BackColor = System.Drawing.SystemColors.Window
        Me.btnOk.BackgroundImage = My.Resources.ResourceFind.버튼_팝업_확인
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOk.FlatAppearance.BorderSize = 0
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOk.Location = New System.Drawing.Point(352, 33)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(89, 25)
        Me.btnOk.TabIndex = 0
        Me.btnOk.UseVisualStyleBackColor = False
        '
        'cboPgNum
        '
        Me.cboPgNum.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboPgNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPgNum.FormattingEnabled = True
        Me.cboPgNum.Location = New System.Drawing.Point(830, 36)
        Me.cboPgNum.MaxDropDownItems = 10
        Me.cboPgNum.Name = "cboPgNum"
        Me.cboPgNum.Size = New System.Drawing.Size(55, 20)
        Me.cboPgNum.TabIndex = 2
        Me.cboPgNum.Visible = False
        '
        'pnlPage
        '
        Me.pnlPage.Controls.Add(Me.pnlPageCenter)
        Me.pnlPage.Controls.Add(Me.pnlPageLeft)
        Me.pnlPage.Controls.Add(Me.pnlPageRight)
        Me.pnlPage.Location = New System.Drawing.Point(2, 2)
        Me.pnlPage.Name = "pnlPage"
        Me.pnlPage.Size = New System.Drawing.Size(471, 29)
        Me.pnlPage.TabIndex = 2
        '
        'pnlPageCenter
        '
        Me.pnlPageCenter.Controls.Add(Me.tspPgNum)
        Me.pnlPageCenter.Location = New System.Drawing.Point(51, 0)
        Me.pnlPageCenter.Name = "pnlPageCenter"
        Me.pnlPageCenter.Size = New System.Drawing.Size(367, 29)
        Me.pnlPageCenter.TabIndex = 7
        '
        'tspPgNum
        '
        Me.tspPgNum.Dock = System.Windows.Forms.DockStyle.None
        Me.tspPgNum.Font = New System.Drawing.Font("돋움", 9.0!)
        Me.tspPgNum.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tspPgNum.Location = New System.Drawing.Point(1, 2)
        Me.tspPgNum.Name = "tspPgNum"
        Me.tspPgNum.Size = New System.Drawing.Size(102, 25)
        Me.tspPgNum.Stretch = True
        Me.tspPgNum.TabIndex = 5
        '
        'pnlPageLeft
        '
        Me.pnlPageLeft.Controls.Add(Me.btnTop)
        Me.pnlPageLeft.Controls.Add(Me.btnPrev)
        Me.pnlPageLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlPageLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlPageLeft.Margin = New System.Windows.Forms.Padding(50, 3, 3, 3)
        Me.pnlPageLeft.Name = "pnlPageLeft"
        Me.pnlPageLeft.Size = New System.Drawing.Size(50, 29)
        Me.pnlPageLeft.TabIndex = 5
        '
        'btnTop
        '
        Me.btnTop.FlatAppearance.BorderSize = 0
        Me.btnTop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTop.Image = My.Resources.ResourceFind.버튼_페이지전환_좌1
        Me.btnTop.Location = New System.Drawing.Point(2, 3)
        Me.btnTop.Name = "btnTop"
        Me.btnTop.Size = New System.Drawing.Size(23, 22)
        Me.btnTop.TabIndex = 1
        Me.btnTop.UseVisualStyleBackColor = True
        '
        'btnPrev
        '
        Me.btnPrev.FlatAppearance.BorderSize = 0
        Me.btnPrev.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPrev.Image = My.Resources.ResourceFind.버튼_페이지전환_좌2
        Me.btnPrev.Location = New System.Drawing.Point(24, 3)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(23, 22)
        Me.btnPrev.TabIndex = 4
        Me.btnPrev.UseVisualStyleBackColor = True
        '
        'pnlPageRight
        '
        Me.pnlPageRight.Controls.Add(Me.btnNext)
        Me.pnlPageRight.Controls.Add(Me.btnBottom)
        Me.pnlPageRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlPageRight.Location = New System.Drawing.Point(421, 0)
        Me.pnlPageRight.Name = "pnlPageRight"
        Me.pnlPageRight.Size = New System.Drawing.Size(50, 29)
        Me.pnlPageRight.TabIndex = 6
        '
        'btnNext
        '
        Me.btnNext.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnNext.FlatAppearance.BorderSize = 0
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNext.Image = My.Resources.ResourceFind.버튼_페이지전환_우2
        Me.btnNext.Location = New System.Drawing.Point(2, 3)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(23, 22)
        Me.btnNext.TabIndex = 3
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'btnBottom
        '
        Me.btnBottom.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnBottom.FlatAppearance.BorderSize = 0
        Me.btnBottom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBottom.Image = My.Resources.ResourceFind.버튼_페이지전환_우1
        Me.btnBottom.Location = New System.Drawing.Point(24, 3)
        Me.btnBottom.Name = "btnBottom"
        Me.btnBottom.Size = New System.Drawing.Size(23, 22)
        Me.btnBottom.TabIndex = 0
        Me.btnBottom.UseVisualStyleBackColor = True
        '
        'wj
        '
        Me.wj.BackColor = System.Drawing.Color.Transparent
        Me.wj.Controls.Add(Me.Chk_UsedYN)
        Me.wj.Controls.Add(Me.btnFindCode)
        Me.wj.Controls.Add(Me.PanelDate)
        Me.wj.Controls.Add(Me.Panel1)
        Me.wj.Controls.Add(Me.pnlSearchImg)
        Me.wj.Controls.Add(Me.cboFind)
        Me.wj.Dock = System.Windows.Forms.DockStyle.Top
        Me.wj.Location = New System.Drawing.Point(0, 35)
        Me.wj.Name = "wj"
        Me.wj.Size = New System.Drawing.Size(890, 36)
        Me.wj.TabIndex = 5
        '
        'Chk_UsedYN
        '
        Me.Chk_UsedYN.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Chk_UsedYN.AutoSize = True
        Me.Chk_UsedYN.Location = New System.Drawing.Point(788, 11)
        Me.Chk_UsedYN.Name = "Chk_UsedYN"
        Me.Chk_UsedYN.Size = New System.Drawing.Size(96, 16)
        Me.Chk_UsedYN.TabIndex = 5
        Me.Chk_UsedYN.Text = "미사용분포함"
        Me.Chk_UsedYN.UseVisualStyleBackColor = True
        Me.Chk_UsedYN.Visible = False
        '
        'btnFindCode
        '
        Me.btnFindCode.BackColor = System.Drawing.SystemColors.Window
        Me.btnFindCode.BackgroundImage = My.Resources.ResourceFind.버튼_팝업_검색하기
        Me.btnFindCode.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFindCode.FlatAppearance.BorderSize = 0
        Me.btnFindCode.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFindCode.Location = New System.Drawing.Point(368, 6)
        Me.btnFindCode.Name = "btnFindCode"
        Me.btnFindCode.Size = New System.Drawing.Size(89, 25)
        Me.btnFindCode.TabIndex = 2
        Me.btnFindCode.UseVisualStyleBackColor = False
        '
        'PanelDate
        '
        Me.PanelDate.Controls.Add(Me.LabelDate)
        Me.PanelDate.Controls.Add(Me.To_Date)
        Me.PanelDate.Controls.Add(Me.Fr_Date)
        Me.PanelDate.Location = New System.Drawing.Point(369, 5)
        Me.PanelDate.Name = "PanelDate"
        Me.PanelDate.Size = New System.Drawing.Size(250, 27)
        Me.PanelDate.TabIndex = 8
        Me.PanelDate.Visible = False
        '
        'LabelDate
        '
        Me.LabelDate.AutoSize = True
        Me.LabelDate.Location = New System.Drawing.Point(119, 8)
        Me.LabelDate.Name = "LabelDate"
        Me.LabelDate.Size = New System.Drawing.Size(14, 12)
        Me.LabelDate.TabIndex = 8
        Me.LabelDate.Text = "~"
        '
        'To_Date
        '
        Me.To_Date.AutoTab = False
        Me.To_Date.ButtonBackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.To_Date.CalendarEnabled = True
        Me.To_Date.CalendarVisible = True
        Me.To_Date.CalendarWidth = 112
        Me.To_Date.CalTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.To_Date.Control3D = System.Windows.Forms.BorderStyle.FixedSingle
        Me.To_Date.ControlforDialogPosition = Nothing
        Me.To_Date.DataEnabled = True
        Me.To_Date.DateFormat = Milaria.Common.Czz_Ctl_NewCalendar.DateFormat_enum.Normal
        Me.To_Date.DateType = New Date(CType(0, Long))
        Me.To_Date.Deliminate = Milaria.Common.Czz_Ctl_NewCalendar.DateFormat_Deliminate_enum.Hyphen
        Me.To_Date.DialogPosition = Milaria.Common.Czz_Ctl_NewCalendar.DialogPosition_enum.LeftDown
        Me.To_Date.EditColor = System.Drawing.SystemColors.WindowText
        Me.To_Date.Font = New System.Drawing.Font("굴림체", 9.0!)
        Me.To_Date.FontSize = New System.Drawing.Font("굴림", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.To_Date.InitialDate = "1753-01-01"
        Me.To_Date.Location = New System.Drawing.Point(137, 2)
        Me.To_Date.Margin = New System.Windows.Forms.Padding(0)
        Me.To_Date.Modified = False
        Me.To_Date.Name = "To_Date"
        Me.To_Date.OpenDateSet = True
        Me.To_Date.SetDate = ""
        Me.To_Date.Size = New System.Drawing.Size(112, 23)
        Me.To_Date.TabIndex = 7
        Me.To_Date.TextBackColor = System.Drawing.SystemColors.Window
        Me.To_Date.TextInCalendar = ""
        Me.To_Date.UseCalendar = True
        '
        'Fr_Date
        '
        Me.Fr_Date.AutoTab = False
        Me.Fr_Date.ButtonBackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.Fr_Date.CalendarEnabled = True
        Me.Fr_Date.CalendarVisible = True
        Me.Fr_Date.CalendarWidth = 112
        Me.Fr_Date.CalTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Fr_Date.Control3D = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Fr_Date.ControlforDialogPosition = Nothing
        Me.Fr_Date.DataEnabled = True
        Me.Fr_Date.DateFormat = Milaria.Common.Czz_Ctl_NewCalendar.DateFormat_enum.Normal
        Me.Fr_Date.DateType = New Date(CType(0, Long))
        Me.Fr_Date.Deliminate = Milaria.Common.Czz_Ctl_NewCalendar.DateFormat_Deliminate_enum.Hyphen
        Me.Fr_Date.DialogPosition = Milaria.Common.Czz_Ctl_NewCalendar.DialogPosition_enum.LeftDown
        Me.Fr_Date.EditColor = System.Drawing.SystemColors.WindowText
        Me.Fr_Date.Font = New System.Drawing.Font("굴림체", 9.0!)
        Me.Fr_Date.FontSize = New System.Drawing.Font("굴림", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Fr_Date.InitialDate = "1753-01-01"
        Me.Fr_Date.Location = New System.Drawing.Point(2, 2)
        Me.Fr_Date.Margin = New System.Windows.Forms.Padding(0)
        Me.Fr_Date.Modified = False
        Me.Fr_Date.Name = "Fr_Date"
        Me.Fr_Date.OpenDateSet = True
        Me.Fr_Date.SetDate = ""
        Me.Fr_Date.Size = New System.Drawing.Size(112, 23)
        Me.Fr_Date.TabIndex = 6
        Me.Fr_Date.TextBackColor = System.Drawing.SystemColors.Window
        Me.Fr_Date.TextInCalendar = ""
        Me.Fr_Date.UseCalendar = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Location = New System.Drawing.Point(106, 6)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(258, 25)
        Me.Panel1.TabIndex = 4
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.txtFind)
        Me.Panel4.Location = New System.Drawing.Point(2, 2)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(254, 21)
        Me.Panel4.TabIndex = 0
        '
        'txtFind
        '
        Me.txtFind.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFind.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFind.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtFind.Location = New System.Drawing.Point(3, 3)
        Me.txtFind.Name = "txtFind"
        Me.txtFind.Size = New System.Drawing.Size(250, 15)
        Me.txtFind.TabIndex = 1
        '
        'pnlSearchImg
        '
        Me.pnlSearchImg.BackgroundImage = My.Resources.ResourceFind.이미지_팝업_돋보기
        Me.pnlSearchImg.Location = New System.Drawing.Point(63, 5)
        Me.pnlSearchImg.Name = "pnlSearchImg"
        Me.pnlSearchImg.Size = New System.Drawing.Size(29, 27)
        Me.pnlSearchImg.TabIndex = 4
        Me.pnlSearchImg.Visible = False
        '
        'cboFind
        '
        Me.cboFind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFind.Font = New System.Drawing.Font("굴림", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.cboFind.Items.AddRange(New Object() {"코드", "명칭"})
        Me.cboFind.Location = New System.Drawing.Point(9, 9)
        Me.cboFind.Name = "cboFind"
        Me.cboFind.Size = New System.Drawing.Size(91, 21)
        Me.cboFind.TabIndex = 0
        Me.cboFind.TabStop = False
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.SystemColors.Control
        Me.pnlTop.Controls.Add(Me.btnFindNext)
        Me.pnlTop.Controls.Add(Me.lbltitle)
        Me.pnlTop.Controls.Add(Me.btnExit)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(890, 35)
        Me.pnlTop.TabIndex = 4
        '
        'btnFindNext
        '
        Me.btnFindNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFindNext.BackColor = System.Drawing.SystemColors.Window
        Me.btnFindNext.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFindNext.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFindNext.Image = CType(resources.GetObject("btnFindNext.Image"), System.Drawing.Image)
        Me.btnFindNext.Location = New System.Drawing.Point(827, 6)
        Me.btnFindNext.Name = "btnFindNext"
        Me.btnFindNext.Size = New System.Drawing.Size(25, 22)
        Me.btnFindNext.TabIndex = 3
        Me.btnFindNext.UseVisualStyleBackColor = False
        Me.btnFindNext.Visible = False
        '
        'lbltitle
        '
        Me.lbltitle.AutoSize = True
        Me.lbltitle.Font = New System.Drawing.Font("돋움", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lbltitle.Location = New System.Drawing.Point(12, 10)
        Me.lbltitle.Name = "lbltitle"
        Me.lbltitle.Size = New System.Drawing.Size(87, 15)
        Me.lbltitle.TabIndex = 1
        Me.lbltitle.Text = "코드파인드"
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.BackgroundImage = My.Resources.ResourceFind.버튼_팝업_닫기
        Me.btnExit.FlatAppearance.BorderSize = 0
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExit.Location = New System.Drawing.Point(863, 10)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(13, 13)
        Me.btnExit.TabIndex = 0
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'Czz_Ctl_DBPGCodeFind_Dlg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(900, 450)
        Me.Controls.Add(Me.pnlDialog)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(900, 450)
        Me.MinimumSize = New System.Drawing.Size(485, 450)
        Me.Name = "Czz_Ctl_DBPGCodeFind_Dlg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        DirectCast(Me.Czz_Parameters1, System.ComponentModel.ISupportInitialize).EndInit()
        DirectCast(Me.Czz_Parameters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDialog.ResumeLayout(False)
        Me.pnlGrid.ResumeLayout(False)
        DirectCast(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPager.ResumeLayout(False)
        Me.pnlPage.ResumeLayout(False)
        Me.pnlPageCenter.ResumeLayout(False)
        Me.pnlPageCenter.PerformLayout()
        Me.pnlPageLeft.ResumeLayout(False)
        Me.pnlPageRight.ResumeLayout(False)
        Me.wj.ResumeLayout(False)
        Me.wj.PerformLayout()
        Me.PanelDate.ResumeLayout(False)
        Me.PanelDate.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
