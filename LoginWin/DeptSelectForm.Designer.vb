<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DeptSelectForm
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As Milaria.Common.Czz_Ctl_Button
    Friend WithEvents btnOK As Milaria.Common.Czz_Ctl_Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents grdData As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DeptSelectForm))
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnCancel = New Milaria.Common.Czz_Ctl_Button
        Me.btnOK = New Milaria.Common.Czz_Ctl_Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.grdData = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.pnlTop.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.pnlTop.Controls.Add(Me.Label1)
        Me.pnlTop.Location = New System.Drawing.Point(6, 6)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(395, 61)
        Me.pnlTop.TabIndex = 28
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("돋움", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(344, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "다음 부서 중에 Login할 부서를 선택하세요."
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(131, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.btnCancel.ButtonSizeSelectProperty = Milaria.Common.Czz_Ctl_Button.ButtonSizeSelect.CalendarPart
        Me.btnCancel.ButtoType = Milaria.Common.Czz_Ctl_Button.ButtonTypeList.Close
        Me.btnCancel.ButtoTypeColor = Milaria.Common.Czz_Ctl_Button.ButtonTypeColor.ColorType1
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.FlatAppearance.BorderSize = 0
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(193, 14)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(111, 34)
        Me.btnCancel.TabIndex = 30
        Me.btnCancel.Text = "Czz_Ctl_Button1"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(186, Byte), Integer))
        Me.btnOK.ButtonSizeSelectProperty = Milaria.Common.Czz_Ctl_Button.ButtonSizeSelect.CalendarPart
        Me.btnOK.ButtoType = Milaria.Common.Czz_Ctl_Button.ButtonTypeList.Ok
        Me.btnOK.ButtoTypeColor = Milaria.Common.Czz_Ctl_Button.ButtonTypeColor.ColorType0
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.FlatAppearance.BorderSize = 0
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOK.Location = New System.Drawing.Point(76, 14)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(111, 34)
        Me.btnOK.TabIndex = 29
        Me.btnOK.Text = "Czz_Ctl_Button1"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Panel1.Controls.Add(Me.btnOK)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Location = New System.Drawing.Point(6, 324)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(395, 61)
        Me.Panel1.TabIndex = 31
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Panel2.Controls.Add(Me.grdData)
        Me.Panel2.Location = New System.Drawing.Point(6, 67)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(395, 258)
        Me.Panel2.TabIndex = 32
        '
        'grdData
        '
        Me.grdData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Flat
        Me.grdData.ColumnInfo = resources.GetString("grdData.ColumnInfo")
        Me.grdData.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.grdData.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.grdData.Location = New System.Drawing.Point(3, 6)
        Me.grdData.Name = "grdData"
        Me.grdData.Rows.Count = 1
        Me.grdData.Rows.DefaultSize = 18
        Me.grdData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.RowRange
        Me.grdData.Size = New System.Drawing.Size(386, 245)
        Me.grdData.StyleInfo = resources.GetString("grdData.StyleInfo")
        Me.grdData.TabIndex = 13
        Me.grdData.Tree.Indent = 15
        Me.grdData.Tree.LineColor = System.Drawing.Color.Transparent
        Me.grdData.Tree.LineStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Me.grdData.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.None
        '
        'DeptSelectForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(406, 390)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DeptSelectForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DeptSelectForm"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
