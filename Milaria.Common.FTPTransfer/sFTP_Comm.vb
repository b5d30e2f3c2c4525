''' <summary>
''' FTP 전송 작업의 공용 상태와 함수 (FTPSimpleTransfer 가 설정하고 SFTPTransfer, SFTPDelete 가 읽는다).
''' </summary>
Public Module sFTP_Comm

    Public RemoteDir As String      '서버의 작업 폴더
    Public LocalDir As String       '다운로드할 로컬 폴더
    Public ProcessType As String    '"STORE" 업로드, "RETRIEVE" 다운로드, "DELETE" 삭제

    ''' <summary>
    ''' 서버의 작업 폴더를 pDir 로 바꾼다. 폴더가 없으면 만든 뒤 다시 옮긴다. 옮기지 못하면 False.
    ''' </summary>
    Public Function fnChgDir(ByVal pFtp As Dart.PowerTCP.Ftp.Ftp, ByVal pDir As String) As Boolean
        Try
            pFtp.Invoke(EnumFtpCommand.CWD, pDir)
            Return True
        Catch ex As Dart.PowerTCP.Ftp.ProtocolException
        End Try
        Try
            pFtp.Invoke(EnumFtpCommand.MKD, pDir)
            pFtp.Invoke(EnumFtpCommand.CWD, pDir)
            Return True
        Catch ex As Dart.PowerTCP.Ftp.ProtocolException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 서버 목록의 수정일시를 "yyyy-MM-dd HH:mm:ss" 로 바꾼다.
    ''' </summary>
    Public Function FormatDate(ByVal pDate As Date) As String
        Return pDate.ToString("yyyy-MM-dd HH:mm:ss")
    End Function

End Module
