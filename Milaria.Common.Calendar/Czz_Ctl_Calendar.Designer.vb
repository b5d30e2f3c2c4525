Option Strict On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Czz_Ctl_Calendar
    Inherits System.Windows.Forms.UserControl

    'UserControl은 구성 요소 목록을 정리하는 Dispose를 재정의합니다.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnOpenCalendar As System.Windows.Forms.Button

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    '참고:  다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Czz_Ctl_Calendar))
        Me.btnOpenCalendar = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnOpenCalendar
        '
        Me.btnOpenCalendar.BackColor = System.Drawing.SystemColors.Window
        Me.btnOpenCalendar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnOpenCalendar.Image = CType(resources.GetObject("btnOpenCalendar.Image"), System.Drawing.Image)
        Me.btnOpenCalendar.Location = New System.Drawing.Point(0, 0)
        Me.btnOpenCalendar.Name = "btnOpenCalendar"
        Me.btnOpenCalendar.Size = New System.Drawing.Size(22, 21)
        Me.btnOpenCalendar.TabIndex = 5
        Me.Controls.Add(Me.btnOpenCalendar)
        '
        'Czz_Ctl_Calendar
        '
        Me.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Name = "Czz_Ctl_Calendar"
        Me.Size = New System.Drawing.Size(24, 21)
        Me.ResumeLayout(False)

    End Sub

End Class
