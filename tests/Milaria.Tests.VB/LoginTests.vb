Imports System.IO
Imports System.Linq
Imports LoginWin
Imports Xunit

' LoginWin driven as a user drives it, against the stand-ins (stubs/start; stubs/LoginWin/run.sh put the settings
' in /Milaria-ERP3/Login and InstallFile.zip in the IIS stand-in's /Download/). Under Mono %ProgramFiles% is empty, so
' the program's "\Milaria-ERP3\..." paths are /Milaria-ERP3/...; a program it starts by such a path resolves its own
' place from the current folder, so the tests run from "/". Modal windows are answered by a timer on this thread.
<Collection("Controls")>
Public Class LoginTests
    Private Const LoginDir As String = "/Milaria-ERP3/Login"
    Private Const CommonDir As String = "/Milaria-ERP3/127.0.0.1/Common"

#Region "helpers"
    ' Opens the login dialog (its Load is the program's start) and runs work on it; message boxes are closed with OK
    ' and their text kept, other modal windows go to answer once. Returns the messages.
    Private Shared Function Driven(ByVal work As Action(Of Login), Optional ByVal answer As Action(Of Form) = Nothing) As List(Of String)
        Dim messages As New List(Of String)
        Dim seen As New HashSet(Of Form)
        Dim cwd As String = Environment.CurrentDirectory
        Environment.CurrentDirectory = "/"
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If Not f.Modal OrElse Not f.Visible OrElse Not seen.Add(f) Then Continue For
                                       If f.GetType().Name = "frmNewMsg" Then
                                           messages.Add(f.Controls.Find("tbMessage", True)(0).Text)
                                           f.DialogResult = DialogResult.OK
                                       ElseIf answer IsNot Nothing Then
                                           f.BeginInvoke(answer, f)
                                       End If
                                   Next
                               End Sub
            t.Start()
            Dim frm As New Login
            Try
                frm.Show()
                work(frm)
            Finally
                frm.Dispose()
                Environment.CurrentDirectory = cwd
            End Try
        End Using
        Return messages
    End Function

    Private Shared Function Find(ByVal frm As Control, ByVal name As String) As Control
        Return frm.Controls.Find(name, True)(0)
    End Function

    Private Shared Sub Click(ByVal ctl As Control)
        ControlTests.Raise(ctl, "OnClick", EventArgs.Empty)
    End Sub

    Private Shared Sub Pump(ByVal ms As Integer)
        Dim until As Date = Date.Now.AddMilliseconds(ms)
        While Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Private Shared Sub SignIn(ByVal frm As Login, ByVal id As String, ByVal pwd As String)
        Find(frm, "txtUserId").Text = id
        Find(frm, "txtPwd").Text = pwd
        Click(Find(frm, "pcbLogin"))
    End Sub

    ' The next line a stand-in (UpdateProcessor, ReStartAgent) records in logFile after before lines, waited for.
    Private Shared Function NextLine(ByVal logFile As String, ByVal before As Integer) As String
        For i As Integer = 1 To 100
            If File.Exists(logFile) AndAlso File.ReadAllLines(logFile).Length > before Then Return File.ReadAllLines(logFile)(before)
            Pump(100)
        Next
        Return Nothing
    End Function

    Private Shared Function Lines(ByVal logFile As String) As Integer
        Return If(File.Exists(logFile), File.ReadAllLines(logFile).Length, 0)
    End Function

    Private Shared Sub SetUpdaterBuild(ByVal build As Integer)
        Exec("UPDATE CZZ_EXEMODULE SET buildNumber = @p0 WHERE CD_MODULE = 'UpdateProcessorVer'", build)
    End Sub

    Private Shared Function Shipped(ByVal name As String) As String
        Return CommonCoreTests.RepoPath("settings/Login/" & name)
    End Function
