<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Czz_QuickMenu
    Inherits System.Windows.Forms.Form

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Public WithEvents pnlData As System.Windows.Forms.Panel

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Czz_QuickMenu))
        Me.pnlData = New System.Windows.Forms.Panel
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.pbFavorMenu_Off = New System.Windows.Forms.Panel
        Me.pbSystemMenu_Off = New System.Windows.Forms.Panel
        Me.chkSDI = New System.Windows.Forms.CheckBox
        Me.pnlContainer = New System.Windows.Forms.Panel
        Me.pnlFrame = New System.Windows.Forms.Panel
        Me.pnlGrid = New System.Windows.Forms.Panel
        Me.pnlTop.SuspendLayout()
        Me.pnlContainer.SuspendLayout()
        Me.pnlFrame.SuspendLayout()
        Me.pnlGrid.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlData
        '
        Me.pnlData.AutoScroll = True
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData.Location = New System.Drawing.Point(0, 0)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(300, 375)
        Me.pnlData.TabIndex = 0
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.pnlTop.Controls.Add(Me.pbFavorMenu_Off)
        Me.pnlTop.Controls.Add(Me.pbSystemMenu_Off)
        Me.pnlTop.Controls.Add(Me.chkSDI)
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(369, 42)
        Me.pnlTop.TabIndex = 1
        '
        'pbFavorMenu_Off
        '
        Me.pbFavorMenu_Off.BackgroundImage = CType(resources.GetObject("pbFavorMenu_Off.BackgroundImage"), System.Drawing.Image)
        Me.pbFavorMenu_Off.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbFavorMenu_Off.Location = New System.Drawing.Point(24, 12)
        Me.pbFavorMenu_Off.Margin = New System.Windows.Forms.Padding(0)
        Me.pbFavorMenu_Off.Name = "pbFavorMenu_Off"
        Me.pbFavorMenu_Off.Size = New System.Drawing.Size(186, 30)
        Me.pbFavorMenu_Off.TabIndex = 3
        '
        'pbSystemMenu_Off
        '
        Me.pbSystemMenu_Off.BackgroundImage = CType(resources.GetObject("pbSystemMenu_Off.BackgroundImage"), System.Drawing.Image)
        Me.pbSystemMenu_Off.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbSystemMenu_Off.Location = New System.Drawing.Point(24, 12)
        Me.pbSystemMenu_Off.Margin = New System.Windows.Forms.Padding(0)
        Me.pbSystemMenu_Off.Name = "pbSystemMenu_Off"
        Me.pbSystemMenu_Off.Size = New System.Drawing.Size(186, 30)
        Me.pbSystemMenu_Off.TabIndex = 2
        '
        'chkSDI
        '
        Me.chkSDI.AutoSize = True
        Me.chkSDI.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSDI.Font = New System.Drawing.Font("굴림", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me.chkSDI.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkSDI.Location = New System.Drawing.Point(222, 18)
        Me.chkSDI.Name = "chkSDI"
        Me.chkSDI.Size = New System.Drawing.Size(107, 16)
        Me.chkSDI.TabIndex = 0
        Me.chkSDI.Text = "새창으로 열기"
        Me.chkSDI.UseVisualStyleBackColor = True
        '
        'pnlContainer
        '
        Me.pnlContainer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlContainer.BackColor = System.Drawing.Color.FromArgb(CType(CType(233, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(233, Byte), Integer))
        Me.pnlContainer.Controls.Add(Me.pnlFrame)
        Me.pnlContainer.Location = New System.Drawing.Point(0, 40)
        Me.pnlContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(354, 424)
        Me.pnlContainer.TabIndex = 1
        '
        'pnlFrame
        '
        Me.pnlFrame.BackColor = System.Drawing.Color.Transparent
        Me.pnlFrame.BackgroundImage = My.Resources.Resources.quick_tab_bg
        Me.pnlFrame.Controls.Add(Me.pnlGrid)
        Me.pnlFrame.Location = New System.Drawing.Point(15, 0)
        Me.pnlFrame.Name = "pnlFrame"
        Me.pnlFrame.Size = New System.Drawing.Size(321, 398)
        Me.pnlFrame.TabIndex = 1
        '
        'pnlGrid
        '
        Me.pnlGrid.BackColor = System.Drawing.Color.Red
        Me.pnlGrid.Controls.Add(Me.pnlData)
        Me.pnlGrid.Location = New System.Drawing.Point(10, 18)
        Me.pnlGrid.Name = "pnlGrid"
        Me.pnlGrid.Size = New System.Drawing.Size(300, 375)
        Me.pnlGrid.TabIndex = 2
        '
        'Czz_QuickMenu
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(354, 454)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.pnlContainer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Czz_QuickMenu"
        Me.Text = "빠른 메뉴 찾기"
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.pnlContainer.ResumeLayout(False)
        Me.pnlFrame.ResumeLayout(False)
        Me.pnlGrid.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents pnlTop As System.Windows.Forms.Panel
    Public WithEvents chkSDI As System.Windows.Forms.CheckBox
    Public WithEvents trMenu As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents pbSystemMenu_Off As System.Windows.Forms.Panel
    Public WithEvents pbFavorMenu_Off As System.Windows.Forms.Panel
    Public WithEvents pnlContainer As System.Windows.Forms.Panel
    Public WithEvents pnlGrid As System.Windows.Forms.Panel
    Public WithEvents pnlFrame As System.Windows.Forms.Panel
    Public WithEvents trWorkMenu As C1.Win.C1FlexGrid.C1FlexGrid

End Class
