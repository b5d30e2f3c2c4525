Partial Class UINewPostvb

    'Form은 구성 요소 목록을 지우기 위해 dispose를 재정의합니다.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents NextBtn As System.Windows.Forms.Button
    Friend WithEvents PreBtn As System.Windows.Forms.Button
    Friend WithEvents CenterLable As System.Windows.Forms.Label
    Friend WithEvents TotalLable As System.Windows.Forms.Label
    Friend WithEvents PageLable As System.Windows.Forms.Label
    Friend WithEvents pnlCondition2 As System.Windows.Forms.Panel
    Friend WithEvents chkManual As System.Windows.Forms.CheckBox
    Friend WithEvents txtZIP3 As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtZIP1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNotApart As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents grid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnPostCode As System.Windows.Forms.Button
    Friend WithEvents pnlCondition1 As System.Windows.Forms.Panel

    ' 참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    ' Windows Form 디자이너를 사용하여 수정할 수 있습니다.
    ' 코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UINewPostvb))
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlSelectCommand2 = New System.Data.SqlClient.SqlCommand()
        Me.grid = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlCondition1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.NextBtn = New System.Windows.Forms.Button()
        Me.PreBtn = New System.Windows.Forms.Button()
        Me.CenterLable = New System.Windows.Forms.Label()
        Me.TotalLable = New System.Windows.Forms.Label()
        Me.PageLable = New System.Windows.Forms.Label()
        Me.btnPostCode = New System.Windows.Forms.Button()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.pnlCondition2 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNotApart = New System.Windows.Forms.TextBox()
        Me.chkManual = New System.Windows.Forms.CheckBox()
        Me.txtZIP3 = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.txtZIP1 = New System.Windows.Forms.TextBox()
        CType(Me.grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCondition1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCondition2.SuspendLayout()
        Me.SuspendLayout()
        '
        'grid
        '
        Me.grid.AllowEditing = False
        Me.grid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grid.BorderStyle = CType(4, C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
        Me.grid.ColumnInfo = "3,0,0,0,0,85,Columns:"
        Me.grid.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.grid.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.grid.Location = New System.Drawing.Point(3, 70)
        Me.grid.Name = "grid"
        Me.grid.Rows.Count = 1
        Me.grid.Rows.DefaultSize = 18
        Me.grid.ScrollOptions = CType(2, C1.Win.C1FlexGrid.ScrollFlags)
        Me.grid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grid.Size = New System.Drawing.Size(820, 444)
        Me.grid.StyleInfo = resources.GetString("grid.StyleInfo")
        Me.grid.TabIndex = 9
        Me.grid.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grid.Tree.NodeImageCollapsed = CType(resources.GetObject("grid.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grid.Tree.NodeImageExpanded = CType(resources.GetObject("grid.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'pnlCondition1
        '
        Me.pnlCondition1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlCondition1.Controls.Add(Me.PictureBox1)
        Me.pnlCondition1.Controls.Add(Me.Panel5)
        Me.pnlCondition1.Controls.Add(Me.grid)
        Me.pnlCondition1.Controls.Add(Me.btnPostCode)
        Me.pnlCondition1.Controls.Add(Me.txtSearch)
        Me.pnlCondition1.Controls.Add(Me.PictureBox2)
        Me.pnlCondition1.Location = New System.Drawing.Point(14, 1)
        Me.pnlCondition1.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlCondition1.Name = "pnlCondition1"
        Me.pnlCondition1.Size = New System.Drawing.Size(826, 539)
        Me.pnlCondition1.TabIndex = 22
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(435, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(380, 60)
        Me.PictureBox1.TabIndex = 33
        Me.PictureBox1.TabStop = False
        '
        'Panel5
        '
        Me.Panel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel5.Controls.Add(Me.NextBtn)
        Me.Panel5.Controls.Add(Me.PreBtn)
        Me.Panel5.Controls.Add(Me.CenterLable)
        Me.Panel5.Controls.Add(Me.TotalLable)
        Me.Panel5.Controls.Add(Me.PageLable)
        Me.Panel5.Location = New System.Drawing.Point(0, 516)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(823, 25)
        Me.Panel5.TabIndex = 32
        '
        'NextBtn
        '
        Me.NextBtn.Location = New System.Drawing.Point(496, 3)
        Me.NextBtn.Name = "NextBtn"
        Me.NextBtn.Size = New System.Drawing.Size(32, 18)
        Me.NextBtn.TabIndex = 35
        Me.NextBtn.Text = ">"
        Me.NextBtn.UseVisualStyleBackColor = True
        '
        'PreBtn
        '
        Me.PreBtn.Location = New System.Drawing.Point(298, 3)
        Me.PreBtn.Name = "PreBtn"
        Me.PreBtn.Size = New System.Drawing.Size(32, 18)
        Me.PreBtn.TabIndex = 34
        Me.PreBtn.Text = "<"
        Me.PreBtn.UseVisualStyleBackColor = True
        '
        'CenterLable
        '
        Me.CenterLable.AutoSize = True
        Me.CenterLable.Location = New System.Drawing.Point(409, 6)
        Me.CenterLable.Name = "CenterLable"
        Me.CenterLable.Size = New System.Drawing.Size(11, 12)
        Me.CenterLable.TabIndex = 33
        Me.CenterLable.Text = "/"
        Me.CenterLable.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TotalLable
        '
        Me.TotalLable.AutoSize = True
        Me.TotalLable.Location = New System.Drawing.Point(450, 7)
        Me.TotalLable.Name = "TotalLable"
        Me.TotalLable.Size = New System.Drawing.Size(11, 12)
        Me.TotalLable.TabIndex = 32
        Me.TotalLable.Text = "0"
        Me.TotalLable.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PageLable
        '
        Me.PageLable.AutoSize = True
        Me.PageLable.Location = New System.Drawing.Point(368, 7)
        Me.PageLable.Name = "PageLable"
        Me.PageLable.Size = New System.Drawing.Size(11, 12)
        Me.PageLable.TabIndex = 31
        Me.PageLable.Text = "0"
        Me.PageLable.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPostCode
        '
        Me.btnPostCode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnPostCode.BackColor = System.Drawing.SystemColors.Window
        Me.btnPostCode.BackgroundImage = CType(resources.GetObject("btnPostCode.BackgroundImage"), System.Drawing.Image)
        Me.btnPostCode.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPostCode.FlatAppearance.BorderSize = 0
        Me.btnPostCode.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPostCode.Image = CType(resources.GetObject("btnPostCode.Image"), System.Drawing.Image)
        Me.btnPostCode.Location = New System.Drawing.Point(306, 15)
        Me.btnPostCode.Name = "btnPostCode"
        Me.btnPostCode.Size = New System.Drawing.Size(60, 40)
        Me.btnPostCode.TabIndex = 8
        Me.btnPostCode.UseVisualStyleBackColor = False
        '
        'txtSearch
        '
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSearch.Font = New System.Drawing.Font("굴림", 17.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtSearch.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txtSearch.Location = New System.Drawing.Point(25, 22)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(277, 27)
        Me.txtSearch.TabIndex = 7
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(21, 15)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(285, 40)
        Me.PictureBox2.TabIndex = 34
        Me.PictureBox2.TabStop = False
        '
        'pnlCondition2
        '
        Me.pnlCondition2.Controls.Add(Me.Label2)
        Me.pnlCondition2.Controls.Add(Me.txtNotApart)
        Me.pnlCondition2.Controls.Add(Me.chkManual)
        Me.pnlCondition2.Controls.Add(Me.txtZIP3)
        Me.pnlCondition2.Controls.Add(Me.btnCancel)
        Me.pnlCondition2.Controls.Add(Me.btnOK)
        Me.pnlCondition2.Controls.Add(Me.txtZIP1)
        Me.pnlCondition2.Location = New System.Drawing.Point(14, 540)
        Me.pnlCondition2.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlCondition2.Name = "pnlCondition2"
        Me.pnlCondition2.Size = New System.Drawing.Size(826, 121)
        Me.pnlCondition2.TabIndex = 12
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 52)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 12)
        Me.Label2.TabIndex = 43
        Me.Label2.Text = "상세주소"
        '
        'txtNotApart
        '
        Me.txtNotApart.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNotApart.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txtNotApart.Location = New System.Drawing.Point(3, 71)
        Me.txtNotApart.Name = "txtNotApart"
        Me.txtNotApart.Size = New System.Drawing.Size(820, 21)
        Me.txtNotApart.TabIndex = 42
        '
        'chkManual
        '
        Me.chkManual.AutoSize = True
        Me.chkManual.Location = New System.Drawing.Point(95, 5)
        Me.chkManual.Name = "chkManual"
        Me.chkManual.Size = New System.Drawing.Size(48, 16)
        Me.chkManual.TabIndex = 10
        Me.chkManual.Text = "수동"
        Me.chkManual.UseVisualStyleBackColor = True
        '
        'txtZIP3
        '
        Me.txtZIP3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtZIP3.Location = New System.Drawing.Point(3, 27)
        Me.txtZIP3.Name = "txtZIP3"
        Me.txtZIP3.ReadOnly = True
        Me.txtZIP3.Size = New System.Drawing.Size(820, 21)
        Me.txtZIP3.TabIndex = 13
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(424, 96)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(71, 21)
        Me.btnCancel.TabIndex = 41
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.Location = New System.Drawing.Point(328, 96)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(71, 21)
        Me.btnOK.TabIndex = 40
        Me.btnOK.UseVisualStyleBackColor = False
        '
        'txtZIP1
        '
        Me.txtZIP1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtZIP1.Location = New System.Drawing.Point(3, 3)
        Me.txtZIP1.MaxLength = 5
        Me.txtZIP1.Name = "txtZIP1"
        Me.txtZIP1.ReadOnly = True
        Me.txtZIP1.Size = New System.Drawing.Size(86, 21)
        Me.txtZIP1.TabIndex = 11
        Me.txtZIP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'UINewPostvb
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(851, 662)
        Me.Controls.Add(Me.pnlCondition1)
        Me.Controls.Add(Me.pnlCondition2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(235, 115)
        Me.Name = "UINewPostvb"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "우편번호검색"
        CType(Me.grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCondition1.ResumeLayout(False)
        Me.pnlCondition1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCondition2.ResumeLayout(False)
        Me.pnlCondition2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
