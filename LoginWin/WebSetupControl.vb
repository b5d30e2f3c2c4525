Imports Milaria.Common

''' <summary>
''' 로그인 전 설치 파일 내려받기: http://&lt;strServerIP&gt;/Download/ 의 파일을 PATH_Common 에 받고 압축을 푼다.
''' </summary>
Public Class WebSetupControl
    Private Const ucME As String = "@Milaria.Forms.WebSetupControl]"

    Public PATH_Common As String
    Public strServerIP As String
    Public strCD_SITE As String
    Public isWrongAddress As Boolean = False

    ' 성공하면 "OK", 실패하면 오류 메시지
    Function DownloadAssemblyExecute(ByVal sDownFile As String) As String
        Dim sDownURL As String
        Dim wc As System.Net.WebClient

        Try
            sDownURL = "http://" + strServerIP + "/Download/"
            wc = New System.Net.WebClient()
            ' The target folder must exist before DownloadFile writes into it.
            If IO.Directory.Exists(PATH_Common) = False Then
                IO.Directory.CreateDirectory(PATH_Common)
            End If
            wc.DownloadFile(sDownURL + sDownFile, PATH_Common + "\" + sDownFile)
            ' Callers test the result against "OK"; any other string is the error message.
            Return "OK"
        Catch ex As Exception
            ' Errors are returned rather than thrown, so the caller never sees an exception from
            ' this method.
            Return ex.Message
        Finally
            If Not wc Is Nothing Then
                wc = Nothing
            End If
        End Try
    End Function

    Sub UnZip(ByVal sPath As String, ByVal sZipFile As String)
        ' All unzipping is handed to Czz_Ctl_RemotingConfig.sbUnZip.
        Czz_Ctl_RemotingConfig.sbUnZip(sPath, sZipFile)
    End Sub

End Class
