<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewMsg
    Inherits Czz_PopupBase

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
        Me.POkCancel = New System.Windows.Forms.Panel
        Me.btn_Cancel1 = New System.Windows.Forms.PictureBox
        Me.btn_OK2 = New System.Windows.Forms.PictureBox
        Me.tbMessage = New System.Windows.Forms.RichTextBox
        Me.pnlMessage = New System.Windows.Forms.Panel
        Me.pnlDetail = New System.Windows.Forms.Panel
        Me.tbDetail = New System.Windows.Forms.RichTextBox
        Me.PYesNo = New System.Windows.Forms.Panel
        Me.btn_No1 = New System.Windows.Forms.PictureBox
        Me.btn_Yes1 = New System.Windows.Forms.PictureBox
        Me.POkEx = New System.Windows.Forms.Panel
        Me.btn_Expand1 = New System.Windows.Forms.PictureBox
        Me.btn_OK4 = New System.Windows.Forms.PictureBox
        Me.btn_Short1 = New System.Windows.Forms.PictureBox
        Me.POkCancelRetry = New System.Windows.Forms.Panel
        Me.btn_Retry1 = New System.Windows.Forms.PictureBox
        Me.btn_Cancel2 = New System.Windows.Forms.PictureBox
        Me.btn_OK3 = New System.Windows.Forms.PictureBox
        Me.PYesNoCancel = New System.Windows.Forms.Panel
        Me.btn_Cancel3 = New System.Windows.Forms.PictureBox
        Me.btn_No2 = New System.Windows.Forms.PictureBox
        Me.btn_Yes2 = New System.Windows.Forms.PictureBox
        Me.labTitleName = New System.Windows.Forms.Label
        Me.btnOpen = New Czz_Ctl_Button
        Me.btnSave = New Czz_Ctl_Button
        Me.btn_Cancel4 = New Czz_Ctl_Button
        Me.POpenSave = New System.Windows.Forms.Panel
        Me.POk = New System.Windows.Forms.Panel
        Me.btn_OK1 = New System.Windows.Forms.PictureBox
        Me.POkHold = New System.Windows.Forms.Panel
        Me.btn_Hold1 = New System.Windows.Forms.PictureBox
        Me.btn_Ok5 = New System.Windows.Forms.PictureBox
        Me.pnlBase.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlMid.SuspendLayout()
        Me.POkCancel.SuspendLayout()
        CType(Me.btn_Cancel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn_OK2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMessage.SuspendLayout()
        Me.pnlDetail.SuspendLayout()
        Me.PYesNo.SuspendLayout()
        CType(Me.btn_No1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn_Yes1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.POkEx.SuspendLayout()
        CType(Me.btn_Expand1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn_OK4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn_Short1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.POkCancelRetry.SuspendLayout()
        CType(Me.btn_Retry1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn_Cancel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn_OK3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PYesNoCancel.SuspendLayout()
        CType(Me.btn_Cancel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn_No2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn_Yes2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.POpenSave.SuspendLayout()
        Me.POk.SuspendLayout()
        CType(Me.btn_OK1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.POkHold.SuspendLayout()
        CType(Me.btn_Hold1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn_Ok5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlBase
        '
        Me.pnlBase.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left
        Me.pnlBase.Size = New System.Drawing.Size(473, 338)
        '
        'pnlTop
        '
        Me.pnlTop.Size = New System.Drawing.Size(473, 34)
        '
        'labTitle
        '
        Me.labTitle.Font = New System.Drawing.Font("돋움", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.labTitle.Location = New System.Drawing.Point(8, 9)
        Me.labTitle.Size = New System.Drawing.Size(55, 15)
        '
        'pnlMid
        '
        Me.pnlMid.Controls.Add(Me.pnlMessage)
        Me.pnlMid.Controls.Add(Me.pnlDetail)
        Me.pnlMid.Location = New System.Drawing.Point(0, 34)
        Me.pnlMid.Size = New System.Drawing.Size(473, 254)
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(0, 288)
        Me.pnlBottom.Size = New System.Drawing.Size(473, 50)
        '
        'POkCancel
        '
        Me.POkCancel.BackColor = System.Drawing.Color.Transparent
        Me.POkCancel.Controls.Add(Me.btn_Cancel1)
        Me.POkCancel.Controls.Add(Me.btn_OK2)
        Me.POkCancel.Location = New System.Drawing.Point(500, 12)
        Me.POkCancel.Name = "POkCancel"
        Me.POkCancel.Size = New System.Drawing.Size(231, 34)
        Me.POkCancel.TabIndex = 21
        Me.POkCancel.Visible = False
        '
        'btn_Cancel1
        '
        Me.btn_Cancel1.BackgroundImage = My.Resources.Resources.버튼_팝업_취소
        Me.btn_Cancel1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_Cancel1.Location = New System.Drawing.Point(120, 0)
        Me.btn_Cancel1.Name = "btn_Cancel1"
        Me.btn_Cancel1.Size = New System.Drawing.Size(111, 34)
        Me.btn_Cancel1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btn_Cancel1.TabIndex = 5
        Me.btn_Cancel1.TabStop = False
        '
        'btn_OK2
        '
        Me.btn_OK2.BackgroundImage = My.Resources.Resources.버튼_팝업_확인
        Me.btn_OK2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_OK2.Location = New System.Drawing.Point(0, 0)
        Me.btn_OK2.Name = "btn_OK2"
        Me.btn_OK2.Size = New System.Drawing.Size(111, 34)
        Me.btn_OK2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btn_OK2.TabIndex = 5
        Me.btn_OK2.TabStop = False
        '
        'tbMessage
        '
        Me.tbMessage.BackColor = System.Drawing.SystemColors.Window
        Me.tbMessage.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbMessage.Location = New System.Drawing.Point(0, 0)
        Me.tbMessage.Name = "tbMessage"
        Me.tbMessage.ReadOnly = True
        Me.tbMessage.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.tbMessage.Size = New System.Drawing.Size(465, 112)
        Me.tbMessage.TabIndex = 22
        Me.tbMessage.Text = ""
        '
        'pnlMessage
        '
        Me.pnlMessage.BackColor = System.Drawing.SystemColors.Window
        Me.pnlMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMessage.Controls.Add(Me.tbMessage)
        Me.pnlMessage.Location = New System.Drawing.Point(3, 5)
        Me.pnlMessage.Name = "pnlMessage"
        Me.pnlMessage.Size = New System.Drawing.Size(467, 114)
        Me.pnlMessage.TabIndex = 23
        '
        'pnlDetail
        '
        Me.pnlDetail.BackColor = System.Drawing.SystemColors.Window
        Me.pnlDetail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlDetail.Controls.Add(Me.tbDetail)
        Me.pnlDetail.Location = New System.Drawing.Point(3, 122)
        Me.pnlDetail.Name = "pnlDetail"
        Me.pnlDetail.Size = New System.Drawing.Size(467, 123)
        Me.pnlDetail.TabIndex = 24
        Me.pnlDetail.Visible = False
        '
        'tbDetail
        '
        Me.tbDetail.BackColor = System.Drawing.SystemColors.Window
        Me.tbDetail.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbDetail.Location = New System.Drawing.Point(0, 0)
        Me.tbDetail.Name = "tbDetail"
        Me.tbDetail.ReadOnly = True
        Me.tbDetail.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.tbDetail.Size = New System.Drawing.Size(465, 121)
        Me.tbDetail.TabIndex = 0
        Me.tbDetail.Text = ""
        '
        'PYesNo
        '
        Me.PYesNo.BackColor = System.Drawing.Color.Transparent
        Me.PYesNo.Controls.Add(Me.btn_No1)
        Me.PYesNo.Controls.Add(Me.btn_Yes1)
        Me.PYesNo.Location = New System.Drawing.Point(500, 54)
        Me.PYesNo.Name = "PYesNo"
        Me.PYesNo.Size = New System.Drawing.Size(231, 34)
        Me.PYesNo.TabIndex = 20
        Me.PYesNo.Visible = False
        '
        'btn_No1
        '
        Me.btn_No1.BackgroundImage = My.Resources.Resources.팝업버튼_아니오
        Me.btn_No1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_No1.Location = New System.Drawing.Point(120, 0)
        Me.btn_No1.Name = "btn_No1"
        Me.btn_No1.Size = New System.Drawing.Size(111, 34)
        Me.btn_No1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btn_No1.TabIndex = 5
        Me.btn_No1.TabStop = False
        '
        'btn_Yes1
        '
        Me.btn_Yes1.BackgroundImage = My.Resources.Resources.팝업버튼_예
        Me.btn_Yes1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_Yes1.Location = New System.Drawing.Point(0, 0)
        Me.btn_Yes1.Name = "btn_Yes1"
        Me.btn_Yes1.Size = New System.Drawing.Size(111, 34)
        Me.btn_Yes1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btn_Yes1.TabIndex = 5
        Me.btn_Yes1.TabStop = False
        '
        'POkEx
        '
        Me.POkEx.BackColor = System.Drawing.Color.Transparent
        Me.POkEx.Controls.Add(Me.btn_Expand1)
        Me.POkEx.Controls.Add(Me.btn_OK4)
        Me.POkEx.Controls.Add(Me.btn_Short1)
        Me.POkEx.Location = New System.Drawing.Point(501, 94)
        Me.POkEx.Name = "POkEx"
        Me.POkEx.Size = New System.Drawing.Size(231, 34)
        Me.POkEx.TabIndex = 16
        Me.POkEx.Visible = False
        '
        'btn_Expand1
        '
        Me.btn_Expand1.BackgroundImage = My.Resources.Resources.팝업버튼_자세히
        Me.btn_Expand1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_Expand1.Location = New System.Drawing.Point(120, 0)
        Me.btn_Expand1.Name = "btn_Expand1"
        Me.btn_Expand1.Size = New System.Drawing.Size(111, 34)
        Me.btn_Expand1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btn_Expand1.TabIndex = 5
        Me.btn_Expand1.TabStop = False
        '
        'btn_OK4
        '
        Me.btn_OK4.BackgroundImage = My.Resources.Resources.버튼_팝업_확인
        Me.btn_OK4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_OK4.Location = New System.Drawing.Point(0, 0)
        Me.btn_OK4.Name = "btn_OK4"
        Me.btn_OK4.Size = New System.Drawing.Size(111, 34)
        Me.btn_OK4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btn_OK4.TabIndex = 5
        Me.btn_OK4.TabStop = False
        '
        'btn_Short1
        '
        Me.btn_Short1.BackgroundImage = My.Resources.Resources.팝업버튼_간단히
        Me.btn_Short1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_Short1.Location = New System.Drawing.Point(120, 0)
        Me.btn_Short1.Name = "btn_Short1"
        Me.btn_Short1.Size = New System.Drawing.Size(111, 34)
        Me.btn_Short1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btn_Short1.TabIndex = 5
        Me.btn_Short1.TabStop = False
        '
        'POkCancelRetry
        '
        Me.POkCancelRetry.BackColor = System.Drawing.Color.Transparent
        Me.POkCancelRetry.Controls.Add(Me.btn_Retry1)
        Me.POkCancelRetry.Controls.Add(Me.btn_Cancel2)
        Me.POkCancelRetry.Controls.Add(Me.btn_OK3)
        Me.POkCancelRetry.Location = New System.Drawing.Point(501, 149)
        Me.POkCancelRetry.Name = "POkCancelRetry"
        Me.POkCancelRetry.Size = New System.Drawing.Size(348, 34)
        Me.POkCancelRetry.TabIndex = 18
        Me.POkCancelRetry.Visible = False
        '
        'btn_Retry1
        '
        Me.btn_Retry1.BackgroundImage = My.Resources.Resources.팝업버튼_다시시도
        Me.btn_Retry1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_Retry1.Location = New System.Drawing.Point(237, 0)
        Me.btn_Retry1.Name = "btn_Retry1"
        Me.btn_Retry1.Size = New System.Drawing.Size(111, 34)
        Me.btn_Retry1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btn_Retry1.TabIndex = 5
        Me.btn_Retry1.TabStop = False
        '
        'btn_Cancel2
        '
        Me.btn_Cancel2.BackgroundImage = My.Resources.Resources.버튼_팝업_취소
        Me.btn_Cancel2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_Cancel2.Location = New System.Drawing.Point(120, 0)
        Me.btn_Cancel2.Name = "btn_Cancel2"
        Me.btn_Cancel2.Size = New System.Drawing.Size(111, 34)
        Me.btn_Cancel2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btn_Cancel2.TabIndex = 5
        Me.btn_Cancel2.TabStop = False
        '
        'btn_OK3
        '
        Me.btn_OK3.BackgroundImage = My.Resources.Resources.버튼_팝업_확인
        Me.btn_OK3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_OK3.Location = New System.Drawing.Point(0, 0)
        Me.btn_OK3.Name = "btn_OK3"
        Me.btn_OK3.Size = New System.Drawing.Size(111, 34)
        Me.btn_OK3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btn_OK3.TabIndex = 5
        Me.btn_OK3.TabStop = False
        '
        'PYesNoCancel
        '
        Me.PYesNoCancel.BackColor = System.Drawing.Color.Transparent
        Me.PYesNoCancel.Controls.Add(Me.btn_Cancel3)
        Me.PYesNoCancel.Controls.Add(Me.btn_No2)
        Me.PYesNoCancel.Controls.Add(Me.btn_Yes2)
        Me.PYesNoCancel.Location = New System.Drawing.Point(501, 193)
        Me.PYesNoCancel.Name = "PYesNoCancel"
        Me.PYesNoCancel.Size = New System.Drawing.Size(348, 34)
        Me.PYesNoCancel.TabIndex = 19
        Me.PYesNoCancel.Visible = False
        '
        'btn_Cancel3
        '
        Me.btn_Cancel3.BackgroundImage = My.Resources.Resources.버튼_팝업_취소
        Me.btn_Cancel3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_Cancel3.Location = New System.Drawing.Point(237, 0)
        Me.btn_Cancel3.Name = "btn_Cancel3"
        Me.btn_Cancel3.Size = New System.Drawing.Size(111, 34)
        Me.btn_Cancel3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btn_Cancel3.TabIndex = 5
        Me.btn_Cancel3.TabStop = False
        '
        'btn_No2
        '
        Me.btn_No2.BackgroundImage = My.Resources.Resources.팝업버튼_아니오
        Me.btn_No2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_No2.Location = New System.Drawing.Point(120, 0)
        Me.btn_No2.Name = "btn_No2"
        Me.btn_No2.Size = New System.Drawing.Size(111, 34)
        Me.btn_No2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btn_No2.TabIndex = 5
        Me.btn_No2.TabStop = False
        '
        'btn_Yes2
        '
        Me.btn_Yes2.BackgroundImage = My.Resources.Resources.팝업버튼_예
        Me.btn_Yes2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_Yes2.Location = New System.Drawing.Point(0, 0)
        Me.btn_Yes2.Name = "btn_Yes2"
        Me.btn_Yes2.Size = New System.Drawing.Size(111, 34)
        Me.btn_Yes2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btn_Yes2.TabIndex = 5
        Me.btn_Yes2.TabStop = False
        '
        'labTitleName
        '
        Me.labTitleName.AutoSize = True
        Me.labTitleName.Font = New System.Drawing.Font("돋움", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.labTitleName.ForeColor = System.Drawing.SystemColors.ButtonShadow
        Me.labTitleName.Location = New System.Drawing.Point(618, 238)
        Me.labTitleName.Name = "labTitleName"
        Me.labTitleName.Size = New System.Drawing.Size(33, 13)
        Me.labTitleName.TabIndex = 0
        Me.labTitleName.Text = "주식"
        '
        'btnOpen
        '
        Me.btnOpen.BackColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(186, Byte), Integer))
        Me.btnOpen.ButtonSizeSelectProperty = Czz_Ctl_Button.ButtonSizeSelect.SIZE111x34
        Me.btnOpen.ButtoType = Czz_Ctl_Button.ButtonTypeList.OPEN
        Me.btnOpen.ButtoTypeColor = Czz_Ctl_Button.ButtonTypeColor.Black
        Me.btnOpen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnOpen.FlatAppearance.BorderSize = 0
        Me.btnOpen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnOpen.Font = New System.Drawing.Font("돋움", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.btnOpen.Location = New System.Drawing.Point(0, 0)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(111, 34)
        Me.btnOpen.TabIndex = 0
        Me.btnOpen.Text = "열기"
        Me.btnOpen.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(22, Byte), Integer), CType(CType(134, Byte), Integer), CType(CType(186, Byte), Integer))
        Me.btnSave.ButtonSizeSelectProperty = Czz_Ctl_Button.ButtonSizeSelect.SIZE111x34
        Me.btnSave.ButtoType = Czz_Ctl_Button.ButtonTypeList.SAVE
        Me.btnSave.ButtoTypeColor = Czz_Ctl_Button.ButtonTypeColor.Black
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSave.FlatAppearance.BorderSize = 0
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("돋움", 11.25!)
        Me.btnSave.Location = New System.Drawing.Point(120, 0)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(111, 34)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "저장"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btn_Cancel4
        '
        Me.btn_Cancel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(131, Byte), Integer), CType(CType(131, Byte), Integer), CType(CType(131, Byte), Integer))
        Me.btn_Cancel4.ButtonSizeSelectProperty = Czz_Ctl_Button.ButtonSizeSelect.SIZE111x34
        Me.btn_Cancel4.ButtoType = Czz_Ctl_Button.ButtonTypeList.CANCEL
        Me.btn_Cancel4.ButtoTypeColor = Czz_Ctl_Button.ButtonTypeColor.Gray
        Me.btn_Cancel4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_Cancel4.FlatAppearance.BorderSize = 0
        Me.btn_Cancel4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btn_Cancel4.Font = New System.Drawing.Font("돋움", 11.25!)
        Me.btn_Cancel4.Location = New System.Drawing.Point(237, 0)
        Me.btn_Cancel4.Name = "btn_Cancel4"
        Me.btn_Cancel4.Size = New System.Drawing.Size(111, 34)
        Me.btn_Cancel4.TabIndex = 0
        Me.btn_Cancel4.Text = "Czz_Ctl_Button1"
        Me.btn_Cancel4.UseVisualStyleBackColor = False
        '
        'POpenSave
        '
        Me.POpenSave.BackColor = System.Drawing.Color.Transparent
        Me.POpenSave.Controls.Add(Me.btn_Cancel4)
        Me.POpenSave.Controls.Add(Me.btnSave)
        Me.POpenSave.Controls.Add(Me.btnOpen)
        Me.POpenSave.Location = New System.Drawing.Point(500, 278)
        Me.POpenSave.Name = "POpenSave"
        Me.POpenSave.Size = New System.Drawing.Size(348, 34)
        Me.POpenSave.TabIndex = 19
        Me.POpenSave.Visible = False
        '
        'POk
        '
        Me.POk.BackColor = System.Drawing.Color.Transparent
        Me.POk.Controls.Add(Me.btn_OK1)
        Me.POk.Location = New System.Drawing.Point(500, 233)
        Me.POk.Name = "POk"
        Me.POk.Size = New System.Drawing.Size(111, 34)
        Me.POk.TabIndex = 17
        Me.POk.Visible = False
        '
        'btn_OK1
        '
        Me.btn_OK1.BackgroundImage = My.Resources.Resources.버튼_팝업_확인
        Me.btn_OK1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_OK1.Location = New System.Drawing.Point(0, 0)
        Me.btn_OK1.Name = "btn_OK1"
        Me.btn_OK1.Size = New System.Drawing.Size(111, 34)
        Me.btn_OK1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btn_OK1.TabIndex = 5
        Me.btn_OK1.TabStop = False
        '
        'POkHold
        '
        Me.POkHold.BackColor = System.Drawing.Color.Transparent
        Me.POkHold.Controls.Add(Me.btn_Hold1)
        Me.POkHold.Controls.Add(Me.btn_Ok5)
        Me.POkHold.Location = New System.Drawing.Point(501, 318)
        Me.POkHold.Name = "POkHold"
        Me.POkHold.Size = New System.Drawing.Size(231, 34)
        Me.POkHold.TabIndex = 20
        Me.POkHold.Visible = False
        '
        'btn_Hold1
        '
        Me.btn_Hold1.BackgroundImage = My.Resources.Resources.버튼_팝업_보류
        Me.btn_Hold1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_Hold1.Location = New System.Drawing.Point(120, 0)
        Me.btn_Hold1.Name = "btn_Hold1"
        Me.btn_Hold1.Size = New System.Drawing.Size(111, 34)
        Me.btn_Hold1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btn_Hold1.TabIndex = 7
        Me.btn_Hold1.TabStop = False
        '
        'btn_Ok5
        '
        Me.btn_Ok5.BackgroundImage = My.Resources.Resources.버튼_팝업_확인
        Me.btn_Ok5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_Ok5.Location = New System.Drawing.Point(0, 0)
        Me.btn_Ok5.Name = "btn_Ok5"
        Me.btn_Ok5.Size = New System.Drawing.Size(111, 34)
        Me.btn_Ok5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btn_Ok5.TabIndex = 6
        Me.btn_Ok5.TabStop = False
        '
        'frmNewMsg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ClientSize = New System.Drawing.Size(1064, 364)
        Me.Controls.Add(Me.POkHold)
        Me.Controls.Add(Me.POk)
        Me.Controls.Add(Me.POpenSave)
        Me.Controls.Add(Me.POkCancel)
        Me.Controls.Add(Me.labTitleName)
        Me.Controls.Add(Me.PYesNoCancel)
        Me.Controls.Add(Me.POkCancelRetry)
        Me.Controls.Add(Me.POkEx)
        Me.Controls.Add(Me.PYesNo)
        Me.Name = "frmNewMsg"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Controls.SetChildIndex(Me.PYesNo, 0)
        Me.Controls.SetChildIndex(Me.POkEx, 0)
        Me.Controls.SetChildIndex(Me.POkCancelRetry, 0)
        Me.Controls.SetChildIndex(Me.PYesNoCancel, 0)
        Me.Controls.SetChildIndex(Me.labTitleName, 0)
        Me.Controls.SetChildIndex(Me.POkCancel, 0)
        Me.Controls.SetChildIndex(Me.POpenSave, 0)
        Me.Controls.SetChildIndex(Me.POk, 0)
        Me.Controls.SetChildIndex(Me.POkHold, 0)
        Me.Controls.SetChildIndex(Me.pnlBase, 0)
        Me.pnlBase.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.pnlMid.ResumeLayout(False)
        Me.POkCancel.ResumeLayout(False)
        Me.POkCancel.PerformLayout()
        CType(Me.btn_Cancel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn_OK2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMessage.ResumeLayout(False)
        Me.pnlDetail.ResumeLayout(False)
        Me.PYesNo.ResumeLayout(False)
        Me.PYesNo.PerformLayout()
        CType(Me.btn_No1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn_Yes1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.POkEx.ResumeLayout(False)
        Me.POkEx.PerformLayout()
        CType(Me.btn_Expand1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn_OK4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn_Short1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.POkCancelRetry.ResumeLayout(False)
        Me.POkCancelRetry.PerformLayout()
        CType(Me.btn_Retry1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn_Cancel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn_OK3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PYesNoCancel.ResumeLayout(False)
        Me.PYesNoCancel.PerformLayout()
        CType(Me.btn_Cancel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn_No2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn_Yes2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.POpenSave.ResumeLayout(False)
        Me.POk.ResumeLayout(False)
        Me.POk.PerformLayout()
        CType(Me.btn_OK1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.POkHold.ResumeLayout(False)
        Me.POkHold.PerformLayout()
        CType(Me.btn_Hold1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn_Ok5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents POkCancel As System.Windows.Forms.Panel
    Friend WithEvents btn_Cancel1 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_OK2 As System.Windows.Forms.PictureBox
    Friend WithEvents tbMessage As System.Windows.Forms.RichTextBox
    Friend WithEvents pnlMessage As System.Windows.Forms.Panel
    Friend WithEvents pnlDetail As System.Windows.Forms.Panel
    Friend WithEvents tbDetail As System.Windows.Forms.RichTextBox
    Friend WithEvents btn_Yes1 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_No1 As System.Windows.Forms.PictureBox
    Friend WithEvents PYesNo As System.Windows.Forms.Panel
    Friend WithEvents btn_Short1 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_OK4 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_Expand1 As System.Windows.Forms.PictureBox
    Friend WithEvents POkEx As System.Windows.Forms.Panel
    Friend WithEvents btn_OK3 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_Cancel2 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_Retry1 As System.Windows.Forms.PictureBox
    Friend WithEvents POkCancelRetry As System.Windows.Forms.Panel
    Friend WithEvents btn_Yes2 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_No2 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_Cancel3 As System.Windows.Forms.PictureBox
    Friend WithEvents PYesNoCancel As System.Windows.Forms.Panel
    Friend WithEvents labTitleName As System.Windows.Forms.Label
    Friend WithEvents btnOpen As Czz_Ctl_Button
    Friend WithEvents btnSave As Czz_Ctl_Button
    Friend WithEvents btn_Cancel4 As Czz_Ctl_Button
    Friend WithEvents POpenSave As System.Windows.Forms.Panel
    Friend WithEvents btn_OK1 As System.Windows.Forms.PictureBox
    Friend WithEvents POk As System.Windows.Forms.Panel
    Friend WithEvents POkHold As System.Windows.Forms.Panel
    Friend WithEvents btn_Ok5 As System.Windows.Forms.PictureBox
    Friend WithEvents btn_Hold1 As System.Windows.Forms.PictureBox
End Class