#End Region

    ' LOGIN-2: the server's UpdateProcessorVer (2) is newer than Login.ver's (1), so InstallFile.zip replaces the
    ' updater and Login.ver takes the new build; DllVersion<site>.xml is fetched; the labels show the settings.
    <Fact>
    Public Sub LoadUpdatesTheUpdaterFetchesTheDllListAndShowsTheServer()
        File.Copy(Shipped("Login.ver"), LoginDir & "/Login.ver", True)
        Directory.CreateDirectory(CommonDir)
        File.WriteAllText(CommonDir & "/UpdateProcessor.exe", "old")
        File.Delete(CommonDir & "/DllVersionTELTAVAN.xml")
        SetUpdaterBuild(2)
        Try
            Dim msgs As List(Of String) = Driven(Sub(frm)
                                                     Assert.Equal("TELTAVAN (127.0.0.1)", Find(frm, "Label3").Text)
                                                     Assert.Equal("접속 서버는 127.0.0.1 입니다.", Find(frm, "lblIP_Addr").Text)
                                                 End Sub)
            Assert.Empty(msgs)
            Assert.Equal("MZ", File.ReadAllText(CommonDir & "/UpdateProcessor.exe").Substring(0, 2))
            Dim ver As New Xml.XmlDocument
            ver.Load(LoginDir & "/Login.ver")
            Assert.Equal("2", ver.SelectSingleNode("//UpdateProcessorVer").InnerText)
            Assert.True(File.Exists(CommonDir & "/DllVersionTELTAVAN.xml"))
        Finally
            SetUpdaterBuild(1)
            File.Copy(Shipped("Login.ver"), LoginDir & "/Login.ver", True)
        End Try
    End Sub

    <Fact>
    Public Sub EmptyPasswordBlinksTheMessageAndLogsNobodyIn()
        Dim logFile As String = CommonDir & "/UpdateProcessor.log"
        Dim before As Integer = Lines(logFile)
        Driven(Sub(frm)
                   SignIn(frm, "ADMIN", "")
                   Pump(700)
                   Assert.True(Find(frm, "lblMsg").Visible)
                   Assert.False(frm.IsDisposed)
               End Sub)
        Assert.Equal(before, Lines(logFile))
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefused()
        Dim msgs As List(Of String) = Driven(Sub(frm)
                                                 SignIn(frm, "ADMIN", "wrong")
                                                 Assert.False(frm.IsDisposed)
                                             End Sub)
        Assert.Equal({"허가없는 사용자 이거나 비밀번호가 맞지 않습니다."}, msgs)
    End Sub

    ' LOGIN-3/5: a user of one department goes straight to UpdateProcessor.exe, and Info.xml names the department.
    <Fact>
    Public Sub UserOfOneDepartmentIsHandedToUpdateProcessor()
        Dim logFile As String = CommonDir & "/UpdateProcessor.log"
        Dim before As Integer = Lines(logFile)
        Dim msgs As List(Of String) = Driven(Sub(frm)
                                                 SignIn(frm, "admin", "milaria1")
                                                 Assert.True(frm.IsDisposed)
                                             End Sub)
        Assert.Empty(msgs)
        Assert.Equal("ADMIN milaria1 D100 127.0.0.1 A ACCESS TELTAVAN", NextLine(logFile, before))
        Dim info As New Xml.XmlDocument
        info.Load(CommonDir & "/Info.xml")
        Assert.Equal("ADMIN|텔타반|D100|경영지원팀", String.Join("|", info.DocumentElement.ChildNodes.Cast(Of Xml.XmlNode).Select(Function(n) n.InnerText)))
        ' A password with a space and a quote reaches UpdateProcessor.exe as it was typed.
        Exec("REPLACE INTO CZZ_USER (ID_USER, DS_HNAME, NO_PASSWORD, YN_LOGINDENY, CD_SECURITY) VALUES ('LGQUOTE', '따옴표', SHA2('mi la""ria', 512), 'N', 'S1')")
        Exec("REPLACE INTO CZZ_USERDEPT (ID_USER, CD_DEPT, NO_ORDER) VALUES ('LGQUOTE', 'D100', 1)")
        before = Lines(logFile)
        Assert.Empty(Driven(Sub(frm) SignIn(frm, "LGQUOTE", "mi la""ria")))
        Assert.Equal("LGQUOTE mi la""ria D100 127.0.0.1 A ACCESS TELTAVAN", NextLine(logFile, before))
    End Sub

    ' LOGIN-6: HONG has three departments; the third row of the dialog is picked.
    <Fact>
    Public Sub UserOfSeveralDepartmentsPicksOne()
        Dim logFile As String = CommonDir & "/UpdateProcessor.log"
        Dim before As Integer = Lines(logFile)
        Dim rows As Integer = 0
        Dim msgs As List(Of String) = Driven(Sub(frm) SignIn(frm, "HONG", "milaria1"),
               Sub(dlg)
                   Dim grid As C1.Win.C1FlexGrid.C1FlexGrid = Find(dlg, "grdData")
                   rows = grid.Rows.Count - grid.Rows.Fixed
                   grid.Select(3, 1)
                   Click(Find(dlg, "btnOK"))
               End Sub)
        Assert.Empty(msgs)
        Assert.Equal(3, rows)
        Assert.Equal("HONG milaria1 D300 127.0.0.1 A ACCESS TELTAVAN", NextLine(logFile, before))
        Dim info As New Xml.XmlDocument
        info.Load(CommonDir & "/Info.xml")
        Assert.Equal("텔타반물산", info.SelectSingleNode("//DSCORP").InnerText)
    End Sub

    ' LOGIN-4: closing with both boxes ticked keeps ID and password (DES-encrypted) for the next start.
    <Fact>
    Public Sub CancelRemembersIdAndPasswordForTheNextStart()
        Try
            Driven(Sub(frm)
                       Find(frm, "txtUserId").Text = "HONG"
                       Find(frm, "txtPwd").Text = "milaria1"
                       CType(Find(frm, "chkID"), CheckBox).Checked = True
                       CType(Find(frm, "chkPwd"), CheckBox).Checked = True
                       Click(Find(frm, "pcbCancel"))
                   End Sub)
            Assert.True(File.Exists(CommonDir & "/Encrypted.xml"))
            Assert.False(File.Exists(CommonDir & "/IDPW.xml"))
            Assert.DoesNotContain("milaria1", File.ReadAllText(CommonDir & "/Encrypted.xml"))
            Driven(Sub(frm)
                       Assert.Equal("HONG", Find(frm, "txtUserId").Text)
                       Assert.Equal("milaria1", Find(frm, "txtPwd").Text)
                   End Sub)
        Finally
            File.Delete(CommonDir & "/Encrypted.xml")
        End Try
    End Sub

    ' LOGIN-7: the setting dialog picks another server address; SelAddr.jsx takes it and ReStartAgent.exe is started.
    <Fact>
    Public Sub SettingChangesTheServerAndRestarts()
        Dim logFile As String = LoginDir & "/ReStartAgent.log"
        Dim before As Integer = Lines(logFile)
        Try
            Driven(Sub(frm)
                       Click(Find(frm, "pbSettingOff"))
                       Assert.True(frm.IsDisposed)
                   End Sub,
                   Sub(dlg)
                       Assert.Equal("127.0.0.1", Find(dlg, "txtAddress").Text)
                       Find(dlg, "txtAddress").Text = "localhost"
                       Click(Find(dlg, "btnOK"))
                   End Sub)
            Assert.NotNull(NextLine(logFile, before))
            Assert.Contains("""localhost""", File.ReadAllText(LoginDir & "/SelAddr.jsx"))
            Assert.Contains("""localhost""", File.ReadAllText(LoginDir & "/ConSrInfo.jsx"))
        Finally
            File.Copy(Shipped("SelAddr.jsx"), LoginDir & "/SelAddr.jsx", True)
            File.Copy(Shipped("ConSrInfo.jsx"), LoginDir & "/ConSrInfo.jsx", True)
        End Try
    End Sub

    ' LOGIN-2 (a): with the ERP running (a process of that name) the login does not start.
    <Fact>
    Public Sub SecondStartWhileTheErpRunsIsRefused()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "milaria-erp-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        File.Copy("/bin/sleep", dir & "/Milaria-ERP")
        Using erp As Process = Process.Start(dir & "/Milaria-ERP", "30")
            Try
                Dim msgs As List(Of String) = Driven(Sub(frm) Assert.True(frm.IsDisposed))
                Assert.Equal({"이미 ERP가 실행중입니다."}, msgs)
            Finally
                erp.Kill()
                erp.WaitForExit()
                Directory.Delete(dir, True)
            End Try
        End Using
    End Sub

    ' LOGIN-8: N1 without the updater, N2 while System.ver differs from the login's version, else OK.
    <Fact>
    Public Sub CheckVersionTellsWhatIsMissing()
        Dim agent As New WebAgentControl
        agent._strServerIP = "127.0.0.9"
        Assert.Equal("N1", agent.CheckVersion)
        agent._strServerIP = "127.0.0.1"
        Directory.CreateDirectory(CommonDir)
        If Not File.Exists(CommonDir & "/UpdateProcessor.exe") Then File.WriteAllText(CommonDir & "/UpdateProcessor.exe", "MZ")
        File.Delete(CommonDir & "/System.ver")
        Assert.Equal("N2", agent.CheckVersion)
        File.WriteAllText(CommonDir & "/System.ver", "<SystemVersion><Version>1</Version></SystemVersion>")
        Assert.Equal("OK", agent.CheckVersion)
        File.Delete(CommonDir & "/System.ver")
    End Sub
End Class
