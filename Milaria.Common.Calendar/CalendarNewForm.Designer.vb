<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CalendarNewForm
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
    'Windows Form 디자이너를 사용하여 수정할 수 있습니다.  
    'Code Editor를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.pnlCal1 = New System.Windows.Forms.Panel
        Me.btnBeforeYear = New System.Windows.Forms.PictureBox
        Me.btnBeforeMonth = New System.Windows.Forms.PictureBox
        Me.btnNextMonth = New System.Windows.Forms.PictureBox
        Me.btnNextYear = New System.Windows.Forms.PictureBox
        Me.btnDay = New System.Windows.Forms.Button
        Me.Panel2.SuspendLayout()
        CType(Me.btnBeforeYear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnBeforeMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnNextMonth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnNextYear, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.pnlCal1)
        Me.Panel2.Location = New System.Drawing.Point(4, 48)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(366, 175)
        Me.Panel2.TabIndex = 2
        '
        'pnlCal1
        '
        Me.pnlCal1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCal1.Location = New System.Drawing.Point(0, 0)
        Me.pnlCal1.Name = "pnlCal1"
        Me.pnlCal1.Size = New System.Drawing.Size(366, 175)
        Me.pnlCal1.TabIndex = 0
        '
        'btnBeforeYear
        '
        Me.btnBeforeYear.BackgroundImage = Global.Milaria.Common.My.Resources.Resources.버튼_캘린더_이전해_노말
        Me.btnBeforeYear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBeforeYear.Location = New System.Drawing.Point(4, 5)
        Me.btnBeforeYear.Margin = New System.Windows.Forms.Padding(0)
        Me.btnBeforeYear.Name = "btnBeforeYear"
        Me.btnBeforeYear.Size = New System.Drawing.Size(45, 43)
        Me.btnBeforeYear.TabIndex = 3
        Me.btnBeforeYear.TabStop = False
        '
        'btnBeforeMonth
        '
        Me.btnBeforeMonth.BackgroundImage = Global.Milaria.Common.My.Resources.Resources.버튼_캘린더_이전월_노말
        Me.btnBeforeMonth.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnBeforeMonth.Location = New System.Drawing.Point(49, 5)
        Me.btnBeforeMonth.Margin = New System.Windows.Forms.Padding(0)
        Me.btnBeforeMonth.Name = "btnBeforeMonth"
        Me.btnBeforeMonth.Size = New System.Drawing.Size(55, 43)
        Me.btnBeforeMonth.TabIndex = 3
        Me.btnBeforeMonth.TabStop = False
        '
        'btnNextMonth
        '
        Me.btnNextMonth.BackgroundImage = Global.Milaria.Common.My.Resources.Resources.버튼_캘린더_다음월_노말
        Me.btnNextMonth.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNextMonth.Location = New System.Drawing.Point(279, 5)
        Me.btnNextMonth.Margin = New System.Windows.Forms.Padding(0)
        Me.btnNextMonth.Name = "btnNextMonth"
        Me.btnNextMonth.Size = New System.Drawing.Size(45, 43)
        Me.btnNextMonth.TabIndex = 3
        Me.btnNextMonth.TabStop = False
        '
        'btnNextYear
        '
        Me.btnNextYear.BackgroundImage = Global.Milaria.Common.My.Resources.Resources.버튼_캘린더_다음해_노말
        Me.btnNextYear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnNextYear.Location = New System.Drawing.Point(324, 5)
        Me.btnNextYear.Margin = New System.Windows.Forms.Padding(0)
        Me.btnNextYear.Name = "btnNextYear"
        Me.btnNextYear.Size = New System.Drawing.Size(46, 43)
        Me.btnNextYear.TabIndex = 3
        Me.btnNextYear.TabStop = False
        '
        'btnDay
        '
        Me.btnDay.BackColor = System.Drawing.Color.Transparent
        Me.btnDay.BackgroundImage = Global.Milaria.Common.My.Resources.Resources.버튼_캘린더_텍스트영역
        Me.btnDay.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDay.FlatAppearance.BorderSize = 0
        Me.btnDay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDay.Location = New System.Drawing.Point(86, 5)
        Me.btnDay.Name = "btnDay"
        Me.btnDay.Size = New System.Drawing.Size(202, 43)
        Me.btnDay.TabIndex = 0
        Me.btnDay.UseVisualStyleBackColor = False
        '
        'CalendarNewForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.Milaria.Common.My.Resources.Resources.캘린더_bg
        Me.ClientSize = New System.Drawing.Size(376, 228)
        Me.Controls.Add(Me.btnNextMonth)
        Me.Controls.Add(Me.btnBeforeMonth)
        Me.Controls.Add(Me.btnNextYear)
        Me.Controls.Add(Me.btnBeforeYear)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.btnDay)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "CalendarNewForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "calendar"
        Me.Panel2.ResumeLayout(False)
        CType(Me.btnBeforeYear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnBeforeMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnNextMonth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnNextYear, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents pnlCal1 As System.Windows.Forms.Panel
    Friend WithEvents btnBeforeYear As System.Windows.Forms.PictureBox
    Friend WithEvents btnBeforeMonth As System.Windows.Forms.PictureBox
    Friend WithEvents btnNextMonth As System.Windows.Forms.PictureBox
    Friend WithEvents btnNextYear As System.Windows.Forms.PictureBox
    Friend WithEvents btnDay As System.Windows.Forms.Button
End Class
