<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Login
    Inherits Milaria.Forms.Czz_uif_Dialog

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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Login))
        Me.chkPwd = New System.Windows.Forms.CheckBox
        Me.chkID = New System.Windows.Forms.CheckBox
        Me.txtPwd = New System.Windows.Forms.TextBox
        Me.txtUserId = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.pcbCancel = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.btnUserID = New System.Windows.Forms.Button
        Me.lblCapsLock = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblMsg = New System.Windows.Forms.Label
        Me.pcbLogin = New System.Windows.Forms.PictureBox
        Me.pbSettingOff = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblIP_Addr = New System.Windows.Forms.Label
        Me.tmrMSG = New System.Windows.Forms.Timer(Me.components)
        Me.Czz_Ctl_Parameters_Codefind = New Milaria.Common.Czz_Ctl_Parameters(Me.components)
        Me.Czz_UserParam = New Milaria.Common.Czz_Ctl_Parameters(Me.components)
        CType(Me.Czz_Parameters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDialog.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.pcbCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.pcbLogin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSettingOff, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Czz_Ctl_Parameters_Codefind, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Czz_UserParam, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlDialog
        '
        Me.pnlDialog.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(186, Byte), Integer))
        Me.pnlDialog.Controls.Add(Me.lblIP_Addr)
        Me.pnlDialog.Controls.Add(Me.Panel1)
        Me.pnlDialog.Dock = System.Windows.Forms.DockStyle.None
        Me.pnlDialog.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlDialog.Size = New System.Drawing.Size(356, 188)
        Me.pnlDialog.Controls.SetChildIndex(Me.Panel1, 0)
        Me.pnlDialog.Controls.SetChildIndex(Me.lblIP_Addr, 0)
        Me.pnlDialog.Controls.SetChildIndex(Me.stbStatus, 0)
        '
        'stbStatus
        '
        Me.stbStatus.Location = New System.Drawing.Point(0, 174)
        Me.stbStatus.Size = New System.Drawing.Size(356, 14)
        '
        'imageList
        '
        Me.imageList.ImageStream = CType(resources.GetObject("imageList.ImageStream"), System.Windows.Forms.ImageListStreamer)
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
        'chkPwd
        '
        Me.chkPwd.AutoSize = True
        Me.chkPwd.BackColor = System.Drawing.Color.Transparent
        Me.chkPwd.ForeColor = System.Drawing.Color.FromArgb(CType(CType(129, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.chkPwd.Location = New System.Drawing.Point(188, 87)
        Me.chkPwd.Name = "chkPwd"
        Me.chkPwd.Size = New System.Drawing.Size(96, 16)
        Me.chkPwd.TabIndex = 4
        Me.chkPwd.Text = "비밀번호저장"
        Me.chkPwd.UseVisualStyleBackColor = False
        '
        'chkID
        '
        Me.chkID.AutoSize = True
        Me.chkID.BackColor = System.Drawing.Color.Transparent
        Me.chkID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(129, Byte), Integer), CType(CType(160, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.chkID.Location = New System.Drawing.Point(98, 87)
        Me.chkID.Name = "chkID"
        Me.chkID.Size = New System.Drawing.Size(84, 16)
        Me.chkID.TabIndex = 3
        Me.chkID.Text = "아이디저장"
        Me.chkID.UseVisualStyleBackColor = False
        '
        'txtPwd
        '
        Me.txtPwd.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPwd.Font = New System.Drawing.Font("돋움", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtPwd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPwd.Location = New System.Drawing.Point(98, 54)
        Me.txtPwd.Name = "txtPwd"
        Me.txtPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPwd.Size = New System.Drawing.Size(143, 23)
        Me.txtPwd.TabIndex = 2
        '
        'txtUserId
        '
        Me.txtUserId.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserId.Font = New System.Drawing.Font("돋움", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.txtUserId.Location = New System.Drawing.Point(98, 24)
        Me.txtUserId.MaxLength = 15
        Me.txtUserId.Name = "txtUserId"
        Me.txtUserId.Size = New System.Drawing.Size(143, 23)
        Me.txtUserId.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.pcbCancel)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Location = New System.Drawing.Point(4, 4)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(347, 164)
        Me.Panel1.TabIndex = 25
        '
        'pcbCancel
        '
        Me.pcbCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcbCancel.Image = My.Resources.Resources.syrilixCancel_L
        Me.pcbCancel.Location = New System.Drawing.Point(325, 3)
        Me.pcbCancel.Name = "pcbCancel"
        Me.pcbCancel.Size = New System.Drawing.Size(19, 19)
        Me.pcbCancel.TabIndex = 20
        Me.pcbCancel.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.MAIN_LOGO
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(341, 46)
        Me.PictureBox1.TabIndex = 33
        Me.PictureBox1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.Panel2.Controls.Add(Me.lblCapsLock)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.lblMsg)
        Me.Panel2.Controls.Add(Me.txtUserId)
        Me.Panel2.Controls.Add(Me.txtPwd)
        Me.Panel2.Controls.Add(Me.pcbLogin)
        Me.Panel2.Controls.Add(Me.pbSettingOff)
        Me.Panel2.Controls.Add(Me.chkID)
        Me.Panel2.Controls.Add(Me.chkPwd)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.btnUserID)
        Me.Panel2.Location = New System.Drawing.Point(3, 48)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(341, 113)
        Me.Panel2.TabIndex = 32
        '
        'btnUserID
        '
        Me.btnUserID.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUserID.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUserID.Image = My.Resources.Resources.codefindbtn
        Me.btnUserID.Location = New System.Drawing.Point(219, 24)
        Me.btnUserID.Name = "btnUserID"
        Me.btnUserID.Size = New System.Drawing.Size(23, 23)
        Me.btnUserID.TabIndex = 34
        Me.btnUserID.UseVisualStyleBackColor = True
        Me.btnUserID.Visible = False
        '
        'lblCapsLock
        '
        Me.lblCapsLock.AutoSize = True
        Me.lblCapsLock.Font = New System.Drawing.Font("돋움", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblCapsLock.ForeColor = System.Drawing.Color.Red
        Me.lblCapsLock.Location = New System.Drawing.Point(2, 86)
        Me.lblCapsLock.Name = "lblCapsLock"
        Me.lblCapsLock.Size = New System.Drawing.Size(96, 16)
        Me.lblCapsLock.TabIndex = 33
        Me.lblCapsLock.Text = "Caps Lock"
        Me.lblCapsLock.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(4, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(109, 12)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "자료이관예행서버"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.BackColor = System.Drawing.Color.Transparent
        Me.lblMsg.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Tomato
        Me.lblMsg.Location = New System.Drawing.Point(118, 4)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(220, 12)
        Me.lblMsg.TabIndex = 28
        Me.lblMsg.Text = "아이디 또는 비밀번호를 확인하세요."
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pcbLogin
        '
        Me.pcbLogin.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcbLogin.Image = CType(resources.GetObject("pcbLogin.Image"), System.Drawing.Image)
        Me.pcbLogin.Location = New System.Drawing.Point(248, 24)
        Me.pcbLogin.Name = "pcbLogin"
        Me.pcbLogin.Size = New System.Drawing.Size(81, 53)
        Me.pcbLogin.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pcbLogin.TabIndex = 19
        Me.pcbLogin.TabStop = False
        '
        'pbSettingOff
        '
        Me.pbSettingOff.BackColor = System.Drawing.Color.Transparent
        Me.pbSettingOff.BackgroundImage = CType(resources.GetObject("pbSettingOff.BackgroundImage"), System.Drawing.Image)
        Me.pbSettingOff.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pbSettingOff.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbSettingOff.Location = New System.Drawing.Point(303, 80)
        Me.pbSettingOff.Name = "pbSettingOff"
        Me.pbSettingOff.Size = New System.Drawing.Size(32, 31)
        Me.pbSettingOff.TabIndex = 24
        Me.pbSettingOff.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("맑은 고딕", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(76, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(22, 17)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "ID"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("맑은 고딕", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(17, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 17)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "PASSWORD"
        '
        'lblIP_Addr
        '
        Me.lblIP_Addr.BackColor = System.Drawing.Color.Transparent
        Me.lblIP_Addr.Font = New System.Drawing.Font("돋움", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.lblIP_Addr.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lblIP_Addr.Location = New System.Drawing.Point(61, 208)
        Me.lblIP_Addr.Name = "lblIP_Addr"
        Me.lblIP_Addr.Size = New System.Drawing.Size(250, 19)
        Me.lblIP_Addr.TabIndex = 0
        Me.lblIP_Addr.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblIP_Addr.Visible = False
        '
        'tmrMSG
        '
        Me.tmrMSG.Interval = 500
        '
        'Czz_Ctl_Parameters_Codefind
        '
        Me.Czz_Ctl_Parameters_Codefind.CustomParameters = Nothing
        Me.Czz_Ctl_Parameters_Codefind.DeleteParameters = Nothing
        Me.Czz_Ctl_Parameters_Codefind.ExecuteParameters = Nothing
        Me.Czz_Ctl_Parameters_Codefind.InsertParameters = Nothing
        Me.Czz_Ctl_Parameters_Codefind.IsOpened = False
        Me.Czz_Ctl_Parameters_Codefind.SelectParameters = Nothing
        Me.Czz_Ctl_Parameters_Codefind.UpdateParameters = Nothing
        '
        'Czz_UserParam
        '
        Me.Czz_UserParam.CustomParameters = Nothing
        Me.Czz_UserParam.DeleteParameters = Nothing
        Me.Czz_UserParam.ExecuteParameters = Nothing
        Me.Czz_UserParam.InsertParameters = Nothing
        Me.Czz_UserParam.IsOpened = False
        Me.Czz_UserParam.SelectParameters = Nothing
        Me.Czz_UserParam.UpdateParameters = Nothing
        '
        'Login
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(355, 172)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Login"
        Me.Text = "SOLRAVIA-ERP"
        CType(Me.Czz_Parameters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDialog.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.pcbCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.pcbLogin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSettingOff, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Czz_Ctl_Parameters_Codefind, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Czz_UserParam, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pcbCancel As System.Windows.Forms.PictureBox
    Friend WithEvents chkPwd As System.Windows.Forms.CheckBox
    Friend WithEvents chkID As System.Windows.Forms.CheckBox
    Friend WithEvents txtPwd As System.Windows.Forms.TextBox
    Friend WithEvents txtUserId As System.Windows.Forms.TextBox
    Friend WithEvents pcbLogin As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblIP_Addr As System.Windows.Forms.Label
    Friend WithEvents pbSettingOff As System.Windows.Forms.PictureBox
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents tmrMSG As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblCapsLock As System.Windows.Forms.Label
    Friend WithEvents btnUserID As System.Windows.Forms.Button
    Friend WithEvents Czz_Ctl_Parameters_Codefind As Milaria.Common.Czz_Ctl_Parameters
    Friend WithEvents Czz_UserParam As Milaria.Common.Czz_Ctl_Parameters

End Class
