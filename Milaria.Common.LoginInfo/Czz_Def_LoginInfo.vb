''' <summary>
''' 접속 서버 목록 (ConSrInfo.jsx) 의 한 항목: 표시 이름, 서버 주소, 사이트 코드, 선택 여부.
''' </summary>
Public Class Czz_Def_LoginInfo
    Public Property DS_Name As String
    Public Property DS_Address As String
    Public Property CD_Site As String
    Public Property YN_Selected As Boolean
End Class

''' <summary>
''' 선택한 접속 서버 (SelAddr.jsx): 서버 주소와 사이트 코드.
''' </summary>
Public Class Czz_Def_SelectedLoginIP
    Public Property DS_Address As String
    Public Property CD_Site As String
End Class
