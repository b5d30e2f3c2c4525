''' <summary>
''' Runs a batch of FTP uploads or downloads over a connection supplied by the caller, and writes
''' each file's outcome back into the caller's SelFileInfo array. Loading the form arms Timer1. Its
''' Elapsed handler runs sbDoTransfer once and then closes the form. sbDoTransfer picks the
''' direction from sFTP_Comm.ProcessType ("STORE" or "RETRIEVE") and calls fnLConfirm or fnSConfirm
''' for each file, which resolve name clashes and set m_LocalFile and m_RemoteFile before Put or Get
''' runs. UpdateProgress reads m_Start to show the rate and time remaining.
''' </summary>
Public Class SFTPTransfer : Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The connection is passed in already set up; this form never opens or closes it.
    ''' </summary>
    Private m_Ftp As Dart.PowerTCP.Ftp.Ftp
    Private m_LocalFile As String
    Private m_RemoteFile As String
    ''' <summary>
    ''' Tick count taken when the current file starts, so the rate and time-remaining figures cover
    ''' only that file.
    ''' </summary>
    Private m_Start As Long
    Private m_TransferSucc As Boolean
    ''' <summary>
    ''' Array shared with the caller: Name, Size, UpDate, TransferSucc and ErrMsg are overwritten in
    ''' place, so the caller reads the results from the same elements after the dialog closes.
    ''' </summary>
    Private m_TMPFile_Info() As sFTPComm.SelFileInfo
    Private m_FTPProp As SFTPProperty
    ''' <summary>
    ''' False until the first download has chosen a local folder; later downloads in the same batch
    ''' then go into sFTP_Comm.LocalDir without another save dialog.
    ''' </summary>
    Private m_MultiDown As Boolean
    ' ADMIN화면일경우
    Public Sub New(ByVal Ftp As Dart.PowerTCP.Ftp.Ftp, ByVal TMPFile_Info() As sFTPComm.SelFileInfo)
        ' Only stores its arguments; no transfer starts until the form loads and the timer fires.
        MyBase.New()
        InitializeComponent()
        m_Ftp = Ftp
        m_TMPFile_Info = TMPFile_Info
    End Sub
    Private Sub Retrieve_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        m_MultiDown = False

        ' A 200 ms delay lets the form appear before the blocking transfer loop starts.
        Timer1.Interval = 200
        Timer1.Enabled = True


    End Sub

#Region " Private Members "


    ''' <summary>
    ''' Collapses each run of spaces to one space, for example "a   b" gives "a b"; an empty input
    ''' skips the loop and returns Nothing.
    ''' </summary>
    Private Function fnBlankChk(ByVal pNm As String) As String
        Dim sTmp As String = " "
        Dim iCnt, iStart, iCntLen As Integer
        Dim cTmp As String
        Dim sResult As String

        iStart = 1
        iCntLen = pNm.Length

        For iCnt = iStart To iCntLen
            cTmp = pNm.Substring(iCnt - 1, 1)
            If cTmp = sTmp Then
                ' sResult starts as Nothing, which compares equal to "", so a leading space is
                ' kept once.
                If sResult <> "" AndAlso sResult.Substring(sResult.Length - 1, 1) = sTmp Then
                    cTmp = ""
                End If
            End If
            sResult = sResult + cTmp
        Next

        Return sResult
    End Function


    Private Sub sbMakeFolder()

        Try
            lblStatus.Text = "Check and Creat Folder..."
            ' Sends MKD for the upload root; a reply containing "550" (FTP "action not taken") is
            ' ignored so that an existing folder does not stop the batch.
            m_Ftp.Invoke(Dart.PowerTCP.Ftp.FtpCommand.MKD, SFTPProperty.BeginPath)
        Catch exp As Exception
            Dim sErr As String = exp.Message
            If sErr.IndexOf("550") >= 0 Then : System.Windows.Forms.Application.DoEvents()
            Else
                MsgBox(sErr)
            End If
        End Try

    End Sub

    Private Sub sbDoTransfer()

        Dim bIsTrans As Boolean
        Dim sPrg As String
        Dim pData As Dart.PowerTCP.Ftp.FtpFile

        If sFTP_Comm.ProcessType = "STORE" Then
            Call sbMakeFolder()

            ' Every upload targets SFTPProperty.BeginPath; the remote listings taken later in
            ' fnLConfirm read the current server directory.
            sFTP_Comm.RemoteDir = SFTPProperty.BeginPath
            '서버의 폴더 체크 , 없을 경우 생성
            Dim bPath As Boolean
            bPath = sFTP_Comm.fnChgDir(m_Ftp, sFTP_Comm.RemoteDir)

            sPrg = "Uploading "
        ElseIf sFTP_Comm.ProcessType = "RETRIEVE" Then
            sPrg = "Downloading "
        End If

        For iGetInfoCnt As Integer = 0 To m_TMPFile_Info.Length - 1

            ' Disabled again for each file so the timer cannot fire while a blocking transfer is
            ' running.
            Timer1.Enabled = False
            lblStatus.Text = sPrg & m_TMPFile_Info(iGetInfoCnt).Path & "\" & m_TMPFile_Info(iGetInfoCnt).Name
            lblTransferRate.Text = ""
            lblTimeRemaining.Text = ""
            Progress.Value = 0

            If sFTP_Comm.ProcessType = "STORE" Then
                '업로드
                bIsTrans = fnLConfirm(iGetInfoCnt)
            ElseIf sFTP_Comm.ProcessType = "RETRIEVE" Then
                'var.Path로 리모트 폴더 교체
                sFTP_Comm.RemoteDir = m_TMPFile_Info(iGetInfoCnt).Path
                '다운로드
                bIsTrans = fnSConfirm(iGetInfoCnt)
            End If

            If bIsTrans = True Then
                ' Reset per file so UpdateProgress measures each transfer from its own start.
                m_Start = System.DateTime.Now.Ticks
                Try

                    If sFTP_Comm.ProcessType = "STORE" Then
                        pData = m_Ftp.Put(m_LocalFile, m_RemoteFile)
                    ElseIf sFTP_Comm.ProcessType = "RETRIEVE" Then
                        pData = m_Ftp.Get(m_RemoteFile, m_LocalFile)
                    End If

                    ' A status other than completed, canceled or aborted leaves TransferSucc as
                    ' fnLConfirm or fnSConfirm left it. DialogResult ends up reflecting the last
                    ' file that reached one of these states.
                    If pData.Status = Dart.PowerTCP.Ftp.FtpFileStatus.TransferCompleted Then
                        Me.DialogResult = Windows.Forms.DialogResult.OK
                        m_TMPFile_Info(iGetInfoCnt).TransferSucc = True
                    ElseIf pData.Status = Dart.PowerTCP.Ftp.FtpFileStatus.TransferCanceled Or pData.Status = Dart.PowerTCP.Ftp.FtpFileStatus.TransferAborted Then
                        Me.DialogResult = Windows.Forms.DialogResult.Cancel
                        m_TMPFile_Info(iGetInfoCnt).TransferSucc = False
                    End If

                Catch exc As Exception
                    ' The exception message is kept in ErrMsg and the loop moves on to the next
                    ' file.
                    m_TMPFile_Info(iGetInfoCnt).TransferSucc = False
                    m_TMPFile_Info(iGetInfoCnt).ErrMsg = exc.Message
                End Try
            Else
                ' A false confirm result means the user skipped or cancelled this file.
                m_TMPFile_Info(iGetInfoCnt).TransferSucc = False
            End If
        Next
        m_MultiDown = False

    End Sub

    ''' <summary>
    ''' Builds one caret-separated record string in Name from completed FtpFile results. Each
    ''' previously unseen folder under RemoteDir adds "1^folder^length^fullFolderPath^", and each
    ''' file adds "0^name^length^fullName^".
    ''' </summary>
    Private Sub sbGetFolderSendData(ByVal pFiles() As Dart.PowerTCP.Ftp.FtpFile, ByVal pIdx As Integer)
        '리모트경로 한번에 가져오기 추가
        Dim iWork As Integer
        Dim sData As Dart.PowerTCP.Ftp.FtpFile
        Dim colList As New Collection
        Dim sRemoteDir As String = sFTP_Comm.RemoteDir
        Dim sName As String
        Dim sFName As String
        Dim iSlashPos As Integer
        Dim iPathCnt As Integer
        Dim aSplit() As String
        Dim sPath As String
        Dim iRemSt As Integer

        m_TMPFile_Info(pIdx).Name = ""

        ' Start of the part after RemoteDir and its slash. For example, with RemoteDir "/a" and
        ' file "/a/x/y.txt", iRemSt is 4, the remainder "x/y.txt" splits into {"x","y.txt"}, and
        ' iPathCnt is 1.
        iRemSt = Len(sFTP_Comm.RemoteDir) + 2

        For Each sData In pFiles
            If sData.Status = Dart.PowerTCP.Ftp.FtpFileStatus.TransferCompleted Then
                sFName = sData.RemoteFileName
                iSlashPos = InStr(iRemSt, sFName, "/") - 1
                sPath = ""
                aSplit = Split(Mid(sFName, iRemSt, Len(sFName) - iRemSt + 1), "/")
                iPathCnt = UBound(aSplit)

                If iPathCnt = -1 Then
                    sName = Mid(sFName, Len(sRemoteDir) + 2, Len(sFName))
                    m_TMPFile_Info(pIdx).Name = m_TMPFile_Info(pIdx).Name & "0" & "^" & _
                                                sName & "^" & _
                                                sData.Length & "^" & _
                                                sFName & "^"

                Else
                    For iWork = 0 To iPathCnt - 1
                        ' Prefix of the full name up to the end of this path part; in the example
                        ' "x" is found at position 4, giving "/a/x".
                        sRemoteDir = Mid(sFName, 1, InStr(1, sFName, aSplit(iWork)) + Len(aSplit(iWork)) - 1)
                        ' colList ensures each folder record is written only once across all
                        ' files.
                        If fnIsExistPath(sRemoteDir, colList) Then
                            colList.Add(sRemoteDir)
                            m_TMPFile_Info(pIdx).Name = m_TMPFile_Info(pIdx).Name & "1" & "^" & _
                                                        aSplit(iWork) & "^" & _
                                                        sData.Length & "^" & _
                                                        sRemoteDir & "^"
                        End If
                    Next

                    sName = aSplit(iPathCnt)
                    m_TMPFile_Info(pIdx).Name = m_TMPFile_Info(pIdx).Name & "0" & "^" & _
                                                sName & "^" & _
                                                sData.Length & "^" & _
                                                sFName & "^"
                End If

            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns True when pPath is not yet in the collection, meaning it is new. Collection indexes
    ''' start at 1.
    ''' </summary>
    Private Function fnIsExistPath(ByVal pPath As String, _
                                   ByRef ExistPath As Collection) As Boolean
        '추가된 폴더인지 체크
        Dim bResult As Boolean = True
        Dim iWork As Integer

        For iWork = 1 To ExistPath.Count
            If ExistPath(iWork) = pPath Then
                bResult = False
                Exit For
            End If
        Next

        Return bResult
    End Function

    Private Function fnSConfirm(ByVal pIdx As Integer) As Boolean
        ' 다운로드
        Dim sPath As String
        Dim nLSize As Long
        Dim nRSize As Long
        Dim le As Dart.PowerTCP.Ftp.Listing

        ' With HardPath the file goes straight to LocalDir under its remote name with no prompt;
        ' otherwise fnIFExistChgFileDw may ask for a location or a new name.
        If SFTPProperty.HardPath Then
            sPath = sFTP_Comm.LocalDir & "\" & m_TMPFile_Info(pIdx).Name
        Else
            sPath = fnIFExistChgFileDw(m_TMPFile_Info(pIdx).Name)
        End If

        ' An empty path means the user cancelled or skipped, and sbDoTransfer records the file as
        ' not transferred.
        If sPath = "" Then
            Return False
        End If

        nLSize = GetLocalFileSize(sPath)

        nRSize = m_TMPFile_Info(pIdx).Size

        ' file 사이즈가 같을 경우 체크는 생략, 그냥 진행.
        m_Ftp.Restart = False

        ' The remote name is always the unchanged Name, even when the local file was renamed.
        m_RemoteFile = fnSetServerPath(sFTP_Comm.RemoteDir) & m_TMPFile_Info(pIdx).Name
        m_LocalFile = sPath

        ' This listing is taken before Get, so sbGetFileData fills Size and UpDate from the
        ' server's copy of the file.
        le = m_Ftp.List(sFTP_Comm.RemoteDir & "/*", True)
        Call sbGetFileData(le, pIdx)

        Return True
    End Function

    Private Function fnLConfirm(ByVal pIdx As Integer) As Boolean

        Dim File_Info As Dart.PowerTCP.Ftp.ListEntry
        Dim nCurColumnIndex As Integer
        Dim nSortDirection As Integer
        Dim nLSize As Long
        Dim sFile As String
        Dim lsi As ListViewItem
        Dim nRSize As Long = -1
        Dim le As Dart.PowerTCP.Ftp.Listing

        nLSize = GetLocalFileSize(SFTPProperty.BeginPath & "\" & m_TMPFile_Info(pIdx).Name)
        sFile = m_TMPFile_Info(pIdx).Name

        ' Lists the current server directory so a name clash can be found before uploading.
        le = m_Ftp.List("", True)

        Dim sTmpTarget As String

        ' A Hidden listing format means the entries cannot be read, so the clash check is skipped
        ' and the original name is kept.
        If Not le.Format = Dart.PowerTCP.Ftp.ListingFormat.Hidden Then
            sTmpTarget = sFile

            ' 동일화일 처리
            If SFTPProperty.OverwritePrompt Then
                sTmpTarget = fnIFExistChgFileUp(sFile, le, nRSize)
            End If

            If sTmpTarget = "|skip|" Then
                Return False
            Else
                ' Name now holds the server-side name (possibly changed by Save As) so the results
                ' report what the server received.
                m_TMPFile_Info(pIdx).Name = sTmpTarget
            End If

        End If
        m_Ftp.Restart = False

        m_RemoteFile = fnSetServerPath(sFTP_Comm.RemoteDir) & m_TMPFile_Info(pIdx).Name
        ' The local source keeps the original name in sFile, while the remote target may have been
        ' renamed.
        m_LocalFile = fnSetLocalPath(m_TMPFile_Info(pIdx).Path) & sFile


        ' Listed before Put, so Size and UpDate describe any existing server file with the target
        ' name, if there is one.
        le = m_Ftp.List("", True)
        Call sbGetFileData(le, pIdx)


        Return True

    End Function

    Private Sub sbGetFileData(ByRef le As Dart.PowerTCP.Ftp.Listing, ByVal pIdx As Integer)

        Dim fe As Dart.PowerTCP.Ftp.ListEntry
        Dim ci As Short
        Dim ic As Integer

        ' When disconnected, a message is shown and the entry is left unchanged.
        If m_Ftp.Connected = False Then
            Czz_Ctl_Message.DisplayMsg("FTP서버에 연결이 되지 않았습니다. 관리자에게 문의 하세요. ", MsgBoxType_enum.OkOnly, MessageType_enum.Stop_, "FTP Connect")
            Exit Sub
        End If
        If Not le.Format = Dart.PowerTCP.Ftp.ListingFormat.Hidden Then
            For Each fe In le
                If fe.Type = Dart.PowerTCP.Ftp.EntryType.File Then
                    With m_TMPFile_Info(pIdx)
                        ' The first file entry whose name matches exactly supplies the timestamp
                        ' and size; when nothing matches, both fields keep their earlier values.
                        If fe.Name = m_TMPFile_Info(pIdx).Name Then
                            .UpDate = sFTP_Comm.FormatDate(fe.TimeStamp)
                            .Size = fe.Size
                            Exit Sub
                        End If
                    End With
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Scans the listing for a file named pFn and asks the user what to do. After Save As the scan
    ''' restarts, so a new name that also exists prompts again. "|skip|" is returned when the user
    ''' skips.
    ''' </summary>
    Private Function fnIFExistChgFileUp(ByVal pFn As String, ByVal pLe As Dart.PowerTCP.Ftp.Listing, ByRef rsize As Long) As String

        ' 확장자 제외 파일명만 가져온후 이후에 카운트를 증가 시킴
        Dim sExt As String
        Dim sTmpFilNm As String
        Dim fe As Dart.PowerTCP.Ftp.ListEntry
        Dim sSuccess As String
        Dim bCurLoop As Boolean

        If InStrRev(pFn, ".") Then
            sTmpFilNm = Mid(pFn, 1, InStrRev(pFn, ".", , CompareMethod.Text) - 1)
            sExt = Mid(pFn, InStrRev(pFn, ".", , CompareMethod.Text) + 1, Len(pFn) - InStrRev(pFn, ".", , CompareMethod.Text) + 1)
        Else
            sTmpFilNm = pFn
            sExt = ""
        End If

        sSuccess = "0"
        bCurLoop = True

        Dim i As Integer = 0

        While bCurLoop = True


            ' 업로드할 화일명과 서버에 있는화일명 일치 하면 filecount 을 증가 후 재진입
            For Each fe In pLe
                If fe.Type = Dart.PowerTCP.Ftp.EntryType.File Then
                    sSuccess = "1"
                    '선택한 화일명과 서버의 화일명이 같을 경우.
                    If fe.Name = pFn Then
                        Dim sArry() As String

                        ' 동일화일 발견..
                        ReDim sArry(1)
                        ' fnConfirmNameUp returns "name|action"; for a skip it returns "|skip", so
                        ' index 1 still holds the action.
                        sArry = fnConfirmNameUp(pFn).Split("|")

                        Select Case sArry(1)

                            Case "overwrite"
                                pFn = sArry(0)
                                bCurLoop = False

                            ' For example, if "a.txt" exists and the user types "b.txt", pFn
                            ' becomes "b.txt" and the listing is rescanned.
                            Case "saveas"
                                pFn = sArry(0)
                                bCurLoop = True
                                Exit For

                            Case "skip"
                                bCurLoop = False
                                Return "|skip|"

                        End Select
                    Else
                        bCurLoop = False
                    End If
                End If
            Next
            ' When the listing holds no file entries, sSuccess stays "0" and the name is returned
            ' unchanged.
            If sSuccess = "0" Then : bCurLoop = False
            Else : sSuccess = "1"
            End If

        End While

        Return pFn

    End Function

    Private Function fnIFExistChgFileDw(ByVal pFn As String) As String

        Dim sTmpFilNm As String
        Dim sMsg As String
        Dim iResult As MsgBoxResult
        Dim sResult As String
        Dim EHKPro As System.Windows.Forms.SaveFileDialog

        sTmpFilNm = pFn
        ' After the first download, files go to LocalDir\name, and the user is only prompted when
        ' OverwritePrompt is set and that file already exists.
        If m_MultiDown = True Then
            pFn = sFTP_Comm.LocalDir & "\" & pFn

            If SFTPProperty.OverwritePrompt = False Then : Return pFn : End If

            If Dir(pFn, FileAttribute.Normal) <> "" Then
                sMsg = """" & sTmpFilNm & """" & "  A file by that name already exists. OvertWrite It? " & vbCrLf + vbCrLf
                sMsg = sMsg & "Choose " & Chr(34) & "Yes" & Chr(34) & " to OverWrite; " & Chr(34) & "No" & Chr(34) & " to Save As Another Name; " & "Chose " & Chr(34) & "Cancel" & Chr(34) & " to skip this file"

                iResult = MsgBox(sMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, "OvertWrite Download?")

                ' Yes keeps the path (overwrite); No asks for a new name, where a blank answer
                ' means skip; Cancel returns "", which means skip.
                If iResult = MsgBoxResult.No Then
                    sResult = InputBox("Insert another name of file", "Save As", sTmpFilNm)
                    If Trim(sResult) = "" Then
                        pFn = ""
                    Else
                        pFn = sFTP_Comm.LocalDir & "\" & Trim(sResult)
                    End If
                ElseIf iResult = MsgBoxResult.Cancel Then
                    pFn = ""
                End If
            End If
        Else
            ' For the first file of the batch, the save dialog fixes both the path and, through
            ' LocalDir, the folder for the rest of the batch.
            EHKPro = New System.Windows.Forms.SaveFileDialog
            EHKPro.OverwritePrompt = SFTPProperty.OverwritePrompt
            EHKPro.RestoreDirectory = True
            EHKPro.Filter = "모든파일 |*.*"
            EHKPro.Title = "Save File"
            EHKPro.FileName = pFn
            ' Set before the dialog opens, so even after a cancel the following files go straight
            ' to LocalDir.
            m_MultiDown = True
            pFn = ""
            If EHKPro.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If EHKPro.FileName <> "" Then
                    pFn = Trim(EHKPro.FileName)
                    sFTP_Comm.LocalDir = IO.Path.GetDirectoryName(EHKPro.FileName)
                End If
            Else
                pFn = ""
            End If
        End If

        Return pFn

    End Function

    ''' <summary>
    ''' Maps the Yes/No/Cancel choice to "name|overwrite", "newname|saveas" or "|skip"; a blank new
    ''' name counts as skip.
    ''' </summary>
    Private Function fnConfirmNameUp(ByVal pFn As String) As String
        '업로드
        Dim lmessage As String
        Dim lresult As MsgBoxResult
        Dim sResult As String

        lmessage = """" & pFn & """" & "  A file by that name already exists. OvertWrite It? " & vbCrLf + vbCrLf
        lmessage = lmessage & "Choose " & Chr(34) & "Yes" & Chr(34) & " to OverWrite; " & Chr(34) & "No" & Chr(34) & " to Save As Another Name; " & "Chose " & Chr(34) & "Cancel" & Chr(34) & " to skip this file"

        lresult = MsgBox(lmessage, MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, "OvertWrite Download?")

        If lresult = MsgBoxResult.No Then
            sResult = InputBox("Insert another name of file", "Save As", pFn)
            If Trim(sResult) = "" Then
                pFn = "|skip"
            Else
                pFn = Trim(sResult) & "|saveas"
            End If
        ElseIf lresult = MsgBoxResult.Cancel Then
            pFn = "|skip"
        ElseIf lresult = MsgBoxResult.Yes Then
            pFn = pFn & "|overwrite"
        End If

        Return pFn

    End Function

    Private Function fnSetLocalPath(ByVal pPath As String)

        ' Appends a backslash only when it is missing, for example "C:\data" gives "C:\data\". An
        ' empty pPath would make Substring throw.
        If pPath.Substring(pPath.Length - 1, 1) <> "\" Then
            pPath = pPath & "\"
        End If

        Return pPath

    End Function

    Private Function fnSetServerPath(ByVal pPath As String)

        ' Appends "/" only when it is missing; the same non-empty precondition applies.
        If pPath.Substring(pPath.Length - 1, 1) <> "/" Then
            pPath = pPath & "/"
        End If

        Return pPath

    End Function

    Private Function GetLocalFileSize(ByVal Filename As String) As Long
        Dim nSize As Long
        Try
            ' Returns -1 both for a missing file and for any error while reading its size.
            If Dir(Filename, FileAttribute.Normal) <> "" Then
                nSize = FileLen(Filename)
            Else
                nSize = -1
            End If
            Return nSize
        Catch ex As System.Exception
            Return -1
        End Try
    End Function
#End Region

    Public Sub UpdateProgress(ByVal Count As Long, ByVal Size As Long)


        Try
            ' Maximum is an Integer, so a Size above Integer.MaxValue, or a Count beyond the
            ' maximum, throws; the catch then shows the bar as full.
            Progress.Maximum = Size
            Progress.Value = Count
        Catch
            Progress.Value = Progress.Maximum
        End Try

        ' Both figures are measured from m_Start, which sbDoTransfer resets for each file.
        lblTransferRate.Text = sDartSampleUtils.GetTransferRate(m_Start, Count)
        lblTimeRemaining.Text = sDartSampleUtils.GetTimeRemaining(m_Start, Count, Size)

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only the current file's transfer is stopped; the loop in sbDoTransfer still goes on to
        ' the remaining files.
        m_Ftp.AbortTransfer()
    End Sub

    Private Sub Timer1_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer1.Elapsed

        ' Disabled first so the batch runs only once.
        Timer1.Enabled = False
        ' Ticks are 100 ns units. Each file resets this start time before its transfer begins.
        m_Start = System.DateTime.Now.Ticks
        sbDoTransfer()
        ' Closing returns control to the caller, which then reads the results from the shared
        ' array.
        Me.Close()

    End Sub

    ' 공용
    Private Sub sbInitListView(ByVal LVW As ListView)

        ' Sets up a details view with three columns, each a quarter of the control's width.
        With LVW
            .View = View.Details
            .LabelEdit = True
            .AllowColumnReorder = True
            .FullRowSelect = True
            .GridLines = True
            .Sorting = SortOrder.Ascending
            .SmallImageList = Me.imgSmallIcon
            .MultiSelect = True

            'Add Columns
            Call .Columns.Add("File Name", CInt(LVW.Width / 4), HorizontalAlignment.Left)
            Call .Columns.Add("Size", CInt(LVW.Width / 4), HorizontalAlignment.Left)
            Call .Columns.Add("Status", CInt(LVW.Width / 4), HorizontalAlignment.Left)

        End With

    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub


End Class
