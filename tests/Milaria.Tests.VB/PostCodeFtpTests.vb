Imports System.IO
Imports System.Linq
Imports C1.Win.C1FlexGrid
Imports Milaria.Common
Imports Xunit

' Milaria.Common.PostCode post code controls, Milaria.Common.FTPTransfer FTP transfer and Milaria.Common.PreViewFTP attached-file control, on a shown form, against the stand-ins
' (stubs/start): the SQL Server stand-in for the old post codes, stubs/RoadAddress for the road-address search
' (App.config PostApiBaseUrl), stubs/Ftp for the transfers, whose address and login reach FTPSimpleTransfer through
' AuthClient.UserInfo as after a login. The modal windows the code opens are answered as a user would.
<Collection("Controls")>
Public Class PostCodeFtpTests
    Private Const Site As String = "TELTAVAN"
    Private Const FtpRoot As String = "/tmp/milaria-ftp" ' stubs/Ftp/run.sh ROOT

#Region "helpers"
    ' Runs work; a WinForms timer on this thread hands each modal window it opens, once, to answer (posted, so that
    ' the windows answer opens in turn are seen too). Message boxes (Milaria.Common.Message frmNewMsg, MsgBox) are closed with OK and
    ' their text kept; a window still open after 20 s is closed. Returns the message texts.
    Private Shared Function Driven(ByVal work As Action, Optional ByVal answer As Action(Of Form) = Nothing) As List(Of String)
        Dim messages As New List(Of String)
        Dim seen As New Dictionary(Of Form, Date)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If Not f.Modal OrElse Not f.Visible OrElse f.InvokeRequired Then Continue For
                                       If Not seen.ContainsKey(f) Then
                                           seen(f) = Date.Now
                                           If f.GetType().Name = "frmNewMsg" Then
                                               messages.Add(f.Controls.Find("tbMessage", True)(0).Text)
                                               f.DialogResult = DialogResult.OK
                                           ElseIf f.GetType().Name = "MessageBoxForm" Then
                                               messages.Add(f.Text)
                                               f.DialogResult = DialogResult.OK
                                           ElseIf answer IsNot Nothing Then
                                               f.BeginInvoke(answer, f)
                                           End If
                                       ElseIf (Date.Now - seen(f)).TotalSeconds > 20 Then
                                           f.Close()
                                       End If
                                   Next
                               End Sub
            t.Start()
            work()
        End Using
        Return messages
    End Function

    Private Shared Function Find(ByVal f As Control, ByVal name As String) As Control
        Return f.Controls.Find(name, True)(0)
    End Function

    Private Shared Sub Click(ByVal f As Form, ByVal name As String)
        CType(Find(f, name), Button).PerformClick()
    End Sub

    ' The FTP columns of AuthClient.UserInfo as SetUserInfo leaves them (a full row of UserInfoEnum's length).
    Private Shared Sub FtpLogin()
        Dim info As ArrayList = AuthClient.UserInfo
        SyncLock info
            While info.Count < [Enum].GetValues(GetType(UserInfoEnum)).Length
                info.Add("")
            End While
            info(UserInfoEnum.NO_FTPIP) = "127.0.0.1"
            info(UserInfoEnum.NO_FTPPORT) = "2121"
            info(UserInfoEnum.NO_FTPID) = "milaria"
            info(UserInfoEnum.NO_FTPPWD) = "milaria"
        End SyncLock
    End Sub

    Private Shared Function NewName(ByVal prefix As String) As String
        Return prefix & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    ' A new local folder holding name/content pairs, written in the "\" form the program splits paths on.
    Private Shared Function LocalFiles(ByVal ParamArray nameContent() As String) As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), NewName("pcf"))
        Directory.CreateDirectory(dir)
        ' Mono's file dialog opens on its last folder, which a save dialog may have left on a Desktop that isn't there
        Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.Desktop))
        For i As Integer = 0 To nameContent.Length - 1 Step 2
            File.WriteAllText(Path.Combine(dir, nameContent(i)), nameContent(i + 1))
        Next
        Return dir.Replace("/", "\")
    End Function

    Private Shared Function ServerFiles(ByVal folder As String) As String()
        Return Directory.GetFiles(Path.Combine(FtpRoot, folder)).Select(Function(p) Path.GetFileName(p) & "=" & File.ReadAllText(p)).OrderBy(Function(s) s).ToArray()
    End Function

    ' A file dialog answered as a user does: the path typed into its name box, then Open or Save.
    Private Shared Sub PickFile(ByVal f As Form, ByVal file As String, ByVal button As String)
        If Not f.Controls.OfType(Of Button)().Any(Function(b) b.Text = button) Then Return
        f.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle <> ComboBoxStyle.DropDownList).Text = file
        f.Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick()
    End Sub

    ' The "..." button: the file picked in the open dialog.
    Private Shared Function Attach(ByVal ctl As Czz_Ctl_PreViewFTP, ByVal file As String) As List(Of String)
        Return Driven(Sub() ctl.btnFileOpen.PerformClick(), Sub(f) PickFile(f, file, "Open"))
    End Function
