<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalendarForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form 디자이너에서 생성한 코드 "

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CalendarForm))
        Me.panel1 = New System.Windows.Forms.Panel
        Me.btnNextYear = New System.Windows.Forms.Button
        Me.btnNextMonth = New System.Windows.Forms.Button
        Me.btnBeforeMonth = New System.Windows.Forms.Button
        Me.btnBeforeYear = New System.Windows.Forms.Button
        Me.lblDisplay = New System.Windows.Forms.Label
        Me.monthCalendar1 = New System.Windows.Forms.MonthCalendar
        Me.oTimer = New System.Windows.Forms.Timer(Me.components)
        Me.panel2 = New System.Windows.Forms.Panel
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.pcbCancel = New System.Windows.Forms.PictureBox
        Me.pcbOK = New System.Windows.Forms.PictureBox
        Me.pcbOK1 = New System.Windows.Forms.PictureBox
        Me.pcbCancel1 = New System.Windows.Forms.PictureBox
        Me.btnOK1 = New System.Windows.Forms.Button
        Me.btnCancel1 = New System.Windows.Forms.Button
        Me.panel1.SuspendLayout()
        Me.panel2.SuspendLayout()
        CType(Me.pcbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbOK, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbOK1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbCancel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panel1
        '
        Me.panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.panel1.BackgroundImage = CType(resources.GetObject("panel1.BackgroundImage"), System.Drawing.Image)
        Me.panel1.Controls.Add(Me.btnNextYear)
        Me.panel1.Controls.Add(Me.btnNextMonth)
        Me.panel1.Controls.Add(Me.btnBeforeMonth)
        Me.panel1.Controls.Add(Me.btnBeforeYear)
        Me.panel1.Controls.Add(Me.lblDisplay)
        Me.panel1.Location = New System.Drawing.Point(0, 0)
        Me.panel1.Name = "panel1"
        Me.panel1.Size = New System.Drawing.Size(150, 32)
        Me.panel1.TabIndex = 6
        '
        'btnNextYear
        '
        Me.btnNextYear.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnNextYear.BackColor = System.Drawing.SystemColors.Window
        Me.btnNextYear.BackgroundImage = CType(resources.GetObject("btnNextYear.BackgroundImage"), System.Drawing.Image)
        Me.btnNextYear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNextYear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNextYear.Location = New System.Drawing.Point(126, 6)
        Me.btnNextYear.Name = "btnNextYear"
        Me.btnNextYear.Size = New System.Drawing.Size(20, 20)
        Me.btnNextYear.TabIndex = 8
        Me.btnNextYear.UseVisualStyleBackColor = False
        '
        'btnNextMonth
        '
        Me.btnNextMonth.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnNextMonth.BackColor = System.Drawing.SystemColors.Window
        Me.btnNextMonth.BackgroundImage = CType(resources.GetObject("btnNextMonth.BackgroundImage"), System.Drawing.Image)
        Me.btnNextMonth.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNextMonth.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnNextMonth.Location = New System.Drawing.Point(105, 6)
        Me.btnNextMonth.Name = "btnNextMonth"
        Me.btnNextMonth.Size = New System.Drawing.Size(20, 20)
        Me.btnNextMonth.TabIndex = 7
        Me.btnNextMonth.UseVisualStyleBackColor = False
        '
        'btnBeforeMonth
        '
        Me.btnBeforeMonth.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnBeforeMonth.BackColor = System.Drawing.SystemColors.Window
        Me.btnBeforeMonth.BackgroundImage = CType(resources.GetObject("btnBeforeMonth.BackgroundImage"), System.Drawing.Image)
        Me.btnBeforeMonth.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBeforeMonth.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBeforeMonth.Location = New System.Drawing.Point(25, 6)
        Me.btnBeforeMonth.Name = "btnBeforeMonth"
        Me.btnBeforeMonth.Size = New System.Drawing.Size(20, 20)
        Me.btnBeforeMonth.TabIndex = 6
        Me.btnBeforeMonth.UseVisualStyleBackColor = False
        '
        'btnBeforeYear
        '
        Me.btnBeforeYear.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnBeforeYear.BackColor = System.Drawing.SystemColors.Window
        Me.btnBeforeYear.BackgroundImage = CType(resources.GetObject("btnBeforeYear.BackgroundImage"), System.Drawing.Image)
        Me.btnBeforeYear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBeforeYear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBeforeYear.Location = New System.Drawing.Point(4, 6)
        Me.btnBeforeYear.Name = "btnBeforeYear"
        Me.btnBeforeYear.Size = New System.Drawing.Size(20, 20)
        Me.btnBeforeYear.TabIndex = 5
        Me.btnBeforeYear.UseVisualStyleBackColor = False
        '
        'lblDisplay
        '
        Me.lblDisplay.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.lblDisplay.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.lblDisplay.Font = New System.Drawing.Font("굴림", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblDisplay.Location = New System.Drawing.Point(36, 9)
        Me.lblDisplay.Name = "lblDisplay"
        Me.lblDisplay.Size = New System.Drawing.Size(77, 16)
        Me.lblDisplay.TabIndex = 5
        Me.lblDisplay.Text = "2004-07"
        Me.lblDisplay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'monthCalendar1
        '
        Me.monthCalendar1.BackColor = System.Drawing.SystemColors.Window
        Me.monthCalendar1.Font = New System.Drawing.Font("굴림", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.monthCalendar1.Location = New System.Drawing.Point(0, 0)
        Me.monthCalendar1.Name = "monthCalendar1"
        Me.monthCalendar1.ShowToday = False
        Me.monthCalendar1.TabIndex = 0
        Me.monthCalendar1.TitleBackColor = System.Drawing.Color.MediumSlateBlue
        Me.monthCalendar1.TitleForeColor = System.Drawing.SystemColors.AppWorkspace
        Me.monthCalendar1.TrailingForeColor = System.Drawing.Color.LightGray
        '
        'oTimer
        '
        Me.oTimer.Interval = 300
        '
        'panel2
        '
        Me.panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.panel2.BackgroundImage = CType(resources.GetObject("panel2.BackgroundImage"), System.Drawing.Image)
        Me.panel2.Controls.Add(Me.btnOK)
        Me.panel2.Controls.Add(Me.btnCancel)
        Me.panel2.Location = New System.Drawing.Point(0, 144)
        Me.panel2.Name = "panel2"
        Me.panel2.Size = New System.Drawing.Size(150, 32)
        Me.panel2.TabIndex = 3
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOK.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnOK.BackgroundImage = CType(resources.GetObject("btnOK.BackgroundImage"), System.Drawing.Image)
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOK.Location = New System.Drawing.Point(18, 6)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(52, 21)
        Me.btnOK.TabIndex = 2
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(81, 6)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(52, 21)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'pcbCancel
        '
        Me.pcbCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcbCancel.Image = CType(resources.GetObject("pcbCancel.Image"), System.Drawing.Image)
        Me.pcbCancel.Location = New System.Drawing.Point(96, 248)
        Me.pcbCancel.Name = "pcbCancel"
        Me.pcbCancel.Size = New System.Drawing.Size(48, 24)
        Me.pcbCancel.TabIndex = 9
        Me.pcbCancel.TabStop = False
        '
        'pcbOK
        '
        Me.pcbOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcbOK.Image = CType(resources.GetObject("pcbOK.Image"), System.Drawing.Image)
        Me.pcbOK.Location = New System.Drawing.Point(8, 248)
        Me.pcbOK.Name = "pcbOK"
        Me.pcbOK.Size = New System.Drawing.Size(48, 24)
        Me.pcbOK.TabIndex = 8
        Me.pcbOK.TabStop = False
        '
        'pcbOK1
        '
        Me.pcbOK1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcbOK1.Image = CType(resources.GetObject("pcbOK1.Image"), System.Drawing.Image)
        Me.pcbOK1.Location = New System.Drawing.Point(8, 296)
        Me.pcbOK1.Name = "pcbOK1"
        Me.pcbOK1.Size = New System.Drawing.Size(48, 18)
        Me.pcbOK1.TabIndex = 9
        Me.pcbOK1.TabStop = False
        Me.pcbOK1.Visible = False
        '
        'pcbCancel1
        '
        Me.pcbCancel1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcbCancel1.Image = CType(resources.GetObject("pcbCancel1.Image"), System.Drawing.Image)
        Me.pcbCancel1.Location = New System.Drawing.Point(80, 296)
        Me.pcbCancel1.Name = "pcbCancel1"
        Me.pcbCancel1.Size = New System.Drawing.Size(48, 18)
        Me.pcbCancel1.TabIndex = 10
        Me.pcbCancel1.TabStop = False
        Me.pcbCancel1.Visible = False
        '
        'btnOK1
        '
        Me.btnOK1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnOK1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnOK1.BackgroundImage = CType(resources.GetObject("btnOK1.BackgroundImage"), System.Drawing.Image)
        Me.btnOK1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOK1.Location = New System.Drawing.Point(16, 40)
        Me.btnOK1.Name = "btnOK1"
        Me.btnOK1.Size = New System.Drawing.Size(52, 21)
        Me.btnOK1.TabIndex = 3
        Me.btnOK1.UseVisualStyleBackColor = False
        Me.btnOK1.Visible = False
        '
        'btnCancel1
        '
        Me.btnCancel1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnCancel1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnCancel1.BackgroundImage = CType(resources.GetObject("btnCancel1.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel1.Location = New System.Drawing.Point(80, 40)
        Me.btnCancel1.Name = "btnCancel1"
        Me.btnCancel1.Size = New System.Drawing.Size(52, 21)
        Me.btnCancel1.TabIndex = 4
        Me.btnCancel1.UseVisualStyleBackColor = False
        Me.btnCancel1.Visible = False
        '
        'CalendarForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(151, 175)
        Me.Controls.Add(Me.btnCancel1)
        Me.Controls.Add(Me.btnOK1)
        Me.Controls.Add(Me.pcbCancel1)
        Me.Controls.Add(Me.pcbOK1)
        Me.Controls.Add(Me.panel2)
        Me.Controls.Add(Me.panel1)
        Me.Controls.Add(Me.monthCalendar1)
        Me.Controls.Add(Me.pcbOK)
        Me.Controls.Add(Me.pcbCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CalendarForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "달력"
        Me.panel1.ResumeLayout(False)
        Me.panel2.ResumeLayout(False)
        CType(Me.pcbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbOK, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbOK1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbCancel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer
    Friend WithEvents panel1 As System.Windows.Forms.Panel
    Public WithEvents monthCalendar1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnNextMonth As System.Windows.Forms.Button
    Friend WithEvents lblDisplay As System.Windows.Forms.Label
    Friend WithEvents btnNextYear As System.Windows.Forms.Button
    Friend WithEvents btnBeforeMonth As System.Windows.Forms.Button
    Friend WithEvents btnBeforeYear As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents oTimer As System.Windows.Forms.Timer
    Friend WithEvents pcbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents pcbOK As System.Windows.Forms.PictureBox
    Friend WithEvents pcbOK1 As System.Windows.Forms.PictureBox
    Friend WithEvents pcbCancel1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnOK1 As System.Windows.Forms.Button
    Friend WithEvents btnCancel1 As System.Windows.Forms.Button
End Class
