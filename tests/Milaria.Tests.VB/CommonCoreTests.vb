Imports System.IO
Imports System.Reflection
Imports System.Reflection.Emit
Imports System.Runtime.Remoting
Imports ICSharpCode.SharpZipLib.Zip
Imports Milaria.Business
Imports Milaria.Common
Imports Milaria.Common.Cryptography
Imports Milaria.Library
Imports Xunit

' The common core (Milaria.Common's AuthClient, Message and RemotingConfig, GlobalLibrary, Cryptography) as the program
' joins it, against the stand-ins (stubs/start). The session calls run in a client AppDomain of their own, where the
' program's start has been done: ServerIPAddress and RegisterModuleObj("CZZ"), which registers every object
' SCZZ_COMLIST_SELECT lists (remoting takes one registration per type and domain, and other test classes register
' some of these types themselves). Rows the tests need are written first, as the other business tests do.
Public Class CommonCoreTests
    ''' <summary>
    ''' The site code of every session and business call in this class.
    ''' </summary>
    Private Const Site As String = "TELTAVAN"
    ''' <summary>
    ''' Made once by InClient and kept for the rest of the run; every test of this class shares it,
    ''' with access serialized by the SyncLock.
    ''' </summary>
    Private Shared _client As AppDomain

    ' Users CCUSER (write right on CCFORM01) and CCREAD (read right) in department CCD1; CCFORM02 has no right.
    Private Shared Sub SeedUsers()
        ' REPLACE INTO lets the seed run before each test without duplicate-key errors.
        Exec("REPLACE INTO CZZ_CORP (CD_CORP, DS_CORP) VALUES ('CCC', '공통 법인')")
        Exec("REPLACE INTO CZZ_DEPT (CD_DEPT, DS_DEPT, CD_CORP, CD_LOGIN_DEPT) VALUES ('CCD1', '공통 일팀', 'CCC', '')")
        ' Empty passwords: the session calls below only need the users and their departments.
        Exec("REPLACE INTO CZZ_USER (ID_USER, DS_HNAME, NO_PASSWORD, YN_LOGINDENY, CD_SECURITY) VALUES ('CCUSER', '공통 사용자', '', 'N', ''), ('CCREAD', '공통 조회자', '', 'N', '')")
        Exec("REPLACE INTO CZZ_USERDEPT (ID_USER, CD_DEPT, NO_ORDER) VALUES ('CCUSER', 'CCD1', 1), ('CCREAD', 'CCD1', 1)")
        ' The e-mail SetUserInfo reads into the profile and the error-report mail is expected to
        ' carry.
        Exec("REPLACE INTO CZZ_USERINFO (ID_USER, CD_INFO, DS_VALUE) VALUES ('CCUSER', 'ID_EMAIL', 'ccuser@milaria.test')")
        Exec("REPLACE INTO CZZ_FORM (ID_FORM, CD_MODULE, NM_FORM, NM_CAPTURE) VALUES ('CCFORM01', 'CCM', '공통/화면', 'CCCAP'), ('CCFORM02', 'CCM', '권한 없는 화면', '')")
        Exec("REPLACE INTO CZZ_USERGROUP (ID_USER, ID_GROUP) VALUES ('CCUSER', 'CCGW'), ('CCREAD', 'CCGR')")
        ' CCUSER gets write right 'W' and CCREAD read right 'R' on CCFORM01; CCFORM02 gets
        ' neither.
        Exec("REPLACE INTO CZZ_AUTHORITY (ID_GROUP, ID_FORM, GR_SEARCH, TY_AUTH) VALUES ('CCGW', 'CCFORM01', '', 'W'), ('CCGR', 'CCFORM01', '', 'R')")
    End Sub

    ''' <summary>
    ''' Climbs from the test base folder until a folder holding "stubs" is found, so it needs to run
    ''' inside the repository tree.
    ''' </summary>
    Friend Shared Function RepoPath(ByVal rel As String) As String
        Dim d As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not Directory.Exists(Path.Combine(d.FullName, "stubs"))
            d = d.Parent
        End While
        Return Path.Combine(d.FullName, rel)
    End Function

    ' Runs work in the client domain (made on first use, with the program's start done there), with arg under "arg",
    ' and returns what it left under "result". HostDir is the domain's private bin folder, where downloaded
    ' assemblies are unzipped.
    Private Shared Function InClient(ByVal work As CrossAppDomainDelegate, Optional ByVal arg As Object = Nothing) As Object
        ' The lock serializes the tests, because the "arg" and "result" slots of the one client
        ' domain are shared.
        SyncLock GetType(CommonCoreTests)
            If _client Is Nothing Then
                ' Same base folder and config file as this domain, so assemblies resolve alike;
                ' HostDir as private bin path lets downloaded assemblies load there.
                Dim setup As New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.BaseDirectory,
                    .ConfigurationFile = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile, .PrivateBinPath = "HostDir"}
                Dim client As AppDomain = AppDomain.CreateDomain("CommonCoreClient", Nothing, setup)
                ' The program's start runs only once per domain, since remoting takes one
                ' registration per type and domain.
                client.DoCallBack(AddressOf StartClient)
                _client = client
            End If
            ' result is cleared first, so work that leaves nothing returns Nothing rather than an
            ' earlier test's value.
            _client.SetData("arg", arg)
            _client.SetData("result", Nothing)
            ' work runs inside the client domain; an exception it throws comes back out of
            ' DoCallBack to the calling test.
            _client.DoCallBack(work)
            Return _client.GetData("result")
        End SyncLock
    End Function

    ''' <summary>
    ''' The same start as the program's Main: server address first, then registration of the CZZ
    ''' objects.
    ''' </summary>
    Private Shared Sub StartClient()
        Czz_Ctl_RemotingConfig.ServerIPAddress = "127.0.0.1"
        Czz_Ctl_RemotingConfig.RegisterModuleObj("CZZ", Site)
    End Sub

    ''' <summary>
    ''' Stores the value in the domain the work runs in, where InClient reads it; it must be
    ''' serializable to reach the test domain.
    ''' </summary>
    Private Shared Sub Result(ByVal value As Object)
        AppDomain.CurrentDomain.SetData("result", value)
    End Sub

#Region "AuthClient and RemotingConfig in the client domain"

    <Fact>
    Public Sub RegisterModuleObjMakesCreateComAProxyThatAnswers()
        Dim r() As Object = InClient(AddressOf RemoteGetDate)
        Assert.True(CBool(r(0)))
        Assert.Matches("^\d{4}-\d{2}-\d{2} \d{2}:\d{2}:\d{2}$", CStr(r(1)))
    End Sub

    Private Shared Sub RemoteGetDate()
        ' CreateCOM takes the assembly and type names and gives back a Czz_Biz_Select, a proxy
        ' once the type is registered.
        Dim com As Czz_Biz_Select = Czz_Ctl_RemotingConfig.CreateCOM("Milaria.Business.CommonCom", "Czz_Biz_GetDate_Select")
        Dim ds As New DataSet
        com.SelectData(Site, ds, "Result", "<ParametersInfo />")
        Result(New Object() {RemotingServices.IsTransparentProxy(com), ds.Tables(0).Rows(0)(0)})
    End Sub

    <Fact>
    Public Sub SetUserInfoFillsTheProfileAndTheSiteCodes()
        SeedUsers()
        Dim r() As String = InClient(AddressOf SetUserInfoWork)
        ' The last entries show the site codes are Site with the suffixes APP, EIS and B2B, and
        ' the IP given is kept both in UserInfo and as Local_IP.
        Assert.Equal(New String() {"CCUSER", "공통 사용자", "CCD1", "공통 일팀", "ccuser@milaria.test", "10.1.2.3", "CCUSER", "CCD1",
                                   Site, Site & "APP", Site & "EIS", Site & "B2B", "IESY", "10.1.2.3"}, r)
    End Sub

    Private Shared Sub SetUserInfoWork()
        AuthClient.SetUserInfo("CCUSER", "CCD1", "10.1.2.3", Site)
        Dim u As ArrayList = AuthClient.UserInfo
        Result(New String() {u(UserInfoEnum.ID_USER), u(UserInfoEnum.DS_HNAME), u(UserInfoEnum.CD_DEPT), u(UserInfoEnum.DS_DEPT), u(UserInfoEnum.ID_EMAIL),
                             u(UserInfoEnum.NO_IP), AuthClient.ID_USER, AuthClient.CD_DEPT, AuthClient.CD_DBINFO, AuthClient.CD_DBINFO_APP,
                             AuthClient.CD_DBINFO_EIS, AuthClient.CD_DBINFO_B2B, AuthClient.CD_PREV_SYSTEM, AuthClient.Local_IP})
    End Sub

    <Fact>
    Public Sub SetUserInfoOfAUserOutsideTheDepartmentFails()
        SeedUsers()
        ' D300 is no department of CCUSER; the exception thrown in the client domain reaches the
        ' test through InClient.
        Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Sub() InClient(AddressOf SetUserInfoWrongDeptWork))
        Assert.Contains("권한 데이터 조회 중 오류", ex.Message)
    End Sub

    Private Shared Sub SetUserInfoWrongDeptWork()
        ' Empties the shared UserInfo list that earlier work in this domain filled.
        AuthClient.UserInfo.Clear()
        AuthClient.SetUserInfo("CCUSER", "D300", "", Site)
    End Sub

    <Fact>
    Public Sub SetUserAuthReadsTheRightOfTheFormOrRefusesIt()
        SeedUsers()
        Dim r() As Object = InClient(AddressOf SetUserAuthWork)
        ' Order as SetUserAuthWork adds them: CCUSER's W with form id and name, the full
        ' upper-case name, mixed case, the EIS check, then CCREAD's R, and the refused CCFORM02.
        Assert.Equal(New Object() {True, "W", "CCFORM01", "공통/화면",
                                   True, "W", True, True,
                                   True, "R",
                                   False, 5, ""}, r)
    End Sub

    Private Shared Sub SetUserAuthWork()
        Dim r As New List(Of Object)
        AuthClient.SetUserInfo("CCUSER", "CCD1", "", Site)
        r.Add(AuthClient.SetUserAuth("CCFORM01"))
        r.AddRange(New Object() {AuthClient.UserAuth(UserAuthEnum.TY_AUTH), AuthClient.UserAuth(UserAuthEnum.ID_FORM), AuthClient.UserAuth(UserAuthEnum.NM_FORM)})
        ' A name with the Milaria.Forms namespace in upper case is still expected to find the
        ' form's right.
        r.Add(AuthClient.SetUserAuth("MILARIA.FORMS.CCFORM01"))
        r.Add(AuthClient.UserAuth(UserAuthEnum.TY_AUTH))
        ' A form name in mixed case, as a type is named.
        r.Add(AuthClient.SetUserAuth("Milaria.Forms.CcForm01"))
        r.Add(AuthClient.SetEisUserAuth("CcForm01"))
        ' Switching the session to CCREAD in the same domain makes the next SetUserAuth read its
        ' right.
        AuthClient.SetUserInfo("CCREAD", "CCD1", "", Site)
        r.Add(AuthClient.SetUserAuth("CCFORM01"))
        r.Add(AuthClient.UserAuth(UserAuthEnum.TY_AUTH))
        r.Add(AuthClient.SetUserAuth("CCFORM02"))
        ' After a refusal UserAuth is expected to hold 5 entries with an empty TY_AUTH.
        r.AddRange(New Object() {AuthClient.UserAuth.Count, AuthClient.UserAuth(UserAuthEnum.TY_AUTH)})
        Result(r.ToArray())
    End Sub

    <Fact>
    Public Sub ServerTimeConfigAndTraceGoThroughTheRemoteObjects()
        SeedUsers()
        Exec("REPLACE INTO CZZ_CONFIG (CD_SYSTEM, CD_CODE, DS_VALUE) VALUES ('CC', 'YN_TEST', 'Y'), ('CC', 'DS_TEST', '공통 설정')")
        Exec("DELETE FROM CZZ_FORM_TRACE WHERE ID_USER = 'CCUSER'")
        Dim r() As Object = InClient(AddressOf ServerTimeConfigTraceWork)
        ' fnGetServerTime gives two strings, the first a yyyy-MM-dd date.
        Assert.Equal(2, CType(r(0), String()).Length)
        Assert.Matches("^\d{4}-\d{2}-\d{2}$", CType(r(0), String())(0))
        ' An unknown key gives Nothing rather than an empty string.
        Assert.Equal(New Object() {"Y", "공통 설정", Nothing}, New Object() {r(1), r(2), r(3)})
        Dim trace As DataTable = r(4)
        Assert.Equal(1, trace.Rows.Count)
        ' CD_SITE of the trace row holds the department passed to sbCheckTrace.
        Assert.Equal(New Object() {"CCD1", "10.9.8.7", "CCFORM01"}, New Object() {trace.Rows(0)("CD_SITE"), trace.Rows(0)("IP_USER"), trace.Rows(0)("ID_FORM")})
    End Sub

    Private Shared Sub ServerTimeConfigTraceWork()
        AuthClient.SetUserInfo("CCUSER", "CCD1", "", Site)
        Dim now As String() = AuthClient.fnGetServerTime()
        ' sbLoad_Config runs before CONFIG_VALUE is read below.
        AuthClient.sbLoad_Config()
        AuthClient.sbCheckTrace("CCUSER", "CCD1", "10.9.8.7", "CCFORM01")
        Dim com As Czz_Biz_Select = Czz_Ctl_RemotingConfig.CreateCOM("Milaria.Business.TraceCom", "Czz_Biz_FormTrace_Select")
        Dim b As New clsParamBuilder(clsParamBuilder.BuilderParamType.SelectParameters)
        ' The omitted optional arguments of Add take their defaults.
        b.Add("@ID_USER", ParameterDirection.Input, , , 15, SqlDbType.VarChar, "CCUSER")
        b.Add("@ID_FORM", ParameterDirection.Input, , , 100, SqlDbType.VarChar, "CCFORM01")
        ' Empty dates leave the range open, so the row just traced is found.
        b.Add("@DT_FR", ParameterDirection.Input, , , 8, SqlDbType.VarChar, "")
        b.Add("@DT_TO", ParameterDirection.Input, , , 8, SqlDbType.VarChar, "")
        Dim ds As New DataSet
        com.SelectData(Site, ds, "TRACE", b.Render)
        Result(New Object() {now, AuthClient.CONFIG_VALUE("CC", "YN_TEST"), AuthClient.CONFIG_VALUE("CC", "DS_TEST"), AuthClient.CONFIG_VALUE("CC", "NONE"), ds.Tables(0)})
    End Sub

    ' A module whose object assembly the client lacks: ZZT_OBJ.ZIP is fetched from /DllStore/, unzipped into
    ' HostDirectory and entered in DllVersion.xml, and its type is then registered.
    <Fact>
    Public Sub RegisterModuleObjDownloadsAMissingObjectAssemblyFromDllStore()
        ' The same HostDir the client domain probes as its private bin path.
        Dim hostDir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "HostDir")
        ' A fresh temp folder per run, so DllVersion.xml starts without the assembly.
        Dim verDir As String = Path.Combine(Path.GetTempPath(), "milaria-ver-" & Guid.NewGuid().ToString("N"))
        Dim store As String = RepoPath("stubs/RemoteHost/www/DllStore")
        Dim zip As String = Path.Combine(store, "ZZT_OBJ.ZIP")
        Directory.CreateDirectory(hostDir)
        Directory.CreateDirectory(verDir)
        Directory.CreateDirectory(store)
        ' Removing any earlier copy makes the registration download it again.
        File.Delete(Path.Combine(hostDir, "ZZT_OBJ.dll"))
        ' A version file with a comment and an empty root, to which the download is expected to
        ' add an Assembly entry.
        File.WriteAllText(Path.Combine(verDir, "DllVersion.xml"), "<?xml version=""1.0""?><!-- 배포 --><DllVersion></DllVersion>")
        ' A saved dynamic assembly named ZZT_OBJ whose one type, a MarshalByRefObject, has the
        ' name CZZ_COMLIST gives below.
        Dim ab As AssemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName("ZZT_OBJ"), AssemblyBuilderAccess.Save, verDir)
        ab.DefineDynamicModule("ZZT_OBJ", "ZZT_OBJ.dll").DefineType("Milaria.Business.Czz_Biz_Zzt_Select", TypeAttributes.Public, GetType(MarshalByRefObject)).CreateType()
        ab.Save("ZZT_OBJ.dll")
        ' The archive holds the single ZZT_OBJ.dll entry, the file the download must unzip.
        Using zs As New ZipOutputStream(File.Create(zip))
            Dim bytes() As Byte = File.ReadAllBytes(Path.Combine(verDir, "ZZT_OBJ.dll"))
            zs.PutNextEntry(New ZipEntry("ZZT_OBJ.dll"))
            zs.Write(bytes, 0, bytes.Length)
        End Using
        Exec("REPLACE INTO CZZ_COMCONFIG (CD_MODULE, NO_PORT, DS_HOST) VALUES ('ZZT', 80, '127.0.0.1')")
        ' DS_TYPE names assembly ZZT_OBJ, which the client domain does not have.
        Exec("REPLACE INTO CZZ_COMLIST (CD_MODULE, DS_OBJECTURI, DS_TYPE) VALUES ('ZZT', 'Czz_Biz_Zzt_Select.rem', 'Milaria.Business.Czz_Biz_Zzt_Select, ZZT_OBJ')")
        Try
            Dim r() As Object = InClient(AddressOf DownloadWork, New String() {hostDir, verDir})
            Assert.True(File.Exists(Path.Combine(hostDir, "ZZT_OBJ.dll")))
            ' The archive is expected to be gone after unzipping.
            Assert.False(File.Exists(Path.Combine(hostDir, "ZZT_OBJ.ZIP")))
            Assert.Equal(New Object() {"http://127.0.0.1/IISRemoteHost/Czz_Biz_Zzt_Select.rem", True}, r)
            Dim ver As New Xml.XmlDocument
            ver.Load(Path.Combine(verDir, "DllVersion.xml"))
            Assert.Equal("ZZT_OBJ0" & "1.0.0.0" & "Y", ver.SelectSingleNode("//Assembly[Name='ZZT_OBJ']").InnerText)
        Finally
            ' Only the archive and the version folder are removed; the unzipped dll stays in
            ' HostDir.
            File.Delete(zip)
            Directory.Delete(verDir, True)
        End Try
    End Sub

    ' Archives in /DllStore/ that hold no ZZQ_FRM.dll: the screen fails with the load's error.
    <Fact>
    Public Sub CreateFormWithRegObjFailsWhenTheArchivesLackTheAssembly()
        Dim store As String = RepoPath("stubs/RemoteHost/www/DllStore")
        ' Each archive holds only a one-byte .txt file, so none of them supplies ZZQ_FRM.dll.
        Dim names() As String = {"ZZQ_FRM", "ZZQ_OBJ", "ZZX_FRM", "ZZX_OBJ"}
        Directory.CreateDirectory(store)
        For Each name As String In names
            Using zs As New ZipOutputStream(File.Create(Path.Combine(store, name & ".ZIP")))
                zs.PutNextEntry(New ZipEntry(name & ".txt"))
                zs.Write(New Byte() {65}, 0, 1)
            End Using
        Next
        Try
            Dim r() As Object = InClient(AddressOf CreateMissingFormWork, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "HostDir"))
            ' The message is the method tag with a trailing space, and the inner exception is a
            ' FileNotFoundException.
            Assert.Equal(New Object() {"[CreateFormWithRegObj@Milaria.Common.Czz_Ctl_RemotingConfig] ", "FileNotFoundException"}, r)
        Finally
            For Each name As String In names
                File.Delete(Path.Combine(store, name & ".ZIP"))
            Next
        End Try
    End Sub

    Private Shared Sub CreateMissingFormWork()
        ' arg carries the HostDir path, made here so the unzip has a folder.
        Czz_Ctl_RemotingConfig.HostDirectory = AppDomain.CurrentDomain.GetData("arg")
        Directory.CreateDirectory(Czz_Ctl_RemotingConfig.HostDirectory)
        Try
            Czz_Ctl_RemotingConfig.CreateFormWithRegObj("ZZQ_FRM", "Frm", Site, Nothing)
            Result(Nothing)
        Catch ex As Exception
            ' The type name is returned as a string, which crosses domains without needing the
            ' exception type.
            Result(New Object() {ex.Message, ex.InnerException.GetType().Name})
        End Try
    End Sub

    Private Shared Sub DownloadWork()
        Dim dirs() As String = AppDomain.CurrentDomain.GetData("arg")
        Czz_Ctl_RemotingConfig.HostDirectory = dirs(0)
        Czz_Ctl_RemotingConfig.VerDirectory = dirs(1)
        ' Downloads and registers the module's object assembly.
        Czz_Ctl_RemotingConfig.RegisterModuleObj("ZZT", Site)
        ' The module named in lower case is the one already registered: no second registration.
        Czz_Ctl_RemotingConfig.RegisterModuleObj("zzt", Site)
        ' The registration entry shows which URL the type was registered with.
        Dim entry = RemotingConfiguration.GetRegisteredWellKnownClientTypes().First(Function(e) e.TypeName = "Milaria.Business.Czz_Biz_Zzt_Select")
        ' UsingFileList is expected to include the downloaded assembly's name.
        Result(New Object() {entry.ObjectUrl, Czz_Ctl_RemotingConfig.UsingFileList.Contains("ZZT_OBJ")})
    End Sub

#End Region

#Region "Message box, error mail, GlobalLibrary and Cryptography in the test domain"

    ' Shows a dialog through show; once a frmNewMsg of this thread is up, reads it (the button panel SetButton put in pnlBottom,
    ' the message, the detail text) and clicks the panel's button whose name starts with button. A dialog still open
    ' after 5 s is closed with Abort. Any other modal box is closed at once, and seen holds its class name alone.
    Private Shared Function WithDialog(ByVal show As Func(Of Object), ByVal button As String, ByRef seen() As String) As Object
        ' found stays Nothing until a dialog or another modal box has been read.
        Dim found() As String = Nothing
        Dim ticks As Integer = 0
        ' A Windows Forms timer ticks on this thread, so it runs inside the modal loop that show()
        ' starts.
        Dim tm As New Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                ' Not InvokeRequired keeps only dialogs made on this thread.
                                Dim dlg As Form = Application.OpenForms.OfType(Of frmNewMsg)().FirstOrDefault(Function(f) Not f.InvokeRequired)
                                If dlg Is Nothing OrElse Not dlg.Visible Then
                                    Dim other As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not f.InvokeRequired)
                                    ' Only the first other modal box is recorded; every one found
                                    ' is closed with Abort.
                                    If other IsNot Nothing AndAlso found Is Nothing Then found = New String() {other.GetType().Name} : other.DialogResult = DialogResult.Abort
                                    Return
                                End If
                                ' ticks counts only while the dialog is visible: 25 ticks of 200
                                ' ms make the 5 s limit.
                                ticks += 1
                                If found Is Nothing Then
                                    ' The first child of pnlBottom is the button panel, named
                                    ' after the box type, e.g. PYesNo.
                                    Dim panel As Control = dlg.Controls.Find("pnlBottom", True)(0).Controls(0)
                                    found = New String() {panel.Name, dlg.Controls.Find("tbMessage", True)(0).Text, dlg.Controls.Find("tbDetail", True)(0).Text}
                                    ' Button names match by prefix, ignoring case.
                                    Dim btn As Control = panel.Controls.Cast(Of Control)().FirstOrDefault(Function(c) c.Name.StartsWith(button, StringComparison.OrdinalIgnoreCase))
                                    If btn IsNot Nothing Then ControlTests.Raise(btn, "OnClick", EventArgs.Empty)
                                ElseIf ticks > 25 Then
                                    dlg.DialogResult = DialogResult.Abort
                                End If
                            End Sub
        tm.Start()
        Try
            ' show() blocks in the modal dialog until a click or Abort closes it.
            Return show()
        Finally
            tm.Dispose()
            ' seen is set in Finally, so the caller gets what was read even when show throws.
            seen = found
        End Try
    End Function

    <Fact>
    Public Sub DisplayMsgShowsTheButtonsOfItsBoxTypeAndAnswersTheOneClicked()
        Dim seen() As String = Nothing
        Using owner As New Form
            ' A question box of Yes/No type gives panel PYesNo, and clicking btn_Yes answers
            ' MsgBoxResult.Yes.
            Assert.Equal(MsgBoxResult.Yes, WithDialog(Function() Czz_Ctl_Message.DisplayMsg("삭제하시겠습니까?", MsgBoxType_enum.Question_msg, MessageType_enum.YNmessage), "btn_Yes", seen))
            Assert.Equal(New String() {"PYesNo", "삭제하시겠습니까?", ""}, seen)
            ' An empty message with default box and type shows the default text in a POk box.
            Assert.Equal(MsgBoxResult.Ok, WithDialog(Function() Czz_Ctl_Message.DisplayMsg("", , , , owner), "btn_OK", seen))
            Assert.Equal(New String() {"POk", "해당 조건을 확인하십시오", ""}, seen)
        End Using
    End Sub

    <Fact>
    Public Sub DisplayMsgOfAnExceptionShowsTheChainOrTheUsersMessage()
        Dim seen() As String = Nothing
        Using owner As New Form
            Dim exc As New Exception("[SaveData@CCFORM01]", New Exception("자료 저장간 오류가 발생했습니다!", New Exception("연결이 끊어졌습니다.")))
            WithDialog(Function()
                           Czz_Ctl_Message.DisplayMsg(exc, "저장 중 오류", , , owner)
                           Return Nothing
                       End Function, "btn_OK", seen)
            Assert.Equal(New String() {"POkEx", "저장 중 오류"}, seen.Take(2).ToArray())
            ' The detail ends with the messages of the chain, outer to inner, joined by vbCrLf.
            Assert.EndsWith("[SaveData@CCFORM01]" & vbCrLf & "자료 저장간 오류가 발생했습니다!" & vbCrLf & "연결이 끊어졌습니다.", seen(2))

            WithDialog(Function()
                           ' An inner message starting with ◇ is shown alone in a plain POk box,
                           ' without the marker and with no detail.
                           Czz_Ctl_Message.DisplayMsg(New Exception("[SaveData@CCFORM01]", New Exception("◇저장할 자료가 없습니다.")), , , , owner)
                           Return Nothing
                       End Function, "btn_OK", seen)
            Assert.Equal(New String() {"POk", "저장할 자료가 없습니다.", ""}, seen)

            ' The same message thrown by a screen's save handler itself, with no inner exception.
            WithDialog(Function()
                           Czz_Ctl_Message.DisplayMsg(New Exception("◇저장할 자료가 없습니다."), , , , owner)
                           Return Nothing
                       End Function, "btn_OK", seen)
            Assert.Equal(New String() {"POk", "저장할 자료가 없습니다."}, seen.Take(2).ToArray())

            ' No exception at all: the error dialog shows the message.
            WithDialog(Function()
                           ' A Nothing exception still opens the POkEx error box with the message
                           ' given.
                           Czz_Ctl_Message.DisplayMsg(CType(Nothing, Exception), "저장 중 오류", , , owner)
                           Return Nothing
                       End Function, "btn_OK", seen)
            Assert.Equal(New String() {"POkEx", "저장 중 오류"}, seen.Take(2).ToArray())

            ' A HelpLink that is no number fails the dialog, and the backdrop still goes.
            WithDialog(Function()
                           Czz_Ctl_Message.DisplayMsg(New Exception("[SaveData@CCFORM01]") With {.HelpLink = "http://help"}, , , , owner)
                           Return Nothing
                       End Function, "btn_OK", seen)
            ' After the failing dialog no Czz_Ctl_BottomLayerOut backdrop is left open.
            Assert.Empty(Application.OpenForms.OfType(Of Czz_Ctl_BottomLayerOut)())
        End Using
    End Sub

    ' The report form as a screen opens it, in the client domain (its session there): a screenshot in bitmapStream,
    ' the screen name as subject, then 발송; the "sent" message box that follows is closed by a timer.
    <Fact>
    Public Sub ErrorReportMailArrivesAtTheSmtpSink()
        SeedUsers()
        ' Mail files are numbered .eml files; counting them first makes the new one number before
        ' + 1.
        Dim mailDir As String = RepoPath("stubs/SmtpSink/mail")
        Dim before As Integer = If(Directory.Exists(mailDir), Directory.GetFiles(mailDir, "*.eml").Length, 0)
        InClient(AddressOf SendErrorReportWork)
        Dim mail As String = Nothing
        ' Polls up to 50 times 100 ms, 5 s in all, for the mail to be written.
        For i As Integer = 1 To 50
            If Directory.Exists(mailDir) AndAlso Directory.GetFiles(mailDir, "*.eml").Length > before Then
                mail = File.ReadAllText(Path.Combine(mailDir, (before + 1) & ".eml"))
                Exit For
            End If
            Threading.Thread.Sleep(100)
        Next
        Assert.NotNull(mail)
        Assert.Contains("To: admin@support-desk.example", mail)
        Assert.Contains("<ccuser@milaria.test>", mail)
        Assert.Contains("Subject: CCFORM01", mail)
        ' The screenshot is attached under a file name made of a yyyy-MM-dd date and .jpg.
        Assert.Matches("name=""?\d{4}-\d{2}-\d{2}\.jpg", mail)
    End Sub

    Private Shared Sub SendErrorReportWork()
        AuthClient.SetUserInfo("CCUSER", "CCD1", "", Site)
        ' The timer closes the modal "sent" box that follows sending, which would otherwise block.
        Using frm As New frmErrorMsg, shot As New Bitmap(8, 8), tm As New Timer With {.Interval = 200}
            ' An 8 by 8 JPEG is enough to fill bitmapStream for the attachment.
            shot.Save(frm.bitmapStream, Imaging.ImageFormat.Jpeg)
            frm.strDS_FORM = "CCFORM01"
            frm.Show()
            AddHandler tm.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToArray()
                                        f.DialogResult = DialogResult.OK
                                    Next
                                End Sub
            tm.Start()
            ' Clicking btnSend runs the send on this thread.
            ControlTests.Raise(frm.Controls.Find("btnSend", True)(0), "OnClick", EventArgs.Empty)
        End Using
    End Sub

    <Fact>
    Public Sub AmtCommaAddAndMinusKeepSignAndDecimals()
        ' Grouping by thousands keeps the sign and the decimals as written ("-1234.50" keeps its
        ' ".50"); a Double 1234.5 gives "1,234.5", and "12a" comes back unchanged.
        Assert.Equal(New String() {"1,234,567", "-1,234.50", "1,234.5", "999", "0", "12a"},
                     New String() {Milaria.Library.GlobalLibrary.AmtCommaAdd("1234567"), Milaria.Library.GlobalLibrary.AmtCommaAdd("-1234.50"),
                                   Milaria.Library.GlobalLibrary.AmtCommaAdd(1234.5R), Milaria.Library.GlobalLibrary.AmtCommaAdd(999),
                                   Milaria.Library.GlobalLibrary.AmtCommaAdd("0"), Milaria.Library.GlobalLibrary.AmtCommaAdd("12a")})
        ' AmtCommaMinus only removes the commas, leaving sign and decimals, so the result converts
        ' back to the same Double.
        Assert.Equal("-1234567.5", Milaria.Library.GlobalLibrary.AmtCommaMinus("-1,234,567.5"))
        Assert.Equal(-1234567.5R, CDbl(Milaria.Library.GlobalLibrary.AmtCommaMinus("-1,234,567.5")))
    End Sub

    ' The zip-code check of the post-code dialog: the digits of the text, then all digits or refused.
    <Fact>
    Public Sub CheckNumericTakesDigitsOnlyUnlessToldOtherwise()
        ' RetrunOnlyNumeric keeps only the digits, e.g. "123-45" gives "12345".
        Assert.Equal("12345", Milaria.Library.GlobalLibrary.RetrunOnlyNumeric("123-45"))
        Assert.True(Milaria.Library.GlobalLibrary.CheckNumeric("12345", False, ""))
        Assert.False(Milaria.Library.GlobalLibrary.CheckNumeric("false", False, ""))
        Assert.False(Milaria.Library.GlobalLibrary.CheckNumeric("", False, ""))
        ' With decimals not allowed, "12.5" is refused.
        Assert.False(Milaria.Library.GlobalLibrary.CheckNumeric("12.5", False, ""))
        ' Allowing decimals and "-" as an extra character accepts "-12.5"; "1.2.5" with two points
        ' is refused.
        Assert.True(Milaria.Library.GlobalLibrary.CheckNumeric("-12.5", True, "-"))
        Assert.False(Milaria.Library.GlobalLibrary.CheckNumeric("1.2.5", True, ""))
    End Sub

    <Fact>
    Public Sub AesRoundTripsAndSha512IsTheHexTheLoginCompares()
        Dim enc As String = Czz_Lib_Cryptography.GetAESEncrypt("홍길동 010-1234")
        Assert.NotEqual("홍길동 010-1234", enc)
        ' Encrypting the same text twice gives the same result.
        Assert.Equal(enc, Czz_Lib_Cryptography.GetAESEncrypt("홍길동 010-1234"))
        Assert.Equal("홍길동 010-1234", Czz_Lib_Cryptography.GetAESDecrypt(CObj(enc)))
        ' DBNull decrypts to an empty string.
        Assert.Equal("", Czz_Lib_Cryptography.GetAESDecrypt(DBNull.Value))
        ' The expected digest is given in lower case and upper-cased to match the hex GetSHA512
        ' returns.
        Assert.Equal(("ddaf35a193617abacc417349ae20413112e6fa4e89a97ea20a9eeee64b55d39a" &
                      "2192992a274fc1a836ba3c23a3feebbd454d4423643ce80e2a9ac94fa54ca49f").ToUpper(), Czz_Lib_Cryptography.GetSHA512("abc"))
    End Sub

#End Region

End Class
