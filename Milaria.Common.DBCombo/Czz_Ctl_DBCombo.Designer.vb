Partial Class Czz_Ctl_DBCombo
    Inherits System.Windows.Forms.UserControl

    'UserControl은 해당 컨트롤의 구성 요소 목록을 정리하는 데 사용되는 
    'Dispose를 재정의합니다.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    '디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Czz_Parameters As Czz_Ctl_Parameters
    Public WithEvents ctlDBCbo As System.Windows.Forms.ComboBox


    '참고: 다음 프로시저는 디자이너에 필요합니다.
    '디자이너를 사용하여 수정할 수 있습니다.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ctlDBCbo = New System.Windows.Forms.ComboBox()
        Me.Czz_Parameters = New Milaria.Common.Czz_Ctl_Parameters(Me.components)
        CType(Me.Czz_Parameters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ctlDBCbo
        '
        Me.ctlDBCbo.DisplayMember = "Czz_Ctl_DBCombo"
        Me.ctlDBCbo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ctlDBCbo.Location = New System.Drawing.Point(0, 0)
        Me.ctlDBCbo.Name = "ctlDBCbo"
        Me.ctlDBCbo.Size = New System.Drawing.Size(120, 20)
        Me.ctlDBCbo.TabIndex = 0
        Me.ctlDBCbo.MaxDropDownItems = 15
        '
        'Czz_Parameters
        '
        Me.Czz_Parameters.CustomParameters = Nothing
        Me.Czz_Parameters.DeleteParameters = Nothing
        Me.Czz_Parameters.ExecuteParameters = Nothing
        Me.Czz_Parameters.InsertParameters = Nothing
        Me.Czz_Parameters.IsOpened = False
        Me.Czz_Parameters.SelectParameters = Nothing
        Me.Czz_Parameters.UpdateParameters = Nothing
        '
        'Czz_Ctl_DBCombo
        '
        Me.Controls.Add(Me.ctlDBCbo)
        Me.Name = "Czz_Ctl_DBCombo"
        Me.Size = New System.Drawing.Size(120, 19)
        CType(Me.Czz_Parameters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
