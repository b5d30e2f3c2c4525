<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Czz_Ctl_PreViewFTP_Dlg
    Inherits System.Windows.Forms.Form

#Region " Windows Form 디자이너에서 생성한 코드 "

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    'Windows Form 디자이너를 사용하여 수정하십시오.  
    'Code Editor를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Czz_Ctl_PreViewFTP_Dlg))
        Me.btnOK = New System.Windows.Forms.Button
        Me._btnFileOpen = New System.Windows.Forms.Button
        Me._btnFilePreview = New System.Windows.Forms.Button
        Me._btnFileDelete = New System.Windows.Forms.Button
        Me._txtNM_FileName = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(340, 1)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(50, 22)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "확인"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        '_btnFileOpen
        '
        Me._btnFileOpen.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me._btnFileOpen.BackColor = System.Drawing.Color.White
        Me._btnFileOpen.Cursor = System.Windows.Forms.Cursors.Hand
        Me._btnFileOpen.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me._btnFileOpen.Font = New System.Drawing.Font("굴림", 8.0!)
        Me._btnFileOpen.Location = New System.Drawing.Point(188, 0)
        Me._btnFileOpen.Name = "_btnFileOpen"
        Me._btnFileOpen.Size = New System.Drawing.Size(26, 21)
        Me._btnFileOpen.TabIndex = 277
        Me._btnFileOpen.Text = "..."
        Me._btnFileOpen.UseVisualStyleBackColor = False
        '
        '_btnFilePreview
        '
        Me._btnFilePreview.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me._btnFilePreview.BackColor = System.Drawing.Color.Beige
        Me._btnFilePreview.BackgroundImage = CType(resources.GetObject("_btnFilePreview.BackgroundImage"), System.Drawing.Image)
        Me._btnFilePreview.Cursor = System.Windows.Forms.Cursors.Hand
        Me._btnFilePreview.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me._btnFilePreview.Font = New System.Drawing.Font("굴림", 8.0!)
        Me._btnFilePreview.Location = New System.Drawing.Point(214, 0)
        Me._btnFilePreview.Name = "_btnFilePreview"
        Me._btnFilePreview.Size = New System.Drawing.Size(70, 21)
        Me._btnFilePreview.TabIndex = 279
        Me._btnFilePreview.UseVisualStyleBackColor = False
        '
        '_btnFileDelete
        '
        Me._btnFileDelete.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me._btnFileDelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._btnFileDelete.BackgroundImage = CType(resources.GetObject("_btnFileDelete.BackgroundImage"), System.Drawing.Image)
        Me._btnFileDelete.Cursor = System.Windows.Forms.Cursors.Hand
        Me._btnFileDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me._btnFileDelete.Font = New System.Drawing.Font("굴림", 8.0!)
        Me._btnFileDelete.Location = New System.Drawing.Point(284, 0)
        Me._btnFileDelete.Name = "_btnFileDelete"
        Me._btnFileDelete.Size = New System.Drawing.Size(55, 21)
        Me._btnFileDelete.TabIndex = 278
        Me._btnFileDelete.UseVisualStyleBackColor = False
        '
        '_txtNM_FileName
        '
        Me._txtNM_FileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._txtNM_FileName.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._txtNM_FileName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._txtNM_FileName.Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
        Me._txtNM_FileName.ImeMode = System.Windows.Forms.ImeMode.Alpha
        Me._txtNM_FileName.Location = New System.Drawing.Point(0, 0)
        Me._txtNM_FileName.MaxLength = 16
        Me._txtNM_FileName.Name = "_txtNM_FileName"
        Me._txtNM_FileName.ReadOnly = True
        Me._txtNM_FileName.Size = New System.Drawing.Size(187, 21)
        Me._txtNM_FileName.TabIndex = 276
        Me._txtNM_FileName.TabStop = False
        Me._txtNM_FileName.Text = "abc.txt"
        '
        'Czz_Ctl_PreViewFTP_Dlg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(388, 21)
        Me.Controls.Add(Me._btnFileOpen)
        Me.Controls.Add(Me._btnFilePreview)
        Me.Controls.Add(Me._btnFileDelete)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me._txtNM_FileName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Czz_Ctl_PreViewFTP_Dlg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "파일선택"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button

#End Region

    Friend WithEvents _btnFileOpen As System.Windows.Forms.Button
    Friend WithEvents _btnFilePreview As System.Windows.Forms.Button
    Friend WithEvents _btnFileDelete As System.Windows.Forms.Button
    Friend WithEvents _txtNM_FileName As System.Windows.Forms.TextBox

End Class
