' A Windows Forms user control that uploads, downloads and deletes batches of files over an FTP
' component. Each public operation logs in when not connected and turns the given names into
' path/name entries in FC. It then resets the shared SFTPProperty counters and settings and hands
' the FTP component and those entries to a modal SFTPTransfer or SFTPDelete dialog. After that it
' closes the connection and tallies the entries' TransferSucc flags in sbTransferResult.
' Connection settings are loaded from AuthClient's user info when the control loads, and the
' Progress handler forwards progress to the dialog through frmProg while it is open.
#Region "Imports"
Imports Dart.PowerTCP
#End Region


Public Class FTPSimpleTransfer
    Inherits System.Windows.Forms.UserControl

#Region "Classes"
    ''' <summary>
    ''' Holds the open dialog only for the length of ShowDialog; Ftp_Progress checks it for Nothing,
    ''' which is why each operation clears it straight after the dialog closes.
    ''' </summary>
    Private frmProg As Object
    ''' <summary>
    ''' Set by CheckRestart on each login and each directory change.
    ''' </summary>
    Private RestartSupported As Boolean
    Private ftpFiles As Ftp.FtpFile
#End Region

#Region "Structures"
    ''' <summary>
    ''' Holds the upload, download and temporary arrays of path, name and TransferSucc entries that
    ''' the dialogs receive and sbTransferResult counts.
    ''' </summary>
    Public FC As New sFTPComm 'FTP설정
    Public ResultFiles() As Ftp.FtpFile
    Public Prop As sFTPComm.SProp
    Public FtpProp As New SFTPProperty
#End Region

#Region "Constants"
    Const ucMe As String = "@FTPUPLOAD]"
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "Restart/Resume and FTP REST support"
    ''' <summary>
    ''' Loading the control fills the connection settings, so a control that is never loaded needs
    ''' sbFTPIPSet called before any transfer.
    ''' </summary>
    Private Sub FTPSimpleTransfer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call sbFTPIPSet()  'Private Subroutine
    End Sub

    ''' <summary>
    ''' Server, port, ID and password are copied only when the user info has entries, otherwise
    ''' earlier values stay; the values go to shared SFTPProperty members, so every instance sees
    ''' one connection, and any exception is swallowed, leaving them partly set.
    ''' </summary>
    Public Sub sbFTPIPSet() 'Public Subroutine

        Try
            'FTP 액세스에 필요한 서버의 IP, 포트, ID, Password 를 SFTPProperty 클래스의 프로퍼티에 설정한다.
            With Me.FtpProp
                If AuthClient.UserInfo.Count > 0 Then
                    SFTPProperty.Server = AuthClient.UserInfo.Item(USER.FTP_IP)    'FTP Server명 
                    SFTPProperty.ServerPort = AuthClient.UserInfo.Item(USER.FTP_PORT)  'FTP Server Port
                    SFTPProperty.ID = AuthClient.UserInfo.Item(USER.FTP_ID)    'FTP Server ID
                    SFTPProperty.Pwd = AuthClient.UserInfo.Item(USER.FTP_PWD)  'FTP Server Password
                End If

                SFTPProperty.TimeOut = "9000"
                SFTPProperty.Passive = False
            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The component is configured only while disconnected, so SFTPProperty changes made after
    ''' connecting apply only after the next Close, which every operation performs once its dialog
    ''' ends.
    ''' </summary>
    Public Sub sbLogin() 'Public Subroutine
        If Me.Ftp.Connected Then Exit Sub

        With Me.Ftp
            'FTP 서버 접속( 접속에 필요한 정보는 SFTPProperty 클래스의 프로퍼티에 있음)
            .Server = SFTPProperty.Server
            .ServerPort = SFTPProperty.ServerPort
            .Username = SFTPProperty.ID
            .Password = SFTPProperty.Pwd
            'Proxy 설정-->이건 어떤 서버/환경에서든 "사용"하는 속성이므로 기본적으로 Null 값으로 처리한다.
            .Proxy.Server = SFTPProperty.ProxyServer
            .Proxy.ServerPort = SFTPProperty.ProxyServerPort
            .Proxy.Username = SFTPProperty.ProxyID
            .Proxy.Password = SFTPProperty.ProxyPwd
            .Proxy.Type = SFTPProperty.ProxyType

            'Active/Passive 사용-->이거는 환경에서 사용하는 속성임(True, False로만 설정)
            .Passive = False
            'Timeout-->뭐..깊게 생각할것 없이 그냥 시간내에 응답확인을 못하니 파일전송을 실패시킴.
            .Timeout = 1000 'Default 1000=1초
        End With

        sFTP_Comm.RemoteDir = SFTPProperty.BeginPath

        'Restart기능을 지원하는지 체크, 지원하지 않는서버에 Restart곘다고 쑈거하면 에러남
        RestartSupported = Me.CheckRestart()
    End Sub

    ''' <summary>
    ''' Needs an open connection, then creates BeginPath (an existing folder is tolerated), changes
    ''' into it with CWD and probes REST again; a CWD failure only shows a message.
    ''' </summary>
    Private Sub sbChangeDir()
        Try
            If Me.Ftp.Connected = False Then
                MsgBox("서버에 연결이 되지 않았습니다, 관리자에게 문의 하세요.", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            Call Me.sbMakeFolder()  'Private Subroutine
            'FTP 서버에서 지정한 디렉토리로 이동(디렉토리 이동전에 없으면 만들어 준다.)
            Me.Ftp.Invoke(EnumFtpCommand.CWD, SFTPProperty.BeginPath)
            sFTP_Comm.RemoteDir = SFTPProperty.BeginPath

            'Restart기능을 지원하는지 체크, 지원하지 않는서버에 Restart곘다고 쑈거하면 에러남
            RestartSupported = Me.CheckRestart()

        Catch ex As Exception
            MsgBox("디렉토리로 이동중 에러가 발생했습니다, 관리자에게 문의 하세요.", MsgBoxStyle.Exclamation)
        End Try
    End Sub
    Private Sub sbMakeFolder()
        Try
            Me.Ftp.Invoke(EnumFtpCommand.MKD, SFTPProperty.BeginPath)
        Catch mee As Exception
            Dim retStr As String = mee.Message
            ' A failure whose message holds "550" anywhere is taken to mean
            ' the folder already exists and passes silently; any other failure shows a
            ' message, and neither case stops sbChangeDir from sending CWD next.
            If retStr.IndexOf("550") >= 0 Then  '해당 디렉토리가 존재
                Application.DoEvents()
            Else
                MsgBox("디렉토리 생성중 에러가 발생했습니다, 관리자에게 문의 하세요.", MsgBoxStyle.Exclamation)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Sends REST 100, then REST 0 so the restart offset is back at byte 0 for the next transfer; a
    ''' ProtocolException (server refused the command) gives False, while any other exception is
    ''' shown and still returns True.
    ''' </summary>
    Private Function CheckRestart() As Boolean
        Dim okay As Boolean = True
        Try
            Me.Ftp.Invoke(EnumFtpCommand.Rest, "100")
            Me.Ftp.Invoke(EnumFtpCommand.Rest, "0")
        Catch ex As Ftp.ProtocolException
            okay = False
        Catch ex1 As Exception
            Call Czz_Ctl_Message.DisplayMsg(ex1.Message, MsgBoxType_enum.OKOnly, MessageType_enum.Warning, "Server Connection")
        End Try
        Return okay

    End Function
