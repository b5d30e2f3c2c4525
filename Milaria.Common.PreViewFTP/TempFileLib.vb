''' <summary>
''' 다른 이름으로 올릴 파일의 임시 복사 (Czz_Ctl_PreViewFTP, Czz_Ctl_PreViewFTP_Grid 의 FinalWork).
''' </summary>
Friend Module TempFileLib

    ''' <summary>
    ''' strMode "S": strFileName(전체경로) 을 StartupPath\TempFile\ 에 strNewName + 원래 확장자로 복사한다.
    ''' 예) "C:\a\photo.jpg", "EMP01" → StartupPath\TempFile\EMP01.jpg (있으면 덮어씀)
    ''' </summary>
    Friend Sub _TempFileSave(ByVal strMode As String, ByVal strFileName As String, ByVal strNewName As String)
        Dim strTempPath As String = Application.StartupPath & "\TempFile\"
        Dim strName As String = Mid(strFileName, InStrRev(strFileName, "\") + 1)

        If strMode = "S" Then
            System.IO.Directory.CreateDirectory(strTempPath)
            System.IO.File.Copy(strFileName, strTempPath & strNewName & "." & Mid(strName, InStrRev(strName, ".") + 1), True)
        End If
    End Sub

End Module
