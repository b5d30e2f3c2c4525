'FTP 전송 대상 파일 정보
Public Class sFTPComm

    '전송할 파일 한 건 (FTPSimpleTransfer 가 채우고 SFTPTransfer/SFTPDelete 가 결과를 적는다)
    Public Structure SelFileInfo
        Public Path As String
        Public Name As String
        Public Size As Long
        Public TransferSucc As Boolean
        Public ErrMsg As String
        Public UpDate As String
    End Structure

    'FTP 설정
    Public Class SProp
    End Class

    Public DWFile_Info() As SelFileInfo   'Download 파일
    Public UPFile_Info() As SelFileInfo   'Upload 파일
    Public TMPFile_Info() As SelFileInfo  '전송 성공 파일

End Class

'AuthClient.UserInfo 에서 FTP 접속 정보의 위치
Public Enum USER
    FTP_IP = UserInfoEnum.NO_FTPIP
    FTP_PORT = UserInfoEnum.NO_FTPPORT
    FTP_ID = UserInfoEnum.NO_FTPID
    FTP_PWD = UserInfoEnum.NO_FTPPWD
End Enum
