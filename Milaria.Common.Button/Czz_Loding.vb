Public Class Czz_Loding

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Czz_Loding_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

    End Sub
    'SetBase메서드를 통해 부모 폼의 Location 값과 Size 값을 지정해준다.
    'SetBase메서드를 호출하지 않을경우 패널의 크기만큼 층돌 방생
    Public Sub SetBase(ByVal sender As Object)
        ' Late-bound: sender may be any object with Location and Size; others fail at run time.
        Me.Location = sender.Location
        Me.Size = sender.Size
    End Sub

End Class
