''' <summary>
''' Holds no logic; its setup is only the designer defaults and title.
''' </summary>
Public Class Czz_LodingForm

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()

        ' 이 호출은 디자이너에 필요합니다.
        InitializeComponent()

    End Sub
End Class
