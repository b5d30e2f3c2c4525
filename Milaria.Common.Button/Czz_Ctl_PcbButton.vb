''' <summary>
''' 그림 버튼 (PictureBox 기반). 화면 기본 클래스가 권한에 따라 사용/비활성을 설정합니다.
''' </summary>
Public Class Czz_Ctl_PcbButton
    Inherits PictureBox

    Public Sub New()
        Me.Cursor = Cursors.Hand
        Me.SizeMode = PictureBoxSizeMode.AutoSize
    End Sub

End Class
