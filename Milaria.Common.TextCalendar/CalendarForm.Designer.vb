<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalendarForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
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
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.pnlCal1 = New System.Windows.Forms.Panel()
        Me.btnBeforeYear = New System.Windows.Forms.PictureBox()
        Me.btnBeforeMonth = New System.Windows.Forms.PictureBox()
        Me.btnNextMonth = New System.Windows.Forms.PictureBox()
        Me.btnNextYear = New System.Windows.Forms.PictureBox()
        Me.btnExit = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblDay = New System.Windows.Forms.Label()
        Me.pnlMove = New System.Windows.Forms.Panel()
        Me.Panel2.SuspendLayout()
        CType(Me.btnBeforeYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnBeforeMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnNextMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnNextYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnExit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.pnlCal1)
        Me.Panel2.Location = New System.Drawing.Point(5, 75)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(220, 163)
        Me.Panel2.TabIndex = 2
        '
        'pnlCal1
        '
        Me.pnlCal1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCal1.Location = New System.Drawing.Point(0, 0)
        Me.pnlCal1.Name = "pnlCal1"
        Me.pnlCal1.Size = New System.Drawing.Size(220, 163)
        Me.pnlCal1.TabIndex = 0
        '
        'btnBeforeYear
        '
        Me.btnBeforeYear.BackgroundImage = My.Resources.Resources.버튼_캘린더_이전해_노말
        Me.btnBeforeYear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBeforeYear.Location = New System.Drawing.Point(5, 37)
        Me.btnBeforeYear.Margin = New System.Windows.Forms.Padding(0)
        Me.btnBeforeYear.Name = "btnBeforeYear"
        Me.btnBeforeYear.Size = New System.Drawing.Size(33, 38)
        Me.btnBeforeYear.TabIndex = 3
        Me.btnBeforeYear.TabStop = False
        '
        'btnBeforeMonth
        '
        Me.btnBeforeMonth.BackgroundImage = My.Resources.Resources.버튼_캘린더_이전월_노말
        Me.btnBeforeMonth.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBeforeMonth.Location = New System.Drawing.Point(38, 37)
        Me.btnBeforeMonth.Margin = New System.Windows.Forms.Padding(0)
        Me.btnBeforeMonth.Name = "btnBeforeMonth"
        Me.btnBeforeMonth.Size = New System.Drawing.Size(35, 38)
        Me.btnBeforeMonth.TabIndex = 3
        Me.btnBeforeMonth.TabStop = False
        '
        'btnNextMonth
        '
        Me.btnNextMonth.BackgroundImage = My.Resources.Resources.버튼_캘린더_다음월_노말
        Me.btnNextMonth.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNextMonth.Location = New System.Drawing.Point(157, 37)
        Me.btnNextMonth.Margin = New System.Windows.Forms.Padding(0)
        Me.btnNextMonth.Name = "btnNextMonth"
        Me.btnNextMonth.Size = New System.Drawing.Size(35, 38)
        Me.btnNextMonth.TabIndex = 3
        Me.btnNextMonth.TabStop = False
        '
        'btnNextYear
        '
        Me.btnNextYear.BackgroundImage = My.Resources.Resources.버튼_캘린더_다음해_노말
        Me.btnNextYear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNextYear.Location = New System.Drawing.Point(192, 37)
        Me.btnNextYear.Margin = New System.Windows.Forms.Padding(0)
        Me.btnNextYear.Name = "btnNextYear"
        Me.btnNextYear.Size = New System.Drawing.Size(33, 38)
        Me.btnNextYear.TabIndex = 3
        Me.btnNextYear.TabStop = False
        '
        'btnExit
        '
        Me.btnExit.BackColor = System.Drawing.Color.Transparent
        Me.btnExit.BackgroundImage = My.Resources.Resources.버튼_팝업_닫기
        Me.btnExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnExit.Location = New System.Drawing.Point(203, 10)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(0)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(14, 14)
        Me.btnExit.TabIndex = 4
        Me.btnExit.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblDay)
        Me.Panel1.Location = New System.Drawing.Point(73, 37)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(85, 38)
        Me.Panel1.TabIndex = 3
        '
        'lblDay
        '
        Me.lblDay.Image = My.Resources.Resources.버튼_캘린더_텍스트영역
        Me.lblDay.BackColor = System.Drawing.Color.Transparent
        Me.lblDay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDay.Location = New System.Drawing.Point(0, 0)
        Me.lblDay.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblDay.ForeColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.lblDay.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblDay.Name = "lblDay"
        Me.lblDay.Size = New System.Drawing.Size(85, 38)
        Me.lblDay.TabIndex = 0
        '
        'pnlMove
        '
        Me.pnlMove.BackColor = System.Drawing.Color.Transparent
        Me.pnlMove.Location = New System.Drawing.Point(0, 0)
        Me.pnlMove.Name = "pnlMove"
        Me.pnlMove.Size = New System.Drawing.Size(195, 34)
        Me.pnlMove.TabIndex = 5
        '
        'CalendarForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.캘린더_bg
        Me.ClientSize = New System.Drawing.Size(230, 244)
        Me.Controls.Add(Me.pnlMove)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnNextMonth)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnBeforeMonth)
        Me.Controls.Add(Me.btnNextYear)
        Me.Controls.Add(Me.btnBeforeYear)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "CalendarForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "calendar"
        Me.Panel2.ResumeLayout(False)
        CType(Me.btnBeforeYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnBeforeMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnNextMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnNextYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnExit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents pnlCal1 As System.Windows.Forms.Panel
    Friend WithEvents btnBeforeYear As System.Windows.Forms.PictureBox
    Friend WithEvents btnBeforeMonth As System.Windows.Forms.PictureBox
    Friend WithEvents btnNextMonth As System.Windows.Forms.PictureBox
    Friend WithEvents btnNextYear As System.Windows.Forms.PictureBox
    Friend WithEvents btnExit As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblDay As System.Windows.Forms.Label
    Friend WithEvents pnlMove As System.Windows.Forms.Panel
End Class
