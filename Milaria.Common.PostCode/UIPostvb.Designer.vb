Partial Class UIPostvb
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents cmb As System.Windows.Forms.ComboBox
    Friend WithEvents SqlSelectCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlSelectCommand2 As System.Data.SqlClient.SqlCommand
    Friend WithEvents grid As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtPostCode As System.Windows.Forms.TextBox
    Friend WithEvents btnPostCode As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(UIPostvb))
        Me.txtPostCode = New System.Windows.Forms.TextBox
        Me.btnPostCode = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SqlSelectCommand1 = New System.Data.SqlClient.SqlCommand
        Me.cmb = New System.Windows.Forms.ComboBox
        Me.SqlSelectCommand2 = New System.Data.SqlClient.SqlCommand
        Me.grid = New C1.Win.C1FlexGrid.C1FlexGrid
        CType(Me.grid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtPostCode
        '
        Me.txtPostCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPostCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPostCode.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.txtPostCode.Location = New System.Drawing.Point(112, 0)
        Me.txtPostCode.MaxLength = 50
        Me.txtPostCode.Name = "txtPostCode"
        Me.txtPostCode.Size = New System.Drawing.Size(194, 21)
        Me.txtPostCode.TabIndex = 4
        Me.txtPostCode.Text = ""
        '
        'btnPostCode
        '
        Me.btnPostCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPostCode.BackColor = System.Drawing.SystemColors.Window
        Me.btnPostCode.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPostCode.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPostCode.Image = CType(resources.GetObject("btnPostCode.Image"), System.Drawing.Image)
        Me.btnPostCode.Location = New System.Drawing.Point(305, 0)
        Me.btnPostCode.Name = "btnPostCode"
        Me.btnPostCode.Size = New System.Drawing.Size(21, 21)
        Me.btnPostCode.TabIndex = 5
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOK.Image = CType(resources.GetObject("btnOK.Image"), System.Drawing.Image)
        Me.btnOK.Location = New System.Drawing.Point(87, 315)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(71, 21)
        Me.btnOK.TabIndex = 7
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.Location = New System.Drawing.Point(177, 315)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(71, 21)
        Me.btnCancel.TabIndex = 8
        '
        'cmb
        '
        Me.cmb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb.Items.AddRange(New Object() {"주소(동,읍,면)", "우편번호"})
        Me.cmb.Location = New System.Drawing.Point(0, 0)
        Me.cmb.Name = "cmb"
        Me.cmb.Size = New System.Drawing.Size(112, 20)
        Me.cmb.TabIndex = 9
        '
        'grid
        '
        Me.grid.AllowEditing = False
        Me.grid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grid.BackColor = System.Drawing.SystemColors.Window
        Me.grid.ColumnInfo = "4,1,0,0,0,85,Columns:0{Width:0;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:83;Name:""ZIPCODE"";Caption:""ZIPCODE"";AllowEditin" & _
        "g:False;DataType:System.String;TextAlign:LeftCenter;TextAlignFixed:CenterBottom;}" & _
        Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:77;Name:""Address"";Caption:""Address"";AllowEditing:False;DataType:System.Str" & _
        "ing;TextAlign:LeftCenter;TextAlignFixed:CenterBottom;}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Width:66;Name:""Rang" & _
        "e"";Caption:""Range"";AllowEditing:False;DataType:System.String;TextAlign:LeftCente" & _
        "r;TextAlignFixed:CenterBottom;}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.grid.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.grid.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.grid.Location = New System.Drawing.Point(1, 22)
        Me.grid.Name = "grid"
        Me.grid.Rows.Count = 1
        Me.grid.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grid.Size = New System.Drawing.Size(327, 283)
        Me.grid.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:굴림체, 9pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:ControlLight;Foreground" & _
        "Color:ControlText;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highl" & _
        "ight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight;ForeColor:HighlightTe" & _
        "xt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:LightBlue;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyA" & _
        "rea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Gran" & _
        "dTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0{BackColor:ControlDarkDark;Fo" & _
        "reColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtota" & _
        "l2{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDa" & _
        "rkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:ControlDarkDark;ForeColor:White" & _
        ";}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "")
        Me.grid.TabIndex = 6
        Me.grid.Tree.LineColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.grid.Tree.NodeImageCollapsed = CType(resources.GetObject("grid.Tree.NodeImageCollapsed"), System.Drawing.Image)
        Me.grid.Tree.NodeImageExpanded = CType(resources.GetObject("grid.Tree.NodeImageExpanded"), System.Drawing.Image)
        '
        'UIPostvb
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(327, 348)
        Me.Controls.Add(Me.grid)
        Me.Controls.Add(Me.cmb)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnPostCode)
        Me.Controls.Add(Me.txtPostCode)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(235, 115)
        Me.Name = "UIPostvb"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "우편번호검색"
        CType(Me.grid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
