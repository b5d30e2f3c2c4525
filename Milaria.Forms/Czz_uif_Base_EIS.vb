''' <summary>
''' EIS 화면의 기본 상속 클래스 (Czz_uif_DisplayGrid_EIS, Czz_uif_UpdateGrid_EIS)
''' </summary>
Public Class Czz_uif_Base_EIS
    Inherits Czz_uif_Base

End Class
