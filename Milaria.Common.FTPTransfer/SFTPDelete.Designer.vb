<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SFTPDelete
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
    'Windows 폼 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Timer1 = New System.Timers.Timer()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.Progress = New System.Windows.Forms.ProgressBar()
        CType(Me.Timer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 200
        Me.Timer1.SynchronizingObject = Me
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(10, 14)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(423, 17)
        Me.lblStatus.TabIndex = 0
        '
        'Progress
        '
        Me.Progress.Location = New System.Drawing.Point(10, 38)
        Me.Progress.Name = "Progress"
        Me.Progress.Size = New System.Drawing.Size(423, 17)
        Me.Progress.TabIndex = 1
        '
        'SFTPDelete
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(450, 70)
        Me.Controls.Add(Me.Progress)
        Me.Controls.Add(Me.lblStatus)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDelete"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "File Delete Progress"
        CType(Me.Timer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
