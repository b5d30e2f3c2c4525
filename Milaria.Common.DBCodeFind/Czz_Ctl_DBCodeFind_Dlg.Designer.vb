Imports Milaria.Business.CommonCom.ClassLib_ComFunction
Imports Milaria.Business.CommonCom.ClassLib_ComVar
Imports Milaria.Library.GlobalLibrary

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Czz_Ctl_DBCodeFind_Dlg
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

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Czz_Ctl_DBCodeFind_Dlg))
        Me.Czz_Parameters1 = New Milaria.Common.Czz_Ctl_Parameters(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cboFind = New System.Windows.Forms.ComboBox
        Me.txtFind = New System.Windows.Forms.TextBox
        Me.btnFindCode = New System.Windows.Forms.Button
        Me.btnFindNext = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.grdData = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.imageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Czz_Parameters = New Milaria.Common.Czz_Ctl_Parameters(Me.components)
        Me.pnlDialog = New System.Windows.Forms.Panel
        CType(Me.Czz_Parameters1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.Czz_Parameters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDialog.SuspendLayout()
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
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cboFind)
        Me.Panel1.Controls.Add(Me.txtFind)
        Me.Panel1.Controls.Add(Me.btnFindCode)
        Me.Panel1.Controls.Add(Me.btnFindNext)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(344, 22)
        Me.Panel1.TabIndex = 2
        '
        'cboFind
        '
        Me.cboFind.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboFind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFind.Items.AddRange(New Object() {"코드", "명칭"})
        Me.cboFind.Location = New System.Drawing.Point(0, 0)
        Me.cboFind.Name = "cboFind"
        Me.cboFind.Size = New System.Drawing.Size(121, 20)
        Me.cboFind.TabIndex = 0
        Me.cboFind.TabStop = False
        '
        'txtFind
        '
        Me.txtFind.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFind.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFind.Location = New System.Drawing.Point(120, 0)
        Me.txtFind.Name = "txtFind"
        Me.txtFind.Size = New System.Drawing.Size(173, 21)
        Me.txtFind.TabIndex = 1
        '
        'btnFindCode
        '
        Me.btnFindCode.BackColor = System.Drawing.SystemColors.Window
        Me.btnFindCode.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFindCode.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnFindCode.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFindCode.Image = CType(resources.GetObject("btnFindCode.Image"), System.Drawing.Image)
        Me.btnFindCode.Location = New System.Drawing.Point(294, 0)
        Me.btnFindCode.Name = "btnFindCode"
        Me.btnFindCode.Size = New System.Drawing.Size(25, 22)
        Me.btnFindCode.TabIndex = 2
        Me.btnFindCode.UseVisualStyleBackColor = False
        '
        'btnFindNext
        '
        Me.btnFindNext.BackColor = System.Drawing.SystemColors.Window
        Me.btnFindNext.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnFindNext.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnFindNext.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnFindNext.Image = CType(resources.GetObject("btnFindNext.Image"), System.Drawing.Image)
        Me.btnFindNext.Location = New System.Drawing.Point(319, 0)
        Me.btnFindNext.Name = "btnFindNext"
        Me.btnFindNext.Size = New System.Drawing.Size(25, 22)
        Me.btnFindNext.TabIndex = 3
        Me.btnFindNext.UseVisualStyleBackColor = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.grdData)
        Me.Panel2.Location = New System.Drawing.Point(0, 22)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(344, 294)
        Me.Panel2.TabIndex = 3
        '
        'grdData
        '
        Me.grdData.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.grdData.ColumnInfo = "10,1,0,0,0,75,Columns:"
        Me.grdData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdData.Location = New System.Drawing.Point(0, 0)
        Me.grdData.Name = "grdData"
        Me.grdData.Rows.DefaultSize = 18
        Me.grdData.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.grdData.Size = New System.Drawing.Size(344, 294)
        Me.grdData.TabIndex = 3
        Me.grdData.TabStop = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btnCancel)
        Me.Panel3.Controls.Add(Me.btnOk)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 316)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(344, 39)
        Me.Panel3.TabIndex = 4
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Window
        Me.btnCancel.BackgroundImage = CType(resources.GetObject("btnCancel.BackgroundImage"), System.Drawing.Image)
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCancel.Location = New System.Drawing.Point(176, 9)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(71, 21)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Tag = "작업을 취소합니다!"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnOk
        '
        Me.btnOk.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnOk.BackColor = System.Drawing.SystemColors.Window
        Me.btnOk.BackgroundImage = CType(resources.GetObject("btnOk.BackgroundImage"), System.Drawing.Image)
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOk.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOk.Location = New System.Drawing.Point(88, 9)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(71, 21)
        Me.btnOk.TabIndex = 0
        Me.btnOk.UseVisualStyleBackColor = False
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
        Me.pnlDialog.Controls.Add(Me.Panel1)
        Me.pnlDialog.Controls.Add(Me.Panel2)
        Me.pnlDialog.Controls.Add(Me.Panel3)
        Me.pnlDialog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDialog.Location = New System.Drawing.Point(0, 0)
        Me.pnlDialog.Name = "pnlDialog"
        Me.pnlDialog.Size = New System.Drawing.Size(344, 355)
        Me.pnlDialog.TabIndex = 1
        '
        'Czz_Ctl_DBCodeFind_Dlg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(344, 355)
        Me.Controls.Add(Me.pnlDialog)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(350, 350)
        Me.Name = "Czz_Ctl_DBCodeFind_Dlg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        CType(Me.Czz_Parameters1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.grdData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        CType(Me.Czz_Parameters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDialog.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Czz_Parameters1 As Milaria.Common.Czz_Ctl_Parameters
    Friend WithEvents cboFind As System.Windows.Forms.ComboBox
    Friend WithEvents txtFind As System.Windows.Forms.TextBox
    Friend WithEvents btnFindNext As System.Windows.Forms.Button
    Friend WithEvents grdData As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents btnFindCode As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Protected WithEvents imageList As System.Windows.Forms.ImageList
    Protected WithEvents Czz_Parameters As Milaria.Common.Czz_Ctl_Parameters
    Protected WithEvents pnlDialog As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