#End Region

#Region "Public Subroutine"
    ''' <summary>
    ''' Closes the connection and resets the upload and download lists to one empty entry each;
    ''' TMPFile_Info can be Nothing here because sbTransferResult builds it again.
    ''' </summary>
    Public Sub SetClose()
        Me.Ftp.Close()

        With FC
            'sFTPComm 구조체의  DWFile_Info()배열변수를 다시 정의하여 FTP Download 환경변수를 초기화 한다.
            .DWFile_Info = Nothing
            .DWFile_Info = New sFTPComm.SelFileInfo(0) {}
            'sFTPComm 구조체의  UPFile_Info()배열변수를 다시 정의하여 FTP Upload 환경변수를 초기화 한다.
            .UPFile_Info = Nothing
            .UPFile_Info = New sFTPComm.SelFileInfo(0) {}
            'sFTPComm 구조체의  TMPFile_Info()배열변수를 다시 정의하여 FTP 전송작업시 임시로 사용되는 환경변수를 초기화 한다.
            .TMPFile_Info = Nothing
        End With
    End Sub
#End Region

#Region "Upload"
    ''' <summary>
    ''' Dir returns an empty string when nothing matches, and that is taken as missing; the warning
    ''' is shown here, so callers only see False.
    ''' </summary>
    Private Function fnIsExist(ByVal FN As String) As Boolean
        If Dir(FN, FileAttribute.Normal) = "" Then
            Call Czz_Ctl_Message.DisplayMsg("""" & FN & """ 파일이 존재하지 않습니다. 업로드 작업을 할수 없습니다", MsgBoxType_enum.OKOnly, MessageType_enum.Warning, "File Upload")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Copies each succeeded entry into TMPFile_Info and adds to the shared counters, which callers
    ''' set to zero first. TMPFile_Info starts with one empty slot, and each success grows it by one
    ''' and fills the slot that was last, so two successes fill slots 0 and 1 and leave slot 2
    ''' empty. An entry whose Name is Nothing, such as an unfilled slot, counts as neither success
    ''' nor failure, and a Param other than "U" or "D" adds nothing.
    ''' </summary>
    Private Sub sbTransferResult(ByVal Param As String)
        Dim arrCnt As Short = 0
        Dim tmpCnt As Short = 0
        FC.TMPFile_Info = New sFTPComm.SelFileInfo(0) {}

        If Param = "U" Then     'Upload
            For Each strArr As sFTPComm.SelFileInfo In FC.UPFile_Info
                If strArr.TransferSucc Then
                    tmpCnt = CShort(UBound(FC.TMPFile_Info))
                    ReDim Preserve FC.TMPFile_Info(tmpCnt + 1)
                    strArr.Path = SFTPProperty.BeginPath
                    FC.TMPFile_Info(tmpCnt) = strArr
                    SFTPProperty.SuccCount += 1
                Else
                    If Not strArr.Name Is Nothing Then SFTPProperty.FailCount += 1
                End If
            Next

        ElseIf Param = "D" Then
            For Each strArr As sFTPComm.SelFileInfo In FC.DWFile_Info
                If strArr.TransferSucc Then
                    tmpCnt = CShort(UBound(FC.TMPFile_Info))
                    ReDim Preserve FC.TMPFile_Info(tmpCnt + 1)
                    strArr.Path = SFTPProperty.BeginPath
                    FC.TMPFile_Info(tmpCnt) = strArr
                    SFTPProperty.SuccCount += 1
                Else
                    If Not strArr.Name Is Nothing Then SFTPProperty.FailCount += 1
                End If
            Next

        End If

        ' Total is kept as a Short, so it holds at most 32767.
        SFTPProperty.TotalCount = CShort(SFTPProperty.SuccCount + SFTPProperty.FailCount)

    End Sub


    ''' <summary>
    ''' Builds one entry per name. It stops at the first missing file with False, leaving later
    ''' entries empty, and an exception such as a malformed path shows a message and gives False; an
    ''' empty name array gives an empty list and True.
    ''' </summary>
    Private Function fnSetUPFiles(ByVal LN() As String) As Boolean
        Dim i As Short
        Dim FN, DN As String

        FC.UPFile_Info = Nothing
        FC.UPFile_Info = New sFTPComm.SelFileInfo(UBound(LN)) {}

        Try
            For i = 0 To UBound(LN)
                If fnIsExist(Trim(LN(i))) Then
                    ' For "C:\a\b.txt" (or "/tmp/a/b.txt"), DN is "C:\a" and FN is "b.txt".
                    DN = IO.Path.GetDirectoryName(LN(i))
                    FN = IO.Path.GetFileName(LN(i))
                    FC.UPFile_Info(i).Path = DN
                    FC.UPFile_Info(i).Name = FN
                    FC.UPFile_Info(i).TransferSucc = False
                Else
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            Call Czz_Ctl_Message.DisplayMsg(ex.Message, MsgBoxType_enum.OKOnly, MessageType_enum.Warning, "File Upload")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns False only when the list cannot be built, before the counters are reset or anything
    ''' is sent; otherwise it returns True whatever the outcome, with the counts left in
    ''' SFTPProperty.
    ''' </summary>
    Public Function Upload(ByVal LocalFileName() As String, ByVal RemoteDir As String, ByVal OverwritePrompt As Boolean, Optional ByVal MessagePrompt As Boolean = True) As Boolean
        If Not Me.Ftp.Connected Then sbLogin()

        '업로드 파일정보 설정
        If Not fnSetUPFiles(LocalFileName) Then Return False

        SFTPProperty.TotalCount = 0
        SFTPProperty.SuccCount = 0
        SFTPProperty.FailCount = 0

        SFTPProperty.OverwritePrompt = (OverwritePrompt)
        SFTPProperty.BeginPath = RemoteDir

        sFTP_Comm.ProcessType = "STORE"     'Upload
        Me.Ftp.FileType = SFTPProperty.FileType

        '업로드 작업 수행
        frmProg = New SFTPTransfer(Me.Ftp, Me.FC.UPFile_Info)

        ' ShowDialog blocks until the dialog closes, and Ftp_Progress feeds it during that time.
        frmProg.ShowDialog()
        frmProg = Nothing
        ' The connection is closed after every batch, so the next call logs in again through
        ' sbLogin.
        Me.Ftp.Close()

        ' Gives callers the uploaded entries with their TransferSucc flags through SFTPProperty.
        SFTPProperty.SetUpFileInfo = FC.UPFile_Info

        Call sbTransferResult("U")
        If MessagePrompt Then _
            Call Czz_Ctl_Message.DisplayMsg(SFTPProperty.SuccCount.ToString & " of " & SFTPProperty.TotalCount.ToString & " Files Uploaded", MsgBoxType_enum.OKOnly, MessageType_enum.Information, "File Upload")
        Return True
    End Function

    Public Function Upload(ByVal LocalFileName As String, ByVal RemoteDir As String, ByVal OverwritePrompt As Boolean, Optional ByVal MessagePrompt As Boolean = True) As Boolean
        Dim gFN(0) As String
        gFN(0) = LocalFileName

        ' True only when the file reached the server; the batch form answers True once the transfer ran.
        Return Me.Upload(gFN, RemoteDir, OverwritePrompt, MessagePrompt) AndAlso SFTPProperty.SuccCount > 0

    End Function
#End Region

#Region "Download"


    ''' <summary>
    ''' Splits each name at its last separator; InStrRev is 1-based, so for "/pub/data/a.txt" idx is
    ''' 10, DN is Substring(0, 9) = "/pub/data" and FN is Substring(10) = "a.txt". A name with no
    ''' separator gives idx 0, and Substring(0, -1) throws, which is caught, shown and returns
    ''' False.
    ''' </summary>
    Private Function fnSetDWFiles(ByVal SN() As String) As Boolean

        Dim i As Short
        Dim FN, DN As String
        Dim idx As Short

        FC.DWFile_Info = Nothing
        FC.DWFile_Info = New sFTPComm.SelFileInfo(UBound(SN)) {}

        Try

            For i = 0 To UBound(SN)

                ' When the name holds any backslash the last backslash splits it, otherwise the
                ' last slash does.
                If Not SN(i).IndexOf("\") >= 0 Then
                    idx = InStrRev(SN(i), "/")
                Else
                    idx = InStrRev(SN(i), "\")
                End If

                DN = SN(i).Substring(0, idx - 1)
                FN = SN(i).Substring(idx)
                FC.DWFile_Info(i).Path = DN
                FC.DWFile_Info(i).Name = FN
                FC.DWFile_Info(i).TransferSucc = False
            Next

            Return True
        Catch ex As Exception
            Call Czz_Ctl_Message.DisplayMsg(ex.Message, MsgBoxType_enum.OKOnly, MessageType_enum.Warning, "File Upload")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Follows the same order as the batch Upload, with RETRIEVE as the process type and
    ''' DWFile_Info as the list.
    ''' </summary>
    Public Function Download(ByVal ServerFileName() As String, ByVal RemoteDir As String, ByVal OverwritePrompt As Boolean, Optional ByVal MessagePrompt As Boolean = True) As Boolean
        If Not Me.Ftp.Connected Then sbLogin()

        'Download할 파일정보 설정
        If Not fnSetDWFiles(ServerFileName) Then Return False

        ' Set only for two or more names; nothing in this control clears it, so an earlier True
        ' stays for a later single download.
        If UBound(FC.DWFile_Info) > 0 Then SFTPProperty.MultiDown = True
        SFTPProperty.TotalCount = 0
        SFTPProperty.SuccCount = 0
        SFTPProperty.FailCount = 0

        SFTPProperty.OverwritePrompt = (OverwritePrompt)
        SFTPProperty.BeginPath = RemoteDir

        sFTP_Comm.ProcessType = "RETRIEVE"
        Me.Ftp.FileType = SFTPProperty.FileType

        'Download 작업 수행
        frmProg = New SFTPTransfer(Me.Ftp, Me.FC.DWFile_Info)
        frmProg.ShowDialog()
        frmProg = Nothing
        Me.Ftp.Close()

        Call sbTransferResult("D")
        If MessagePrompt Then _
            Call Czz_Ctl_Message.DisplayMsg(SFTPProperty.SuccCount.ToString & " of " & SFTPProperty.TotalCount.ToString & " Files Downloaded", MsgBoxType_enum.OKOnly, MessageType_enum.Information, "File Download")
        Return True
    End Function
    ''' <summary>
    ''' Returns the batch result, so unlike the single-file Upload it is True once the transfer ran,
    ''' even if the file failed.
    ''' </summary>
    Public Function Download(ByVal ServerFileName As String, ByVal RemoteDir As String, ByVal OverwritePrompt As Boolean, Optional ByVal MessagePrompt As Boolean = True) As Boolean
        Dim gFN(0) As String
        gFN(0) = ServerFileName

        Return Me.Download(gFN, RemoteDir, OverwritePrompt, MessagePrompt)
    End Function
#End Region

#Region "Delete"
    ''' <summary>
    ''' Reuses the download name parsing and DWFile_Info, puts DeletePrompt into the shared
    ''' OverwritePrompt setting, runs the SFTPDelete dialog and counts outcomes through the "D"
    ''' branch.
    ''' </summary>
    Public Function Delete(ByVal ServerFileName() As String, ByVal RemoteDir As String, Optional ByVal DeletePrompt As Boolean = False, Optional ByVal MessagePrompt As Boolean = True) As Boolean
        If Not Me.Ftp.Connected Then sbLogin()

        'Download할 파일정보 설정
        If Not fnSetDWFiles(ServerFileName) Then Return False

        SFTPProperty.TotalCount = 0
        SFTPProperty.SuccCount = 0
        SFTPProperty.FailCount = 0

        SFTPProperty.OverwritePrompt = (DeletePrompt)
        SFTPProperty.BeginPath = RemoteDir

        sFTP_Comm.ProcessType = "DELETE"
        Me.Ftp.FileType = SFTPProperty.FileType

        frmProg = New SFTPDelete(Me.Ftp, Me.FC.DWFile_Info)
        frmProg.ShowDialog()
        frmProg = Nothing
        Me.Ftp.Close()

        Call sbTransferResult("D")
        If MessagePrompt Then _
            Call Czz_Ctl_Message.DisplayMsg(SFTPProperty.SuccCount.ToString & " of " & SFTPProperty.TotalCount.ToString & " Files Deleted", MsgBoxType_enum.OKOnly, MessageType_enum.Information, "File Delete")
        Return True
    End Function

    Public Function Delete(ByVal ServerFileName As String, ByVal RemoteDir As String, Optional ByVal DeletePrompt As Boolean = False, Optional ByVal MessagePrompt As Boolean = True) As Boolean
        Dim gFN(0) As String
        gFN(0) = ServerFileName

        Return Me.Delete(gFN, RemoteDir, DeletePrompt, MessagePrompt)
    End Function
#End Region

#Region "Download Hard Path"
    ''' <summary>
    ''' Forces HardPath and sets LocalDir to LocalPath before the transfer; it shows no summary,
    ''' leaves OverwritePrompt as last set, and nothing in this control sets HardPath back to False.
    ''' </summary>
    Public Function DownloadPath(ByVal LocalPath As String, ByVal ServerFileName() As String, ByVal RemoteDir As String) As Boolean
        If Not Me.Ftp.Connected Then sbLogin()

        'Download할 파일정보 설정
        If Not fnSetDWFiles(ServerFileName) Then Return False

        SFTPProperty.TotalCount = 0
        SFTPProperty.SuccCount = 0
        SFTPProperty.FailCount = 0

        SFTPProperty.HardPath = True    '강제로 True로 설정
        SFTPProperty.BeginPath = RemoteDir

        sFTP_Comm.LocalDir = LocalPath
        sFTP_Comm.ProcessType = "RETRIEVE"
        Me.Ftp.FileType = SFTPProperty.FileType

        'Download 작업 수행
        frmProg = New SFTPTransfer(Me.Ftp, Me.FC.DWFile_Info)
        frmProg.ShowDialog()
        frmProg = Nothing
        Me.Ftp.Close()

        Call sbTransferResult("D")
        Return True
    End Function

    Public Function DownloadPath(ByVal LocalPath As String, ByVal ServerFileName As String, ByVal RemoteDir As String) As Boolean
        Dim gFN(0) As String
        gFN(0) = ServerFileName

        Return Me.DownloadPath(LocalPath, gFN, RemoteDir)
    End Function
#End Region

#Region "Progress Event"
    ''' <summary>
    ''' frmProg is an Object, so UpdateProgress is bound at run time. Status value 0 sends the byte
    ''' position and length of the current file, value 4 sends the current file number and the
    ''' total, and other values are only logged. Exceptions are swallowed so a failed update never
    ''' reaches the FTP component.
    ''' </summary>
    Private Sub Ftp_Progress(ByVal sender As Object, ByVal e As Dart.PowerTCP.Ftp.FtpProgressEventArgs) Handles Ftp.Progress
        Try
            If Not (frmProg Is Nothing) Then
                If e.Status = CType(0, Ftp.FtpFileStatus) Then
                    frmProg.UpdateProgress(e.Position, e.Length)
                ElseIf e.Status = CType(4, Ftp.FtpFileStatus) Then
                    frmProg.UpdateProgress(e.CurrentFile, e.TotalFiles)
                End If
            End If
            ' Debug.WriteLine runs only in builds with DEBUG defined.
            Debug.WriteLine("Status: " & e.Status.ToString & " Pos: " & e.Position.ToString & " Len: " & e.Length.ToString & " TotalFiles: " & e.TotalFiles.ToString & " Current File: " & e.CurrentFile.ToString)
        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
