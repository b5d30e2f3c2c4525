<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Czz_Ctl_PreViewFTP
    Inherits System.Windows.Forms.UserControl
    'UserControl은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Czz_Ctl_PreViewFTP))
        Me._btnFilePreview = New System.Windows.Forms.Button
        Me._btnFileDelete = New System.Windows.Forms.Button
        Me._btnFileOpen = New System.Windows.Forms.Button
        Me._txtNM_FileName = New System.Windows.Forms.TextBox
        Me.pnlBlank2 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.SuspendLayout()
        '
        '_btnFilePreview
        '
        Me._btnFilePreview.BackColor = System.Drawing.Color.White
        Me._btnFilePreview.BackgroundImage = CType(resources.GetObject("_btnFilePreview.BackgroundImage"), System.Drawing.Image)
        Me._btnFilePreview.Cursor = System.Windows.Forms.Cursors.Hand
        Me._btnFilePreview.Dock = System.Windows.Forms.DockStyle.Right
        Me._btnFilePreview.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me._btnFilePreview.Font = New System.Drawing.Font("굴림", 8.0!)
        Me._btnFilePreview.Location = New System.Drawing.Point(244, 0)
        Me._btnFilePreview.Name = "_btnFilePreview"
        Me._btnFilePreview.Size = New System.Drawing.Size(70, 21)
        Me._btnFilePreview.TabIndex = 275
        Me._btnFilePreview.UseVisualStyleBackColor = False
        '
        '_btnFileDelete
        '
        Me._btnFileDelete.BackColor = System.Drawing.Color.White
        Me._btnFileDelete.BackgroundImage = CType(resources.GetObject("_btnFileDelete.BackgroundImage"), System.Drawing.Image)
        Me._btnFileDelete.Cursor = System.Windows.Forms.Cursors.Hand
        Me._btnFileDelete.Dock = System.Windows.Forms.DockStyle.Right
        Me._btnFileDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me._btnFileDelete.Font = New System.Drawing.Font("굴림", 8.0!)
        Me._btnFileDelete.Location = New System.Drawing.Point(315, 0)
        Me._btnFileDelete.Name = "_btnFileDelete"
        Me._btnFileDelete.Size = New System.Drawing.Size(55, 21)
        Me._btnFileDelete.TabIndex = 274
        Me._btnFileDelete.UseVisualStyleBackColor = False
        '
        '_btnFileOpen
        '
        Me._btnFileOpen.BackColor = System.Drawing.Color.White
        Me._btnFileOpen.Cursor = System.Windows.Forms.Cursors.Hand
        Me._btnFileOpen.Dock = System.Windows.Forms.DockStyle.Right
        Me._btnFileOpen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me._btnFileOpen.Font = New System.Drawing.Font("굴림", 8.0!)
        Me._btnFileOpen.Location = New System.Drawing.Point(217, 0)
        Me._btnFileOpen.Name = "_btnFileOpen"
        Me._btnFileOpen.Size = New System.Drawing.Size(26, 21)
        Me._btnFileOpen.TabIndex = 273
        Me._btnFileOpen.Text = "..."
        Me._btnFileOpen.UseVisualStyleBackColor = False
        '
        '_txtNM_FileName
        '
        Me._txtNM_FileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._txtNM_FileName.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._txtNM_FileName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._txtNM_FileName.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me._txtNM_FileName.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me._txtNM_FileName.Location = New System.Drawing.Point(5, 0)
        Me._txtNM_FileName.MaxLength = 16
        Me._txtNM_FileName.Name = "_txtNM_FileName"
        Me._txtNM_FileName.ReadOnly = True
        Me._txtNM_FileName.Size = New System.Drawing.Size(210, 21)
        Me._txtNM_FileName.TabIndex = 272
        Me._txtNM_FileName.TabStop = False
        Me._txtNM_FileName.Text = "abc.txt"
        '
        'pnlBlank2
        '
        Me.pnlBlank2.BackColor = System.Drawing.Color.Transparent
        Me.pnlBlank2.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlBlank2.Location = New System.Drawing.Point(243, 0)
        Me.pnlBlank2.Name = "pnlBlank2"
        Me.pnlBlank2.Size = New System.Drawing.Size(1, 21)
        Me.pnlBlank2.TabIndex = 276
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(314, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1, 21)
        Me.Panel2.TabIndex = 11
        '
        'Czz_Ctl_PreViewFTP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me._btnFileOpen)
        Me.Controls.Add(Me.pnlBlank2)
        Me.Controls.Add(Me._btnFilePreview)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me._btnFileDelete)
        Me.Controls.Add(Me._txtNM_FileName)
        Me.Name = "Czz_Ctl_PreViewFTP"
        Me.Size = New System.Drawing.Size(370, 21)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents _btnFilePreview As System.Windows.Forms.Button
    Friend WithEvents _btnFileDelete As System.Windows.Forms.Button
    Friend WithEvents _btnFileOpen As System.Windows.Forms.Button
    Friend WithEvents _txtNM_FileName As System.Windows.Forms.TextBox
    Friend WithEvents pnlBlank2 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel

End Class
