<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalendarForm_old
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

    Friend WithEvents pnlHead As System.Windows.Forms.Panel
    Friend WithEvents btnNextMonth As System.Windows.Forms.Button
    Friend WithEvents lblDisplay As System.Windows.Forms.Label
    Friend WithEvents btnNextYear As System.Windows.Forms.Button
    Friend WithEvents btnBeforeMonth As System.Windows.Forms.Button
    Friend WithEvents btnBeforeYear As System.Windows.Forms.Button
    Friend WithEvents oTimer As System.Windows.Forms.Timer
    Friend WithEvents pnlTail As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents monthCal As System.Windows.Forms.MonthCalendar
    Friend WithEvents tabMonth As System.Windows.Forms.TabControl
    Friend WithEvents tab01 As System.Windows.Forms.TabPage
    Friend WithEvents tab02 As System.Windows.Forms.TabPage
    Friend WithEvents tab03 As System.Windows.Forms.TabPage
    Friend WithEvents tab04 As System.Windows.Forms.TabPage
    Friend WithEvents tab05 As System.Windows.Forms.TabPage
    Friend WithEvents tab06 As System.Windows.Forms.TabPage
    Friend WithEvents tab07 As System.Windows.Forms.TabPage
    Friend WithEvents tab08 As System.Windows.Forms.TabPage
    Friend WithEvents tab09 As System.Windows.Forms.TabPage
    Friend WithEvents tab10 As System.Windows.Forms.TabPage
    Friend WithEvents tab11 As System.Windows.Forms.TabPage
    Friend WithEvents tab12 As System.Windows.Forms.TabPage
    Friend WithEvents Panel5 As System.Windows.Forms.Panel

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CalendarForm_old))
        Me.pnlHead = New System.Windows.Forms.Panel
        Me.btnNextYear = New System.Windows.Forms.Button
        Me.btnNextMonth = New System.Windows.Forms.Button
        Me.btnBeforeMonth = New System.Windows.Forms.Button
        Me.btnBeforeYear = New System.Windows.Forms.Button
        Me.lblDisplay = New System.Windows.Forms.Label
        Me.oTimer = New System.Windows.Forms.Timer(Me.components)
        Me.pnlTail = New System.Windows.Forms.Panel
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.monthCal = New System.Windows.Forms.MonthCalendar
        Me.tabMonth = New System.Windows.Forms.TabControl
        Me.tab01 = New System.Windows.Forms.TabPage
        Me.tab02 = New System.Windows.Forms.TabPage
        Me.tab03 = New System.Windows.Forms.TabPage
        Me.tab04 = New System.Windows.Forms.TabPage
        Me.tab05 = New System.Windows.Forms.TabPage
        Me.tab06 = New System.Windows.Forms.TabPage
        Me.tab07 = New System.Windows.Forms.TabPage
        Me.tab08 = New System.Windows.Forms.TabPage
        Me.tab09 = New System.Windows.Forms.TabPage
        Me.tab10 = New System.Windows.Forms.TabPage
        Me.tab11 = New System.Windows.Forms.TabPage
        Me.tab12 = New System.Windows.Forms.TabPage
        Me.pnlHead.SuspendLayout()
        Me.pnlTail.SuspendLayout()
        Me.tabMonth.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlHead
        '
        Me.pnlHead.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlHead.Controls.Add(Me.btnNextYear)
        Me.pnlHead.Controls.Add(Me.btnNextMonth)
        Me.pnlHead.Controls.Add(Me.btnBeforeMonth)
        Me.pnlHead.Controls.Add(Me.btnBeforeYear)
        Me.pnlHead.Controls.Add(Me.lblDisplay)
        Me.pnlHead.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHead.Location = New System.Drawing.Point(0, 0)
        Me.pnlHead.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlHead.Name = "pnlHead"
        Me.pnlHead.Size = New System.Drawing.Size(162, 30)
        Me.pnlHead.TabIndex = 8
        '
        'btnNextYear
        '
        Me.btnNextYear.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnNextYear.BackColor = System.Drawing.SystemColors.Window
        Me.btnNextYear.BackgroundImage = CType(resources.GetObject("btnNextYear.BackgroundImage"), System.Drawing.Image)
        Me.btnNextYear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNextYear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNextYear.Location = New System.Drawing.Point(131, 5)
        Me.btnNextYear.Name = "btnNextYear"
        Me.btnNextYear.Size = New System.Drawing.Size(20, 20)
        Me.btnNextYear.TabIndex = 4
        Me.btnNextYear.UseVisualStyleBackColor = False
        '
        'btnNextMonth
        '
        Me.btnNextMonth.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnNextMonth.BackColor = System.Drawing.SystemColors.Window
        Me.btnNextMonth.BackgroundImage = CType(resources.GetObject("btnNextMonth.BackgroundImage"), System.Drawing.Image)
        Me.btnNextMonth.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNextMonth.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNextMonth.Location = New System.Drawing.Point(111, 5)
        Me.btnNextMonth.Name = "btnNextMonth"
        Me.btnNextMonth.Size = New System.Drawing.Size(20, 20)
        Me.btnNextMonth.TabIndex = 3
        Me.btnNextMonth.UseVisualStyleBackColor = False
        '
        'btnBeforeMonth
        '
        Me.btnBeforeMonth.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnBeforeMonth.BackColor = System.Drawing.SystemColors.Window
        Me.btnBeforeMonth.BackgroundImage = CType(resources.GetObject("btnBeforeMonth.BackgroundImage"), System.Drawing.Image)
        Me.btnBeforeMonth.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBeforeMonth.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBeforeMonth.Location = New System.Drawing.Point(32, 5)
        Me.btnBeforeMonth.Name = "btnBeforeMonth"
        Me.btnBeforeMonth.Size = New System.Drawing.Size(20, 20)
        Me.btnBeforeMonth.TabIndex = 2
        Me.btnBeforeMonth.UseVisualStyleBackColor = False
        '
        'btnBeforeYear
        '
        Me.btnBeforeYear.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnBeforeYear.BackColor = System.Drawing.SystemColors.Window
        Me.btnBeforeYear.BackgroundImage = CType(resources.GetObject("btnBeforeYear.BackgroundImage"), System.Drawing.Image)
        Me.btnBeforeYear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBeforeYear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBeforeYear.Location = New System.Drawing.Point(12, 5)
        Me.btnBeforeYear.Name = "btnBeforeYear"
        Me.btnBeforeYear.Size = New System.Drawing.Size(20, 20)
        Me.btnBeforeYear.TabIndex = 1
        Me.btnBeforeYear.UseVisualStyleBackColor = False
        '
        'lblDisplay
        '
        Me.lblDisplay.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblDisplay.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.lblDisplay.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblDisplay.Location = New System.Drawing.Point(51, 6)
        Me.lblDisplay.Name = "lblDisplay"
        Me.lblDisplay.Size = New System.Drawing.Size(65, 18)
        Me.lblDisplay.TabIndex = 5
        Me.lblDisplay.Text = "2004-07"
        Me.lblDisplay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'oTimer
        '
        Me.oTimer.Interval = 300
        '
        'pnlTail
        '
        Me.pnlTail.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlTail.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlTail.Controls.Add(Me.btnOK)
        Me.pnlTail.Controls.Add(Me.btnCancel)
        Me.pnlTail.Controls.Add(Me.Panel5)
        Me.pnlTail.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlTail.Location = New System.Drawing.Point(0, 181)
        Me.pnlTail.Name = "pnlTail"
        Me.pnlTail.Size = New System.Drawing.Size(162, 38)
        Me.pnlTail.TabIndex = 11
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOK.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOK.Location = New System.Drawing.Point(22, 9)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(52, 21)
        Me.btnOK.TabIndex = 18
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(89, 9)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(52, 21)
        Me.btnCancel.TabIndex = 19
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.LightGray
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(157, 1)
        Me.Panel5.TabIndex = 13
        '
        'monthCal
        '
        Me.monthCal.BackColor = System.Drawing.Color.White
        Me.monthCal.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.monthCal.Location = New System.Drawing.Point(6, 44)
        Me.monthCal.Margin = New System.Windows.Forms.Padding(0)
        Me.monthCal.MaxSelectionCount = 1
        Me.monthCal.Name = "monthCal"
        Me.monthCal.ShowToday = False
        Me.monthCal.TabIndex = 17
        Me.monthCal.TitleBackColor = System.Drawing.Color.MediumSlateBlue
        Me.monthCal.TitleForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.monthCal.TrailingForeColor = System.Drawing.Color.LightGray
        '
        'tabMonth
        '
        Me.tabMonth.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.tabMonth.Controls.Add(Me.tab01)
        Me.tabMonth.Controls.Add(Me.tab02)
        Me.tabMonth.Controls.Add(Me.tab03)
        Me.tabMonth.Controls.Add(Me.tab04)
        Me.tabMonth.Controls.Add(Me.tab05)
        Me.tabMonth.Controls.Add(Me.tab06)
        Me.tabMonth.Controls.Add(Me.tab07)
        Me.tabMonth.Controls.Add(Me.tab08)
        Me.tabMonth.Controls.Add(Me.tab09)
        Me.tabMonth.Controls.Add(Me.tab10)
        Me.tabMonth.Controls.Add(Me.tab11)
        Me.tabMonth.Controls.Add(Me.tab12)
        Me.tabMonth.Dock = System.Windows.Forms.DockStyle.Top
        Me.tabMonth.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.tabMonth.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.tabMonth.ItemSize = New System.Drawing.Size(24, 20)
        Me.tabMonth.Location = New System.Drawing.Point(0, 30)
        Me.tabMonth.Margin = New System.Windows.Forms.Padding(0)
        Me.tabMonth.Multiline = True
        Me.tabMonth.Name = "tabMonth"
        Me.tabMonth.Padding = New System.Drawing.Point(0, 0)
        Me.tabMonth.SelectedIndex = 0
        Me.tabMonth.Size = New System.Drawing.Size(162, 45)
        Me.tabMonth.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabMonth.TabIndex = 18
        '
        'tab01
        '
        Me.tab01.BackColor = System.Drawing.SystemColors.Control
        Me.tab01.Location = New System.Drawing.Point(4, 47)
        Me.tab01.Name = "tab01"
        Me.tab01.Size = New System.Drawing.Size(154, 0)
        Me.tab01.TabIndex = 0
        Me.tab01.Text = "1"
        Me.tab01.UseVisualStyleBackColor = True
        '
        'tab02
        '
        Me.tab02.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.tab02.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tab02.Location = New System.Drawing.Point(4, 47)
        Me.tab02.Name = "tab02"
        Me.tab02.Size = New System.Drawing.Size(154, 0)
        Me.tab02.TabIndex = 1
        Me.tab02.Text = "2"
        Me.tab02.UseVisualStyleBackColor = True
        '
        'tab03
        '
        Me.tab03.Location = New System.Drawing.Point(4, 47)
        Me.tab03.Name = "tab03"
        Me.tab03.Size = New System.Drawing.Size(154, 0)
        Me.tab03.TabIndex = 2
        Me.tab03.Text = "3"
        Me.tab03.UseVisualStyleBackColor = True
        '
        'tab04
        '
        Me.tab04.Location = New System.Drawing.Point(4, 47)
        Me.tab04.Name = "tab04"
        Me.tab04.Size = New System.Drawing.Size(154, 0)
        Me.tab04.TabIndex = 3
        Me.tab04.Text = "4"
        Me.tab04.UseVisualStyleBackColor = True
        '
        'tab05
        '
        Me.tab05.Location = New System.Drawing.Point(4, 47)
        Me.tab05.Name = "tab05"
        Me.tab05.Size = New System.Drawing.Size(154, 0)
        Me.tab05.TabIndex = 4
        Me.tab05.Text = "5"
        Me.tab05.UseVisualStyleBackColor = True
        '
        'tab06
        '
        Me.tab06.Location = New System.Drawing.Point(4, 47)
        Me.tab06.Name = "tab06"
        Me.tab06.Size = New System.Drawing.Size(154, 0)
        Me.tab06.TabIndex = 5
        Me.tab06.Text = "6"
        Me.tab06.UseVisualStyleBackColor = True
        '
        'tab07
        '
        Me.tab07.BackColor = System.Drawing.SystemColors.Control
        Me.tab07.Location = New System.Drawing.Point(4, 47)
        Me.tab07.Name = "tab07"
        Me.tab07.Size = New System.Drawing.Size(154, 0)
        Me.tab07.TabIndex = 6
        Me.tab07.Text = "7"
        Me.tab07.UseVisualStyleBackColor = True
        '
        'tab08
        '
        Me.tab08.Location = New System.Drawing.Point(4, 47)
        Me.tab08.Name = "tab08"
        Me.tab08.Size = New System.Drawing.Size(154, 0)
        Me.tab08.TabIndex = 7
        Me.tab08.Text = "8"
        Me.tab08.UseVisualStyleBackColor = True
        '
        'tab09
        '
        Me.tab09.Location = New System.Drawing.Point(4, 47)
        Me.tab09.Name = "tab09"
        Me.tab09.Size = New System.Drawing.Size(154, 0)
        Me.tab09.TabIndex = 8
        Me.tab09.Text = "9"
        Me.tab09.UseVisualStyleBackColor = True
        '
        'tab10
        '
        Me.tab10.Location = New System.Drawing.Point(4, 47)
        Me.tab10.Name = "tab10"
        Me.tab10.Size = New System.Drawing.Size(154, 0)
        Me.tab10.TabIndex = 9
        Me.tab10.Text = "10"
        Me.tab10.UseVisualStyleBackColor = True
        '
        'tab11
        '
        Me.tab11.Location = New System.Drawing.Point(4, 47)
        Me.tab11.Name = "tab11"
        Me.tab11.Size = New System.Drawing.Size(154, 0)
        Me.tab11.TabIndex = 10
        Me.tab11.Text = "11"
        Me.tab11.UseVisualStyleBackColor = True
        '
        'tab12
        '
        Me.tab12.Location = New System.Drawing.Point(4, 47)
        Me.tab12.Name = "tab12"
        Me.tab12.Size = New System.Drawing.Size(154, 0)
        Me.tab12.TabIndex = 11
        Me.tab12.Text = "12"
        Me.tab12.UseVisualStyleBackColor = True
        '
        'CalendarForm_old
        '
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(162, 219)
        Me.Controls.Add(Me.tabMonth)
        Me.Controls.Add(Me.pnlTail)
        Me.Controls.Add(Me.pnlHead)
        Me.Controls.Add(Me.monthCal)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CalendarForm_old"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "달력"
        Me.pnlHead.ResumeLayout(False)
        Me.pnlTail.ResumeLayout(False)
        Me.tabMonth.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
