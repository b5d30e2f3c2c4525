<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SFTPTransfer
#Region "Windows 폼 디자이너에서 생성한 코드 "

    '폼이 컴포넌트 목록을 정리하도록 Dispose를 재정의합니다.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Timer1 As System.Timers.Timer

    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents Progress As System.Windows.Forms.ProgressBar
    Friend WithEvents lblTransferRate As System.Windows.Forms.Label
    Friend WithEvents lblTimeRemaining As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Public WithEvents imgSmallIcon As System.Windows.Forms.ImageList
    'Windows 폼 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고: 다음 프로시저는 Windows 폼 디자이너에 필요합니다.
    '수정하려면 이 프로시저를 사용하십시오.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(SFTPTransfer))
        Me.Timer1 = New System.Timers.Timer()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.Progress = New System.Windows.Forms.ProgressBar()
        Me.lblTransferRate = New System.Windows.Forms.Label()
        Me.lblTimeRemaining = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.imgSmallIcon = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.Timer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        Me.Timer1.SynchronizingObject = Me
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(10, 14)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(423, 17)
        Me.lblStatus.TabIndex = 4
        Me.lblStatus.Text = "lblStatus"
        '
        'Progress
        '
        Me.Progress.Location = New System.Drawing.Point(10, 38)
        Me.Progress.Name = "Progress"
        Me.Progress.Size = New System.Drawing.Size(423, 17)
        Me.Progress.TabIndex = 3
        '
        'lblTransferRate
        '
        Me.lblTransferRate.Location = New System.Drawing.Point(114, 70)
        Me.lblTransferRate.Name = "lblTransferRate"
        Me.lblTransferRate.Size = New System.Drawing.Size(164, 17)
        Me.lblTransferRate.TabIndex = 35
        Me.lblTransferRate.Text = "lblTransferRate"
        Me.lblTransferRate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTimeRemaining
        '
        Me.lblTimeRemaining.Location = New System.Drawing.Point(114, 94)
        Me.lblTimeRemaining.Name = "lblTimeRemaining"
        Me.lblTimeRemaining.Size = New System.Drawing.Size(164, 18)
        Me.lblTimeRemaining.TabIndex = 34
        Me.lblTimeRemaining.Text = "lblTimeRemaining"
        Me.lblTimeRemaining.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(10, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(106, 14)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "Transfer Rate:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 94)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(106, 14)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "Time Remaining:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Progress)
        Me.Panel2.Controls.Add(Me.lblTransferRate)
        Me.Panel2.Controls.Add(Me.lblTimeRemaining)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.lblStatus)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(450, 119)
        Me.Panel2.TabIndex = 38
        '
        'imgSmallIcon
        '
        Me.imgSmallIcon.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgSmallIcon.ImageStream = CType(resources.GetObject("imgSmallIcon.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgSmallIcon.TransparentColor = System.Drawing.Color.Transparent
        '
        'SFTPTransfer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(450, 119)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTransfer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "File Transfer Progress"
        CType(Me.Timer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