#End Region

#Region "Milaria.Common.PostCode old post code (Czz_Ctl_PostCode, UIPostvb, Czz_Biz_PostCode_Select)"
    ' The control's text goes to the dialog, which searches on load; answer gets the dialog and its grid.
    Private Shared Function OpenOldPost(ByVal ctl As Czz_Ctl_PostCode, ByVal text As String, ByVal answer As Action(Of Form, C1FlexGrid)) As List(Of String)
        ctl.TextInPost = text
        Return Driven(AddressOf ctl.OpenPost, Sub(f) answer(f, CType(Find(f, "grid"), C1FlexGrid)))
    End Function

    Private Shared Sub WithPostCode(ByVal test As Action(Of Czz_Ctl_PostCode))
        Exec("REPLACE INTO CZZ_POST (ZIPCODE, ADDRESS, DS_RANGE) VALUES ('999-001', @p0, '1~99'), ('999-002', @p0, '100~199'), ('999-101', @p1, '')", "시험시 시험구 가나동", "시험시 시험구 다라동")
        AuthClient.SetDBINFO(Site)
        Using host As New Form, ctl As New Czz_Ctl_PostCode
            host.Controls.Add(ctl)
            host.Show()
            test(ctl)
        End Using
    End Sub

    <Fact>
    Public Sub OldPostCodeByDongNameAndByZipFillsZipAndAddress()
        WithPostCode(Sub(ctl)
                         Dim listed As New List(Of String)
                         ' 동이름: both ranges of 가나동 are listed, the second is picked
                         Dim msgs = OpenOldPost(ctl, "가나동", Sub(f, grid)
                                                                For r As Integer = 1 To grid.Rows.Count - 1
                                                                    listed.Add(grid(r, "ZIPCODE") & " " & grid(r, "Range"))
                                                                Next
                                                                grid.Row = 2
                                                                Click(f, "btnOK")
                                                            End Sub)
                         Assert.Empty(msgs)
                         Assert.Equal({"999-001 1~99", "999-002 100~199"}, listed)
                         Assert.Equal({"999-002", "시험시 시험구 가나동"}, {ctl.ZIPCODE, ctl.ADDRESS})
                         ' 우편번호: a leading digit searches by zip, the dash left out
                         OpenOldPost(ctl, "999101", Sub(f, grid) Click(f, "btnOK"))
                         Assert.Equal({"999-101", "시험시 시험구 다라동"}, {ctl.ZIPCODE, ctl.ADDRESS})
                     End Sub)
    End Sub

    <Fact>
    Public Sub OldPostCodeWithoutAMatchSaysWhyKeepsOkOffAndCancelClears()
        WithPostCode(Sub(ctl)
                         Dim okEnabled As New List(Of Boolean)
                         Dim cancel As Action(Of Form, C1FlexGrid) = Sub(f, grid)
                                                                         ' neither OK nor Enter in the grid takes the old zip code
                                                                         ControlTests.Raise(grid, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                                                                         okEnabled.Add(Find(f, "btnOK").Enabled OrElse f.DialogResult = DialogResult.OK)
                                                                         Click(f, "btnCancel")
                                                                     End Sub
                         OpenOldPost(ctl, "가나동", Sub(f, grid) Click(f, "btnOK"))
                         Assert.Contains("동이름이 잘못되었습니다.", OpenOldPost(ctl, "없는동", cancel))
                         Assert.Equal({"", ""}, {ctl.ZIPCODE, ctl.ADDRESS})
                         ' more than 7 characters is no zip code
                         Assert.Contains("우편번호를 다시한번확인하세요.", OpenOldPost(ctl, "99900123", cancel))
                         Assert.Equal({False, False}, okEnabled)
                     End Sub)
    End Sub
#End Region

#Region "Milaria.Common.PostCode road-address search (Czz_Ctl_NewPostCode, UINewPostvb)"
    <Fact>
    Public Sub NewPostCodeSearchesPagesPicksAndTakesAManualEntry()
        Using host As New Form, ctl As New Czz_Ctl_NewPostCode
            host.Controls.Add(ctl)
            host.Show()
            ' 한누리대로 has 51 addresses: 50 on page 1, 1 on page 2
            Dim seen As New List(Of String)
            Dim state As Action(Of Form) = Sub(f) seen.Add(String.Join(" ", CType(Find(f, "grid"), C1FlexGrid).Rows.Count - 1, Find(f, "PageLable").Text & "/" & Find(f, "TotalLable").Text, Find(f, "txtZIP1").Text, Find(f, "txtZIP3").Text))
            Dim msgs = Driven(AddressOf ctl.OpenPost, Sub(f)
                                                          Find(f, "txtSearch").Text = "한누리대로"
                                                          Click(f, "btnPostCode")
                                                          state(f)
                                                          CType(Find(f, "grid"), C1FlexGrid).Row = 3
                                                          state(f)
                                                          Click(f, "NextBtn")
                                                          state(f)
                                                          Click(f, "NextBtn")
                                                          Find(f, "txtNotApart").Text = "101동 202호"
                                                          Click(f, "btnOK")
                                                      End Sub)
            Assert.Equal({"50 1/2 30121 세종특별자치시 한누리대로 2 (나성동)",
                          "50 1/2 30123 세종특별자치시 한누리대로 10 (나성동)",
                          "1 2/2 30126 세종특별자치시 한누리대로 202 (나성동)"}, seen)
            Assert.Equal({"마지막 페이지 입니다."}, msgs)
            Assert.Equal({"30126", "세종특별자치시 한누리대로 202 (나성동)", "101동 202호"}, {ctl.ZIPCODE, ctl.ADDRESS, ctl.ADDRESS2})

            ' 직접입력: the boxes open for typing, emptied
            Dim editable As Boolean
            Driven(AddressOf ctl.OpenPost, Sub(f)
                                               CType(Find(f, "chkManual"), CheckBox).Checked = True
                                               editable = Not CType(Find(f, "txtZIP1"), TextBox).ReadOnly AndAlso Not CType(Find(f, "txtZIP3"), TextBox).ReadOnly
                                               Find(f, "txtZIP1").Text = "12345"
                                               Find(f, "txtZIP3").Text = "시험시 새주소로 1"
                                               Click(f, "btnOK")
                                           End Sub)
            Assert.True(editable)
            Assert.Equal({"12345", "시험시 새주소로 1", ""}, {ctl.ZIPCODE, ctl.ADDRESS, ctl.ADDRESS2})
        End Using
    End Sub
#End Region

#Region "Milaria.Common.FTPTransfer FTPSimpleTransfer"
    <Fact>
    Public Sub FtpSimpleTransferUploadsDownloadsAndDeletesFilesInAFolderItCreates()
        FtpLogin()
        Dim folder As String = NewName("FT")
        Dim src As String = LocalFiles("a.txt", "첫째 파일", "b.txt", "second")
        Dim dst As String = LocalFiles()
        Dim remote() As String = {"\" & folder & "\a.txt", "\" & folder & "\b.txt"}
        Try
            Using ftp As New FTPSimpleTransfer
                ftp.sbFTPIPSet()
                Assert.Empty(Driven(Sub() ftp.Upload({Path.Combine(src, "a.txt"), Path.Combine(src, "b.txt")}, "\" & folder, False, False)))
                Assert.Equal({"a.txt=첫째 파일", "b.txt=second"}, ServerFiles(folder))
                Assert.Equal(2, SFTPProperty.SuccCount)

                ' one file through the save dialog (DownloadPath, here or in another test, leaves HardPath set), which answers a '/' path
                SFTPProperty.HardPath = False
                Dim saved As String = Path.Combine(dst, "c.txt")
                Assert.Empty(Driven(Sub() ftp.Download(remote(1), "\" & folder, False, False), Sub(f) PickFile(f, saved, "Save")))
                Assert.Equal("second", File.ReadAllText(saved))

                Assert.Empty(Driven(Sub() ftp.DownloadPath(dst, remote, "\" & folder)))
                Assert.Equal({"첫째 파일", "second"}, {File.ReadAllText(dst & "\a.txt"), File.ReadAllText(dst & "\b.txt")})

                Assert.Empty(Driven(Sub() ftp.Delete(remote, "\" & folder, False, False)))
                Assert.Empty(ServerFiles(folder))
                Assert.Equal({2S, 2S}, {SFTPProperty.SuccCount, SFTPProperty.TotalCount})
            End Using
        Finally
            If Directory.Exists(Path.Combine(FtpRoot, folder)) Then Directory.Delete(Path.Combine(FtpRoot, folder), True)
        End Try
    End Sub

    <Fact>
    Public Sub FtpSimpleTransferUploadsNothingWhenOneLocalFileIsMissing()
        FtpLogin()
        Dim folder As String = NewName("FT")
        Dim src As String = LocalFiles("a.txt", "a")
        Using ftp As New FTPSimpleTransfer
            ftp.sbFTPIPSet()
            Dim ok As Boolean = True
            Dim msgs = Driven(Sub() ok = ftp.Upload({src & "\a.txt", src & "\none.txt"}, "\" & folder, False, False))
            Assert.False(ok)
            Assert.Single(msgs, Function(m) m.Contains("none.txt"" 파일이 존재하지 않습니다"))
            Assert.False(Directory.Exists(Path.Combine(FtpRoot, folder)))
        End Using
    End Sub
#End Region

#Region "Milaria.Common.PreViewFTP Czz_Ctl_PreViewFTP"
    <Fact>
    Public Sub PreViewFtpRefusesAFileOverMxFileSize()
        Dim dir As String = LocalFiles()
        File.WriteAllBytes(dir & "\big.bin", New Byte(1024 * 1024) {}) ' 1 MB and a byte
        Using host As New Form, ctl As New Czz_Ctl_PreViewFTP
            host.Controls.Add(ctl)
            host.Show()
            Assert.Equal({"최대 1 MB 까지만 업로드 가능합니다."}, Attach(ctl, dir & "\big.bin"))
            Assert.Equal("", ctl.txtNM_FileName.Text)
            Assert.False(ctl.boolChangeFile)
        End Using
    End Sub

    <Fact>
    Public Sub PreViewFtpKeepsTheEarlierFileWhenTheNextIsRefused()
        Dim dir As String = LocalFiles("a.jpg", "a")
        File.WriteAllBytes(dir & "\big.jpg", New Byte(1024 * 1024) {})
        Using host As New Form, ctl As New Czz_Ctl_PreViewFTP
            host.Controls.Add(ctl)
            host.Show()
            Attach(ctl, dir & "\a.jpg")
            Assert.Equal({"최대 1 MB 까지만 업로드 가능합니다."}, Attach(ctl, dir & "\big.jpg"))
            Assert.Equal("a.jpg", ctl.txtNM_FileName.Text)
            Assert.EndsWith("a.jpg", ctl.strClientFilePath)
        End Using
    End Sub

    <Fact>
    Public Sub PreViewFtpFinalWorkReplacesTheServerFileAndPreviewDownloadsIt()
        FtpLogin()
        Dim folder As String = NewName("PV")
        Dim dir As String = LocalFiles("old.txt", "old", "photo.jpg", "new photo", "gone.txt", "gone")
        Dim asName As String = NewName("EMP") ' StartupPath\TempFile\ is shared by every run of the test host
        Try
            Using host As New Form, ctl As New Czz_Ctl_PreViewFTP
                host.Controls.Add(ctl)
                host.Show()
                ctl.strModuleFilePath = "\" & folder
                Attach(ctl, Path.Combine(dir, "old.txt"))
                Assert.True(ctl.boolChangeFile)
                Driven(AddressOf ctl.FinalWork)
                Assert.Equal({"old.txt=old"}, ServerFiles(folder))

                ' the screen keeps the stored path; a new file that can't be uploaded leaves the stored one
                ctl.strServerFilePath = "\" & folder & "\old.txt"
                Attach(ctl, Path.Combine(dir, "gone.txt"))
                File.Delete(Path.Combine(dir, "gone.txt"))
                Driven(AddressOf ctl.FinalWork)
                Assert.Equal({"old.txt=old"}, ServerFiles(folder))

                ' a new file, saved under the screen's own name, replaces it
                Attach(ctl, Path.Combine(dir, "photo.jpg"))
                ctl.strAsNewFileName = asName
                Driven(AddressOf ctl.FinalWork)
                Assert.Equal({asName & ".jpg=new photo"}, ServerFiles(folder))
                Assert.Equal(asName & ".jpg", ctl.txtNM_FileName.Text)
                Assert.False(ctl.boolChangeFile)

                ' preview of the stored file: downloaded under StartupPath\<server folder>\, then opened
                ctl.strServerFilePath = "\" & folder & "\" & asName & ".jpg"
                Driven(Sub() ctl.btnFilePreview.PerformClick())
                Assert.Equal("new photo", File.ReadAllText(Path.Combine(Application.StartupPath, folder, asName & ".jpg")))
            End Using
        Finally
            If Directory.Exists(Path.Combine(FtpRoot, folder)) Then Directory.Delete(Path.Combine(FtpRoot, folder), True)
            If Directory.Exists(Path.Combine(Application.StartupPath, folder)) Then Directory.Delete(Path.Combine(Application.StartupPath, folder), True)
            File.Delete(Path.Combine(Application.StartupPath, "TempFile", asName & ".jpg"))
        End Try
    End Sub
#End Region

End Class
