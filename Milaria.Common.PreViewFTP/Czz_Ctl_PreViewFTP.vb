' A file-attachment control that lets the user pick, preview and clear one file, while holding all
' server work until FinalWork is called. Picking a file checks its size, records the local path,
' shows the name and sets the pending-change flag. Clearing empties the name and path and also
' sets the flag. Preview opens the local file while a change is pending; otherwise it downloads
' the server copy below the startup folder and opens it. FinalWork uploads the pending file,
' possibly renamed, removes the old server file and resets the pending state. The host supplies
' the stored file through strServerFilePath.
Imports Milaria.Library

Public Class Czz_Ctl_PreViewFTP
    ''' <summary>
    ''' Appended to every error message so the text shows which control failed.
    ''' </summary>
    Const ucME As String = "@Milaria.Common.Czz_Ctl_PreViewFTP ]"

    '******************************************************************
    '* 화면폼 이벤트처리 함수  
    '******************************************************************
    <System.ComponentModel.Browsable(True), System.ComponentModel.Description("업로드한 파일을 보기위한 클릭전 이벤트"), System.ComponentModel.Category("_Milaria")> _
    Public Event BeforeViewClick As EventHandler
    ''' <summary>
    ''' Raised after a file is picked and after a confirmed delete; DeleteFile does not raise it.
    ''' </summary>
    <System.ComponentModel.Category("_Milaria"), System.ComponentModel.Description("파일 경로가 변경됐을때 이벤트"), System.ComponentModel.Browsable(True)> _
    Public Event ChangedFile As EventHandler


    '******************************************************************
    '* 사용자 정의 속성  
    '******************************************************************
    Private _boolYnChangeFile As Boolean = False '파일변경여부
    ''' <summary>
    ''' Local path of a picked file that has not been uploaded yet. FinalWork reads an empty value
    ''' together with a set flag as a removal.
    ''' </summary>
    Private _strClientFilePath As String = "" '파일명(Full경로명)
    ''' <summary>
    ''' Set to the module path plus the file name when a file is picked, and cleared by FinalWork;
    ''' no other code in this class reads it.
    ''' </summary>
    Private _strServerFilePathNew As String = "" '파일명(Full경로명)
    Private _strServerFilePathOrg As String = ""
    ''' <summary>
    ''' Size limit in megabytes; the default of 1 allows up to 1,048,576 bytes.
    ''' </summary>
    Private _MxFileSize As Integer = 1 'Mega byte   (Default 1Mbyte)
    ''' <summary>
    ''' When not empty, FinalWork uploads a copy under this base name and keeps the picked file's
    ''' extension.
    ''' </summary>
    Private _strAsNewFileName As String = ""
    ''' <summary>
    ''' Pairs of description|pattern; FilterIndex 1 preselects the first pair (JPG).
    ''' </summary>
    Private _strFileFilter As String = "JPG파일|*.jpg|BMP파일|*.bmp|모든파일|*.*"
    ''' <summary>
    ''' Passed as the server folder to every FTP call, and prefixed to the name in
    ''' _strServerFilePathNew.
    ''' </summary>
    Private _strModuleFilePath As String = ""

    ''' <summary>
    ''' Load blanks the name box, so strServerFilePath must be set after the control has loaded or
    ''' its effect is lost.
    ''' </summary>
    Private Sub Czz_Ctl_PreViewFTP_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            _btnFileDelete.BackColor = MilariaColor.ButtonColor
            _btnFileOpen.BackColor = MilariaColor.ButtonColor
            _btnFilePreview.BackColor = MilariaColor.ButtonColor


            _txtNM_FileName.BackColor = MilariaColor.ControlReadonlyColor

            _txtNM_FileName.Text = ""
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[Czz_Ctl_PreViewFTP_Load" & ucME)
        End Try
    End Sub

    Private Sub btnCD_FILEVIEW1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _btnFilePreview.Click
        ' Raised before the empty-name check, so handlers run even when no file is registered.
        RaiseEvent BeforeViewClick(Me, e)
        ' Created outside Try so that Finally can dispose it, including after the Exit Sub below.
        Dim PreView As New FTPSimpleTransfer
        Try
            If Trim(_txtNM_FileName.Text) = "" Then
                Czz_Ctl_Message.DisplayMsg("등록된 자료가 없습니다.")
                Exit Sub
            End If

            ' A pending file is not on the server yet, so the local copy is opened through its
            ' file association.
            If _boolYnChangeFile Then
                Diagnostics.Process.Start(Trim(_strClientFilePath))
            Else
                PreView.sbFTPIPSet()
                ' Mirrors the server folder under the startup folder; for example, "\Docs\A\x.jpg"
                ' gives InStrRev 8, so the path is the startup folder plus "\Docs\A\".
                Dim strTempPath As String = Application.StartupPath & Strings.Left(_strServerFilePathOrg, InStrRev(_strServerFilePathOrg, "\"))
                Dim strTempFile As String = _txtNM_FileName.Text
                ' CreateDirectory does nothing if the folder already exists.
                System.IO.Directory.CreateDirectory(strTempPath) '받을 폴더가 없으면 만든다

                PreView.DownloadPath(strTempPath, Strings.Left(_strServerFilePathOrg, InStrRev(_strServerFilePathOrg, "\")) & "\" & strTempFile, _strModuleFilePath)
                Diagnostics.Process.Start(strTempPath & "\" & strTempFile)
            End If
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[btnCD_FILEVIEW1_Click" & ucME & ex.Message & ex.Source)
        Finally
            PreView.Dispose()
        End Try
    End Sub

    Private Sub btnCD_FILEDELETE1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _btnFileDelete.Click
        Try
            _FileDelete()
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[btnCD_FILEDELETE1_Click" & ucME)
        End Try
    End Sub

    Private Sub _btnCD_FILEOPEN1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _btnFileOpen.Click
        Dim MyOpenFileDialog1 As New OpenFileDialog
        MyOpenFileDialog1.Filter = _strFileFilter
        MyOpenFileDialog1.FilterIndex = 1
        MyOpenFileDialog1.RestoreDirectory = True  '현재 디렉토리로 복귀
        Try

            If MyOpenFileDialog1.ShowDialog() = DialogResult.OK Then
                '------------------------------------------
                '업로드 파일크기 확인
                '------------------------------------------
                Dim MyFileInfo As New System.IO.FileInfo(MyOpenFileDialog1.FileName)
                ' The limit is Integer arithmetic; with MxFileSize 2 it is 2,097,152 bytes, and a
                ' file of exactly that size passes because the test is strictly greater. A value
                ' of 2048 or more overflows, and the Catch below shows the error.
                If MyFileInfo.Length > (1024 * 1024 * _MxFileSize) Then
                    Czz_Ctl_Message.DisplayMsg("최대 " & _MxFileSize.ToString & " MB 까지만 업로드 가능합니다.")
                    ' A rejected file leaves the previous path, name and flag unchanged.
                    Exit Sub
                End If
                '------------------------------------------
                _strClientFilePath = MyOpenFileDialog1.FileName
                _txtNM_FileName.Text = IO.Path.GetFileName(_strClientFilePath)
                ' Joined without adding a separator, so the module path supplies any trailing
                ' backslash.
                _strServerFilePathNew = _strModuleFilePath + _txtNM_FileName.Text
                _boolYnChangeFile = True

                ' Handlers already see the new path and name in place.
                RaiseEvent ChangedFile(Me, e)

                _FileSave()

                ' Makes sure the flag is set after the ChangedFile handlers and _FileSave have
                ' run, even if a handler cleared it through boolChangeFile.
                If _boolYnChangeFile = False Then
                    _boolYnChangeFile = True
                End If
            End If
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[btnCD_FILEOPEN1_Click" & ucME & ex.Message & ex.Source)
        End Try
    End Sub

    ''' <summary>
    ''' Splits the client path into folder and name and joins them again. Its only visible effect is
    ''' a warning when the path has no name part, for example one ending in a backslash.
    ''' </summary>
    Private Sub _FileSave()
        Try
            Dim strPath As String = ""
            Dim strName As String = ""
            Dim strFileName As String = ""

            strName = IO.Path.GetFileName(_strClientFilePath)
            strPath = IO.Path.GetDirectoryName(_strClientFilePath)
            strFileName = strPath & "\" & strName

            If strName = "" Then
                Czz_Ctl_Message.DisplayMsg("파일명을 확인하십시오.", MsgBoxType_enum.ExclamationPoint)
            End If
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[FileSave" & ucME)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation first. On Yes it clears only local state; the server file stays until
    ''' FinalWork sees the flag with no client path and deletes it.
    ''' </summary>
    Private Sub _FileDelete()
        Try
            Dim strFileName As String = ""
            strFileName = _txtNM_FileName.Text
            If strFileName <> "" Then
                If Czz_Ctl_Message.DisplayMsg("'" & strFileName & "' 을 삭제하시겠습니까?", MsgBoxType_enum.YesNo, 10) = MsgBoxResult.Yes Then
                    _txtNM_FileName.Text = ""
                    _strClientFilePath = ""
                    _boolYnChangeFile = True

                    ' Handlers receive Nothing as the EventArgs, so they must not use e.
                    Dim MyEvent As System.EventArgs = Nothing
                    RaiseEvent ChangedFile(Me, MyEvent)
                End If
            Else
                Czz_Ctl_Message.DisplayMsg("파일명을 확인하십시오.", MsgBoxType_enum.ExclamationPoint, MessageType_enum.OnlyYes)
            End If

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[FileDelete" & ucME)
        End Try
    End Sub

    ''' <summary>
    ''' Call this when the screen saves. It uploads the new file, then deletes the old server file.
    ''' If either step throws, the reset below is skipped, so the pending change is kept for another
    ''' call, and the error goes to the caller. _strServerFilePathOrg is not updated, so the caller
    ''' must set strServerFilePath to the new location.
    ''' </summary>
    Public Sub FinalWork()
        ' Created outside Try so that Finally disposes it after a wrapped exception as well.
        Dim FTPTransfer As New FTPSimpleTransfer
        Dim strClientPath As String = ""
        Dim strClientName As String = ""
        Dim strClientFile As String = ""
        Dim strServerPath As String = ""
        Dim strServerName As String = ""
        Dim strServerFile As String = ""
        Dim boolUploaded As Boolean = False

        Try
            ' Called before any transfer, the same as in preview.
            FTPTransfer.sbFTPIPSet()
            If _boolYnChangeFile Then
                If _strServerFilePathOrg <> "" Then '파일변경 & 기존파일 수 있을경우
                    ' For "\Docs\A\x.jpg" this gives name "x.jpg" and path "\Docs\A\".
                    strServerName = Mid(_strServerFilePathOrg, InStrRev(_strServerFilePathOrg, "\") + 1)
                    strServerPath = Strings.Left(_strServerFilePathOrg, InStrRev(_strServerFilePathOrg, "\"))
                    strServerFile = strServerPath & "\" & strServerName
                End If
                If _strClientFilePath <> "" Then '파일변경 했을경우 신규파일 수 있을경우
                    strClientName = IO.Path.GetFileName(_strClientFilePath)
                    strClientPath = IO.Path.GetDirectoryName(_strClientFilePath)
                    strClientFile = strClientPath & "\" & strClientName
                    If _strAsNewFileName <> "" Then
                        _TempFileSave("S", strClientFile, _strAsNewFileName)
                        ' The upload reads the renamed copy from the TempFile folder, which
                        ' _TempFileSave with "S" is relied on to have written. For example, base
                        ' name "P01" and "photo.jpg" give "TempFile\P01.jpg". A name without a dot
                        ' gives InStrRev 0, so the whole name becomes the extension: "P01.photo".
                        strClientFile = Application.StartupPath & "\TempFile\" & _strAsNewFileName & "." & Mid(strClientName, InStrRev(strClientName, ".") + 1)
                        boolUploaded = FTPTransfer.Upload(strClientFile, _strModuleFilePath, False, False)

                        _txtNM_FileName.Text = _strAsNewFileName & "." & Mid(strClientName, InStrRev(strClientName, ".") + 1)
                    Else
                        boolUploaded = FTPTransfer.Upload(strClientFile, _strModuleFilePath, False, False)
                    End If
                End If
                ' The old server file is removed when no new file was chosen, or once the upload
                ' has succeeded, unless it used the same name and so already replaced it.
                If strServerFile <> "" AndAlso (_strClientFilePath = "" OrElse (boolUploaded AndAlso Not String.Equals(strServerName, Mid(strClientFile, InStrRev(strClientFile, "\") + 1), StringComparison.OrdinalIgnoreCase))) Then
                    ' The name test ignores case, so an old "x.jpg" and an uploaded "X.JPG" count
                    ' as the same file, and nothing is deleted.
                    FTPTransfer.Delete(strServerFile, _strModuleFilePath, False, False)
                End If
            End If
            ' Runs whether or not a change was pending, but only when no step threw.
            _strAsNewFileName = ""
            _strClientFilePath = ""
            _strServerFilePathNew = ""
            _boolYnChangeFile = False
        Catch ex As Exception
            ' Unlike the UI handlers, this shows nothing; it rethrows with the original exception
            ' as InnerException.
            Throw New Exception("[FinalWork" & ucME, ex)
        Finally
            FTPTransfer.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same effect as a confirmed delete, but without the prompt and without raising ChangedFile.
    ''' It returns at once when the name box is already empty.
    ''' </summary>
    Public Sub DeleteFile()

        Try

            If _txtNM_FileName.Text = "" Then
                Exit Sub
            Else
                _txtNM_FileName.Text = ""
                _strClientFilePath = ""
                _boolYnChangeFile = True
            End If
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[DeleteFile" & ucME)
        End Try
    End Sub

    '******************************************************************
    '* Properties  
    '******************************************************************
    Public Property btnFileOpen() As Button
        Get
            btnFileOpen = _btnFileOpen
        End Get
        Set(ByVal Value As Button)
            ' The field is the one the Handles clause binds, so the Click handler moves to the
            ' assigned button.
            _btnFileOpen = Value
        End Set
    End Property

    Public Property btnFilePreview() As Button
        Get
            btnFilePreview = _btnFilePreview
        End Get
        Set(ByVal Value As Button)
            _btnFilePreview = Value
        End Set
    End Property

    Public Property btnFileDelete() As Button
        Get
            btnFileDelete = _btnFileDelete
        End Get
        Set(ByVal Value As Button)
            _btnFileDelete = Value
        End Set
    End Property

    Public Property txtNM_FileName() As TextBox
        Get
            txtNM_FileName = _txtNM_FileName
        End Get
        Set(ByVal Value As TextBox)
            _txtNM_FileName = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this to False makes FinalWork skip both the upload and the delete, and only reset
    ''' the state.
    ''' </summary>
    Public Property boolChangeFile() As Boolean
        Get
            boolChangeFile = _boolYnChangeFile
        End Get
        Set(ByVal Value As Boolean)
            _boolYnChangeFile = Value
        End Set
    End Property

    Public Property strClientFilePath() As String
        Get
            strClientFilePath = _strClientFilePath
        End Get
        Set(ByVal Value As String)
            ' Skips the size check and does not update the name box.
            _strClientFilePath = Value
        End Set
    End Property
    Public Property strServerFilePath() As String
        Get
            strServerFilePath = _strServerFilePathOrg
        End Get
        Set(ByVal Value As String)
            _strServerFilePathOrg = Value
            ' Shows the part after the last backslash; a value with no backslash gives InStrRev 0,
            ' so the whole string is shown.
            _txtNM_FileName.Text = Mid(_strServerFilePathOrg, InStrRev(_strServerFilePathOrg, "\") + 1)
        End Set
    End Property

    ''' <summary>
    ''' Checked only when a file is picked in the dialog.
    ''' </summary>
    Public Property MxFileSize() As Integer
        Get
            MxFileSize = _MxFileSize
        End Get
        Set(ByVal Value As Integer)
            _MxFileSize = Value    'Mega byte
        End Set
    End Property
    ''' <summary>
    ''' FinalWork clears this after each run that does not throw, so it must be set again for each
    ''' save.
    ''' </summary>
    Public Property strAsNewFileName() As String
        Get
            strAsNewFileName = _strAsNewFileName
        End Get
        Set(ByVal Value As String)
            _strAsNewFileName = Value
        End Set
    End Property
    Public Property strFileFilter() As String
        Get
            strFileFilter = _strFileFilter
        End Get
        Set(ByVal Value As String)
            ' Read each time the dialog opens, so a change applies on the next click.
            _strFileFilter = Value
        End Set
    End Property
    Public Property strModuleFilePath() As String
        Get
            strModuleFilePath = _strModuleFilePath
        End Get
        Set(ByVal Value As String)
            _strModuleFilePath = Value
        End Set
    End Property


End Class
