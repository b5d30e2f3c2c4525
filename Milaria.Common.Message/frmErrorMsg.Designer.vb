<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmErrorMsg
    Inherits Milaria.Common.Czz_PopupBase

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
    '코드 편집기를 사용해서는 안됩니다.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.PictureBox()
        Me.btnSend = New System.Windows.Forms.PictureBox()
        Me.txtFrom = New System.Windows.Forms.TextBox()
        Me.txtMsg = New System.Windows.Forms.TextBox()
        Me.txtSubject = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTo = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtAttach = New System.Windows.Forms.TextBox()
        Me.pnlBase.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.pnlMid.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSend, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlBase
        '
        Me.pnlBase.Size = New System.Drawing.Size(382, 351)
        '
        'pnlTop
        '
        Me.pnlTop.Size = New System.Drawing.Size(382, 40)
        '
        'labTitle
        '
        Me.labTitle.Location = New System.Drawing.Point(8, 12)
        Me.labTitle.Size = New System.Drawing.Size(82, 16)
        Me.labTitle.Text = "오류 전송"
        '
        'pnlMid
        '
        Me.pnlMid.Controls.Add(Me.txtAttach)
        Me.pnlMid.Controls.Add(Me.Label2)
        Me.pnlMid.Controls.Add(Me.txtSubject)
        Me.pnlMid.Controls.Add(Me.Label5)
        Me.pnlMid.Controls.Add(Me.txtMsg)
        Me.pnlMid.Controls.Add(Me.txtTo)
        Me.pnlMid.Controls.Add(Me.txtFrom)
        Me.pnlMid.Controls.Add(Me.Label4)
        Me.pnlMid.Controls.Add(Me.Label3)
        Me.pnlMid.Controls.Add(Me.Label1)
        Me.pnlMid.Size = New System.Drawing.Size(382, 261)
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Controls.Add(Me.btnSend)
        Me.pnlBottom.Location = New System.Drawing.Point(0, 301)
        Me.pnlBottom.Size = New System.Drawing.Size(382, 50)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 21)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "보내는 사람"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(10, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 21)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "받는 사람"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 135)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 21)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "내용"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.BackgroundImage = Global.Milaria.Common.My.Resources.Resources.버튼_팝업_취소
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnCancel.Location = New System.Drawing.Point(239, 9)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(111, 34)
        Me.btnCancel.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.TabStop = False
        '
        'btnSend
        '
        Me.btnSend.BackgroundImage = Global.Milaria.Common.My.Resources.Resources.팝업버튼_발송
        Me.btnSend.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSend.Location = New System.Drawing.Point(34, 9)
        Me.btnSend.Name = "btnSend"
        Me.btnSend.Size = New System.Drawing.Size(111, 34)
        Me.btnSend.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btnSend.TabIndex = 10
        Me.btnSend.TabStop = False
        '
        'txtFrom
        '
        Me.txtFrom.Location = New System.Drawing.Point(90, 15)
        Me.txtFrom.Name = "txtFrom"
        Me.txtFrom.Size = New System.Drawing.Size(271, 21)
        Me.txtFrom.TabIndex = 1
        '
        'txtMsg
        '
        Me.txtMsg.Location = New System.Drawing.Point(10, 165)
        Me.txtMsg.Multiline = True
        Me.txtMsg.Name = "txtMsg"
        Me.txtMsg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMsg.Size = New System.Drawing.Size(351, 75)
        Me.txtMsg.TabIndex = 3
        '
        'txtSubject
        '
        Me.txtSubject.Location = New System.Drawing.Point(90, 76)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(271, 21)
        Me.txtSubject.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 21)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "제목"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTo
        '
        Me.txtTo.Location = New System.Drawing.Point(90, 45)
        Me.txtTo.Name = "txtTo"
        Me.txtTo.ReadOnly = True
        Me.txtTo.Size = New System.Drawing.Size(271, 21)
        Me.txtTo.TabIndex = 0
        Me.txtTo.TabStop = False
        Me.txtTo.Text = "admin@support-desk.example"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 105)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 21)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "첨부파일"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAttach
        '
        Me.txtAttach.Location = New System.Drawing.Point(90, 105)
        Me.txtAttach.Name = "txtAttach"
        Me.txtAttach.ReadOnly = True
        Me.txtAttach.Size = New System.Drawing.Size(271, 21)
        Me.txtAttach.TabIndex = 11
        Me.txtAttach.TabStop = False
        '
        'frmErrorMsg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(392, 361)
        Me.Name = "frmErrorMsg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "오류 전송"
        Me.pnlBase.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.pnlMid.ResumeLayout(False)
        Me.pnlMid.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlBottom.PerformLayout()
        CType(Me.btnCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSend, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.PictureBox
    Friend WithEvents btnSend As System.Windows.Forms.PictureBox
    Friend WithEvents txtMsg As System.Windows.Forms.TextBox
    Friend WithEvents txtFrom As System.Windows.Forms.TextBox
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTo As System.Windows.Forms.TextBox
    Friend WithEvents txtAttach As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
