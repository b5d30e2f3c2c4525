<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMsg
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

    Public WithEvents gbMessage As System.Windows.Forms.GroupBox
    Public WithEvents tbDetail As System.Windows.Forms.TextBox
    Public WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents tbMessage As System.Windows.Forms.TextBox
    Friend WithEvents btnOK1 As System.Windows.Forms.PictureBox
    Friend WithEvents POkCancel As System.Windows.Forms.Panel
    Friend WithEvents POkCancelRetry As System.Windows.Forms.Panel
    Friend WithEvents POkEx As System.Windows.Forms.Panel
    Friend WithEvents POk As System.Windows.Forms.Panel
    Friend WithEvents PYesNo As System.Windows.Forms.Panel
    Friend WithEvents PYesNoCancel As System.Windows.Forms.Panel
    Friend WithEvents btn_OK1 As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel1 As System.Windows.Forms.Button
    Friend WithEvents btn_Retry1 As System.Windows.Forms.Button
    Friend WithEvents btn_No1 As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel3 As System.Windows.Forms.Button
    Friend WithEvents btn_Expand1 As System.Windows.Forms.Button
    Friend WithEvents btn_OK2 As System.Windows.Forms.Button
    Friend WithEvents btn_OK3 As System.Windows.Forms.Button
    Friend WithEvents btn_Cancel2 As System.Windows.Forms.Button
    Friend WithEvents btn_Yes2 As System.Windows.Forms.Button
    Friend WithEvents btn_No2 As System.Windows.Forms.Button
    Friend WithEvents btn_Short1 As System.Windows.Forms.Button
    Friend WithEvents btn_OK4 As System.Windows.Forms.Button
    Friend WithEvents pbTarget As System.Windows.Forms.PictureBox
    Friend WithEvents btn_Yes1 As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMsg))
        Me.gbMessage = New System.Windows.Forms.GroupBox
        Me.tbDetail = New System.Windows.Forms.TextBox
        Me.btn_OK1 = New System.Windows.Forms.Button
        Me.groupBox1 = New System.Windows.Forms.GroupBox
        Me.tbMessage = New System.Windows.Forms.TextBox
        Me.pbTarget = New System.Windows.Forms.PictureBox
        Me.btnOK1 = New System.Windows.Forms.PictureBox
        Me.POkCancel = New System.Windows.Forms.Panel
        Me.btn_OK2 = New System.Windows.Forms.Button
        Me.btn_Cancel1 = New System.Windows.Forms.Button
        Me.POkCancelRetry = New System.Windows.Forms.Panel
        Me.btn_OK3 = New System.Windows.Forms.Button
        Me.btn_Cancel2 = New System.Windows.Forms.Button
        Me.btn_Retry1 = New System.Windows.Forms.Button
        Me.POkEx = New System.Windows.Forms.Panel
        Me.btn_OK4 = New System.Windows.Forms.Button
        Me.btn_Expand1 = New System.Windows.Forms.Button
        Me.btn_Short1 = New System.Windows.Forms.Button
        Me.POk = New System.Windows.Forms.Panel
        Me.PYesNo = New System.Windows.Forms.Panel
        Me.btn_Yes1 = New System.Windows.Forms.Button
        Me.btn_No1 = New System.Windows.Forms.Button
        Me.PYesNoCancel = New System.Windows.Forms.Panel
        Me.btn_Yes2 = New System.Windows.Forms.Button
        Me.btn_No2 = New System.Windows.Forms.Button
        Me.btn_Cancel3 = New System.Windows.Forms.Button
        Me.gbMessage.SuspendLayout()
        Me.groupBox1.SuspendLayout()
        CType(Me.pbTarget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnOK1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.POkCancel.SuspendLayout()
        Me.POkCancelRetry.SuspendLayout()
        Me.POkEx.SuspendLayout()
        Me.POk.SuspendLayout()
        Me.PYesNo.SuspendLayout()
        Me.PYesNoCancel.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbMessage
        '
        Me.gbMessage.Controls.Add(Me.tbDetail)
        Me.gbMessage.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbMessage.Location = New System.Drawing.Point(8, 104)
        Me.gbMessage.Name = "gbMessage"
        Me.gbMessage.Size = New System.Drawing.Size(448, 136)
        Me.gbMessage.TabIndex = 10
        Me.gbMessage.TabStop = False
        '
        'tbDetail
        '
        Me.tbDetail.BackColor = System.Drawing.SystemColors.Window
        Me.tbDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbDetail.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbDetail.ForeColor = System.Drawing.SystemColors.WindowText
        Me.tbDetail.Location = New System.Drawing.Point(8, 16)
        Me.tbDetail.Multiline = True
        Me.tbDetail.Name = "tbDetail"
        Me.tbDetail.ReadOnly = True
        Me.tbDetail.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbDetail.Size = New System.Drawing.Size(432, 112)
        Me.tbDetail.TabIndex = 2
        Me.tbDetail.TabStop = False
        Me.tbDetail.Visible = False
        '
        'btn_OK1
        '
        Me.btn_OK1.BackColor = System.Drawing.SystemColors.Control
        Me.btn_OK1.BackgroundImage = CType(resources.GetObject("btn_OK1.BackgroundImage"), System.Drawing.Image)
        Me.btn_OK1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_OK1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_OK1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btn_OK1.Location = New System.Drawing.Point(0, 32)
        Me.btn_OK1.Name = "btn_OK1"
        Me.btn_OK1.Size = New System.Drawing.Size(71, 21)
        Me.btn_OK1.TabIndex = 3
        Me.btn_OK1.UseVisualStyleBackColor = False
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.tbMessage)
        Me.groupBox1.Controls.Add(Me.pbTarget)
        Me.groupBox1.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.groupBox1.Location = New System.Drawing.Point(8, 0)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(368, 104)
        Me.groupBox1.TabIndex = 12
        Me.groupBox1.TabStop = False
        '
        'tbMessage
        '
        Me.tbMessage.BackColor = System.Drawing.SystemColors.Window
        Me.tbMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tbMessage.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbMessage.Location = New System.Drawing.Point(8, 16)
        Me.tbMessage.Multiline = True
        Me.tbMessage.Name = "tbMessage"
        Me.tbMessage.ReadOnly = True
        Me.tbMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbMessage.Size = New System.Drawing.Size(352, 80)
        Me.tbMessage.TabIndex = 1
        Me.tbMessage.TabStop = False
        '
        'pbTarget
        '
        Me.pbTarget.Location = New System.Drawing.Point(14, 16)
        Me.pbTarget.Name = "pbTarget"
        Me.pbTarget.Size = New System.Drawing.Size(90, 72)
        Me.pbTarget.TabIndex = 49
        Me.pbTarget.TabStop = False
        Me.pbTarget.Visible = False
        '
        'btnOK1
        '
        Me.btnOK1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.btnOK1.Image = CType(resources.GetObject("btnOK1.Image"), System.Drawing.Image)
        Me.btnOK1.Location = New System.Drawing.Point(0, 32)
        Me.btnOK1.Name = "btnOK1"
        Me.btnOK1.Size = New System.Drawing.Size(70, 20)
        Me.btnOK1.TabIndex = 14
        Me.btnOK1.TabStop = False
        '
        'POkCancel
        '
        Me.POkCancel.Controls.Add(Me.btn_OK2)
        Me.POkCancel.Controls.Add(Me.btn_Cancel1)
        Me.POkCancel.Location = New System.Drawing.Point(472, 8)
        Me.POkCancel.Name = "POkCancel"
        Me.POkCancel.Size = New System.Drawing.Size(76, 96)
        Me.POkCancel.TabIndex = 0
        Me.POkCancel.Visible = False
        '
        'btn_OK2
        '
        Me.btn_OK2.BackColor = System.Drawing.SystemColors.Control
        Me.btn_OK2.BackgroundImage = CType(resources.GetObject("btn_OK2.BackgroundImage"), System.Drawing.Image)
        Me.btn_OK2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_OK2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_OK2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btn_OK2.Location = New System.Drawing.Point(0, 20)
        Me.btn_OK2.Name = "btn_OK2"
        Me.btn_OK2.Size = New System.Drawing.Size(71, 21)
        Me.btn_OK2.TabIndex = 3
        Me.btn_OK2.UseVisualStyleBackColor = False
        '
        'btn_Cancel1
        '
        Me.btn_Cancel1.BackgroundImage = CType(resources.GetObject("btn_Cancel1.BackgroundImage"), System.Drawing.Image)
        Me.btn_Cancel1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_Cancel1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_Cancel1.Location = New System.Drawing.Point(0, 52)
        Me.btn_Cancel1.Name = "btn_Cancel1"
        Me.btn_Cancel1.Size = New System.Drawing.Size(71, 21)
        Me.btn_Cancel1.TabIndex = 4
        '
        'POkCancelRetry
        '
        Me.POkCancelRetry.Controls.Add(Me.btn_OK3)
        Me.POkCancelRetry.Controls.Add(Me.btn_Cancel2)
        Me.POkCancelRetry.Controls.Add(Me.btn_Retry1)
        Me.POkCancelRetry.Location = New System.Drawing.Point(472, 108)
        Me.POkCancelRetry.Name = "POkCancelRetry"
        Me.POkCancelRetry.Size = New System.Drawing.Size(76, 96)
        Me.POkCancelRetry.TabIndex = 0
        Me.POkCancelRetry.Visible = False
        '
        'btn_OK3
        '
        Me.btn_OK3.BackColor = System.Drawing.SystemColors.Control
        Me.btn_OK3.BackgroundImage = CType(resources.GetObject("btn_OK3.BackgroundImage"), System.Drawing.Image)
        Me.btn_OK3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_OK3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_OK3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btn_OK3.Location = New System.Drawing.Point(0, 12)
        Me.btn_OK3.Name = "btn_OK3"
        Me.btn_OK3.Size = New System.Drawing.Size(71, 21)
        Me.btn_OK3.TabIndex = 3
        Me.btn_OK3.UseVisualStyleBackColor = False
        '
        'btn_Cancel2
        '
        Me.btn_Cancel2.BackgroundImage = CType(resources.GetObject("btn_Cancel2.BackgroundImage"), System.Drawing.Image)
        Me.btn_Cancel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_Cancel2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_Cancel2.Location = New System.Drawing.Point(0, 36)
        Me.btn_Cancel2.Name = "btn_Cancel2"
        Me.btn_Cancel2.Size = New System.Drawing.Size(71, 21)
        Me.btn_Cancel2.TabIndex = 4
        '
        'btn_Retry1
        '
        Me.btn_Retry1.BackgroundImage = CType(resources.GetObject("btn_Retry1.BackgroundImage"), System.Drawing.Image)
        Me.btn_Retry1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_Retry1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_Retry1.Location = New System.Drawing.Point(0, 60)
        Me.btn_Retry1.Name = "btn_Retry1"
        Me.btn_Retry1.Size = New System.Drawing.Size(71, 21)
        Me.btn_Retry1.TabIndex = 5
        '
        'POkEx
        '
        Me.POkEx.Controls.Add(Me.btn_OK4)
        Me.POkEx.Controls.Add(Me.btn_Expand1)
        Me.POkEx.Controls.Add(Me.btn_Short1)
        Me.POkEx.Location = New System.Drawing.Point(636, 8)
        Me.POkEx.Name = "POkEx"
        Me.POkEx.Size = New System.Drawing.Size(76, 96)
        Me.POkEx.TabIndex = 0
        Me.POkEx.Visible = False
        '
        'btn_OK4
        '
        Me.btn_OK4.BackColor = System.Drawing.SystemColors.Control
        Me.btn_OK4.BackgroundImage = CType(resources.GetObject("btn_OK4.BackgroundImage"), System.Drawing.Image)
        Me.btn_OK4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_OK4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_OK4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.btn_OK4.Location = New System.Drawing.Point(0, 20)
        Me.btn_OK4.Name = "btn_OK4"
        Me.btn_OK4.Size = New System.Drawing.Size(71, 21)
        Me.btn_OK4.TabIndex = 3
        Me.btn_OK4.UseVisualStyleBackColor = False
        '
        'btn_Expand1
        '
        Me.btn_Expand1.BackgroundImage = CType(resources.GetObject("btn_Expand1.BackgroundImage"), System.Drawing.Image)
        Me.btn_Expand1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_Expand1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_Expand1.Location = New System.Drawing.Point(0, 52)
        Me.btn_Expand1.Name = "btn_Expand1"
        Me.btn_Expand1.Size = New System.Drawing.Size(71, 21)
        Me.btn_Expand1.TabIndex = 4
        '
        'btn_Short1
        '
        Me.btn_Short1.BackgroundImage = CType(resources.GetObject("btn_Short1.BackgroundImage"), System.Drawing.Image)
        Me.btn_Short1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_Short1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_Short1.Location = New System.Drawing.Point(0, 52)
        Me.btn_Short1.Name = "btn_Short1"
        Me.btn_Short1.Size = New System.Drawing.Size(71, 21)
        Me.btn_Short1.TabIndex = 55
        Me.btn_Short1.Visible = False
        '
        'POk
        '
        Me.POk.Controls.Add(Me.btn_OK1)
        Me.POk.Location = New System.Drawing.Point(636, 108)
        Me.POk.Name = "POk"
        Me.POk.Size = New System.Drawing.Size(76, 96)
        Me.POk.TabIndex = 0
        Me.POk.Visible = False
        '
        'PYesNo
        '
        Me.PYesNo.Controls.Add(Me.btn_Yes1)
        Me.PYesNo.Controls.Add(Me.btn_No1)
        Me.PYesNo.Location = New System.Drawing.Point(556, 8)
        Me.PYesNo.Name = "PYesNo"
        Me.PYesNo.Size = New System.Drawing.Size(76, 96)
        Me.PYesNo.TabIndex = 0
        Me.PYesNo.Visible = False
        '
        'btn_Yes1
        '
        Me.btn_Yes1.BackgroundImage = CType(resources.GetObject("btn_Yes1.BackgroundImage"), System.Drawing.Image)
        Me.btn_Yes1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_Yes1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_Yes1.Location = New System.Drawing.Point(0, 20)
        Me.btn_Yes1.Name = "btn_Yes1"
        Me.btn_Yes1.Size = New System.Drawing.Size(71, 21)
        Me.btn_Yes1.TabIndex = 4
        '
        'btn_No1
        '
        Me.btn_No1.BackgroundImage = CType(resources.GetObject("btn_No1.BackgroundImage"), System.Drawing.Image)
        Me.btn_No1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_No1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_No1.Location = New System.Drawing.Point(0, 52)
        Me.btn_No1.Name = "btn_No1"
        Me.btn_No1.Size = New System.Drawing.Size(71, 21)
        Me.btn_No1.TabIndex = 5
        '
        'PYesNoCancel
        '
        Me.PYesNoCancel.Controls.Add(Me.btn_Yes2)
        Me.PYesNoCancel.Controls.Add(Me.btn_No2)
        Me.PYesNoCancel.Controls.Add(Me.btn_Cancel3)
        Me.PYesNoCancel.Location = New System.Drawing.Point(556, 108)
        Me.PYesNoCancel.Name = "PYesNoCancel"
        Me.PYesNoCancel.Size = New System.Drawing.Size(76, 96)
        Me.PYesNoCancel.TabIndex = 0
        Me.PYesNoCancel.Visible = False
        '
        'btn_Yes2
        '
        Me.btn_Yes2.BackgroundImage = CType(resources.GetObject("btn_Yes2.BackgroundImage"), System.Drawing.Image)
        Me.btn_Yes2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_Yes2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_Yes2.Location = New System.Drawing.Point(0, 12)
        Me.btn_Yes2.Name = "btn_Yes2"
        Me.btn_Yes2.Size = New System.Drawing.Size(71, 21)
        Me.btn_Yes2.TabIndex = 3
        '
        'btn_No2
        '
        Me.btn_No2.BackgroundImage = CType(resources.GetObject("btn_No2.BackgroundImage"), System.Drawing.Image)
        Me.btn_No2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_No2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_No2.Location = New System.Drawing.Point(0, 36)
        Me.btn_No2.Name = "btn_No2"
        Me.btn_No2.Size = New System.Drawing.Size(71, 21)
        Me.btn_No2.TabIndex = 4
        '
        'btn_Cancel3
        '
        Me.btn_Cancel3.BackgroundImage = CType(resources.GetObject("btn_Cancel3.BackgroundImage"), System.Drawing.Image)
        Me.btn_Cancel3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_Cancel3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btn_Cancel3.Location = New System.Drawing.Point(0, 60)
        Me.btn_Cancel3.Name = "btn_Cancel3"
        Me.btn_Cancel3.Size = New System.Drawing.Size(71, 21)
        Me.btn_Cancel3.TabIndex = 5
        '
        'frmMsg
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(722, 247)
        Me.Controls.Add(Me.gbMessage)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.POkCancelRetry)
        Me.Controls.Add(Me.PYesNoCancel)
        Me.Controls.Add(Me.PYesNo)
        Me.Controls.Add(Me.POkCancel)
        Me.Controls.Add(Me.POkEx)
        Me.Controls.Add(Me.POk)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMsg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "메세지"
        Me.gbMessage.ResumeLayout(False)
        Me.gbMessage.PerformLayout()
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox1.PerformLayout()
        CType(Me.pbTarget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnOK1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.POkCancel.ResumeLayout(False)
        Me.POkCancelRetry.ResumeLayout(False)
        Me.POkEx.ResumeLayout(False)
        Me.POk.ResumeLayout(False)
        Me.PYesNo.ResumeLayout(False)
        Me.PYesNoCancel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
