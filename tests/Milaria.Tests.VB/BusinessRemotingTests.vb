Imports System.Runtime.Remoting
Imports Milaria.Business
Imports Milaria.Library
Imports Xunit

' The business objects through the IIS stand-in (stubs/RemoteHost, 127.0.0.1:80), reached and called as the
' client does, on rows each test writes first through the SQL Server stand-in. Needs stubs/start.
Public Class BusinessRemotingTests
    ''' <summary>
    ''' The site code passed as the first argument of every business call; the common-select test
    ''' expects a connection for it and none for "NOSITE".
    ''' </summary>
    Private Const Site As String = "TELTAVAN"
    ''' <summary>
    ''' The user every test writes its rows for; tests delete or replace rows keyed on this id
    ''' first, so a rerun starts from the same data.
    ''' </summary>
    Private Const UserId As String = "BZUSER"

    ' A proxy at http://127.0.0.1/<host>/<Type>.rem: New as the client does when the type is registered (by the program's
    ' own code in another test of this process), else through Activator.GetObject, so that a later registration by the
    ' program's code does not find the type already redirected.
    Private Shared Function Remote(Of T As New)(Optional ByVal host As String = "IISRemoteHost") As T
        Dim url As String = "http://127.0.0.1/" & host & "/" & GetType(T).Name & ".rem"
        ' IsWellKnownClientType gives this AppDomain's client registration entry for the type, or
        ' Nothing when the type is not registered.
        Dim entry As WellKnownClientTypeEntry = RemotingConfiguration.IsWellKnownClientType(GetType(T))
        ' New on a registered type yields a proxy to the registered URL, so it is used only when
        ' that URL is the one wanted; a registration pointing at another host would otherwise send
        ' the calls there.
        If entry IsNot Nothing AndAlso entry.ObjectUrl = url Then Return New T
        ' GetObject makes a proxy without registering anything, so the type stays free for a later
        ' RegisterWellKnownClientType in this domain.
        Return CType(Activator.GetObject(GetType(T), url), T)
    End Function

    ' Parameter XML of one section: name/value pairs, VarChar (Int for Integer values).
    Private Shared Function Xml(ByVal kind As clsParamBuilder.BuilderParamType, ByVal ParamArray pairs() As Object) As String
        ' kind picks the section (select, insert, update or delete) that Render writes.
        Dim b As New clsParamBuilder(kind)
        ' pairs alternate name and value, so each step of 2 reads a name at i and its value at i +
        ' 1; the count must be even or pairs(i + 1) runs past the end.
        For i As Integer = 0 To pairs.Length - 1 Step 2
            ' An Integer value goes in as SqlDbType.Int with size 4 and every other value as
            ' VarChar with size 0; for example "@NO_ORDER", 1 becomes an Int of size 4 and
            ' "@NM_FOLDER", "업무" a VarChar.
            b.Add(pairs(i), ParameterDirection.Input, 0, 0, If(TypeOf pairs(i + 1) Is Integer, 4, 0), If(TypeOf pairs(i + 1) Is Integer, SqlDbType.Int, SqlDbType.VarChar), pairs(i + 1))
        Next
        ' The rendered XML string is what SelectData and SaveData take as their parameter
        ' argument.
        Return b.Render()
    End Function

    ''' <summary>
    ''' Shorthand for select-section parameters, which most calls below use.
    ''' </summary>
    Private Shared Function Sel(ByVal ParamArray pairs() As Object) As String
        Return Xml(clsParamBuilder.BuilderParamType.SelectParameters, pairs)
    End Function

    ' User BZUSER (password pw1234) in departments BZD1, BZD2 of corporation BZC, group BZG with read right on BZFORM01;
    ' module Q91 of system Q9.
    Private Shared Sub SeedUser()
        ' REPLACE INTO overwrites any row with the same key, so SeedUser can run before each test
        ' and again on later runs without duplicate-key errors.
        Exec("REPLACE INTO CZZ_CORP (CD_CORP, DS_CORP) VALUES ('BZC', '비즈 법인')")
        Exec("REPLACE INTO CZZ_DEPT (CD_DEPT, DS_DEPT, CD_CORP, CD_LOGIN_DEPT) VALUES ('BZD1', '비즈 일팀', 'BZC', ''), ('BZD2', '비즈 이팀', 'BZC', '')")
        ' The password is stored as a SHA2 512 hash made by the database, so both the plain
        ' "pw1234" given to GetGyumJikInfo and the client-made hex of the login test must match
        ' it.
        Exec("REPLACE INTO CZZ_USER (ID_USER, DS_HNAME, NO_PASSWORD, YN_LOGINDENY, CD_SECURITY) VALUES (@p0, '비즈 사용자', SHA2('pw1234', 512), 'N', '')", UserId)
        ' Two department rows with NO_ORDER 1 and 2; the GYUMJIK assertion expects BZD1 then BZD2
        ' in this order.
        Exec("REPLACE INTO CZZ_USERDEPT (ID_USER, CD_DEPT, NO_ORDER) VALUES (@p0, 'BZD1', 1), (@p0, 'BZD2', 2)", UserId)
        ' BZFORM02 gets no authority row below, so the menu test expects its menu entry to be left
        ' out.
        Exec("REPLACE INTO CZZ_FORM (ID_FORM, CD_MODULE, NM_FORM, NM_CAPTURE) VALUES ('BZFORM01', 'BZM', '비즈/화면', 'BZCAP'), ('BZFORM02', 'BZM', '권한 없는 화면', '')")
        Exec("REPLACE INTO CZZ_USERGROUP (ID_USER, ID_GROUP) VALUES (@p0, 'BZG')", UserId)
        ' Group BZG has read right 'R' on BZFORM01 only; the UserAuth and EisUserAuth checks read
        ' this 'R' back.
        Exec("REPLACE INTO CZZ_AUTHORITY (ID_GROUP, ID_FORM, GR_SEARCH, TY_AUTH) VALUES ('BZG', 'BZFORM01', '', 'R')")
        ' With no user-type row YN_GW reads 'N', until the login test inserts 'Y' for this user.
        Exec("DELETE FROM CZZ_USERTYPE WHERE ID_USER = @p0", UserId)
        ' Module Q91 of system Q9 is what GetModuleList("Q9") and the SystemMenu table are
        ' expected to return.
        Exec("REPLACE INTO CZZ_MODULE (CD_MODULE, NM_MODULE, CD_SYSTEM, NO_ORDER) VALUES ('Q91', '비즈 모듈', 'Q9', 1)")
    End Sub

    <Fact>
    Public Sub LoginInfoAnswersDepartmentsComponentsModulesAndDeployments()
        SeedUser()
        ' Component configuration of module BZ1: GetComponentsList is expected to give the host in
        ' column 1 of CONFIG and the object URI in column 0 of LIST.
        Exec("REPLACE INTO CZZ_COMCONFIG (CD_MODULE, NO_PORT, DS_HOST) VALUES ('BZ1', 50001, '127.0.0.1')")
        Exec("REPLACE INTO CZZ_COMLIST (CD_MODULE, DS_OBJECTURI, DS_TYPE) VALUES ('BZ1', 'Czz_Biz_Common_Select.rem', 'Milaria.Business.Czz_Biz_Common_Select, Milaria.Business.CommonCom')")
        ' Deployed on 2030-01-02, so the assembly is listed when the first date is 2030-01-01 and
        ' left out when it is 2030-01-03.
        Exec("REPLACE INTO CZZ_DEPLOYEMGT (CD_SYSTEM, NM_ASSEMBLY, NO_BUILD, DT_DEPLOY) VALUES ('DH', 'BZ.Deployed.dll', 7, '2030-01-02')")
        ' LoginInfo is reached on IISBaseHost, not on the default IISRemoteHost.
        Dim li As Czz_Biz_LoginInfo = Remote(Of Czz_Biz_LoginInfo)("IISBaseHost")
        ' Shows the object is a remoting proxy, so the calls below cross to the server rather than
        ' running locally.
        Assert.True(RemotingServices.IsTransparentProxy(li))

        ' Column 2 of GYUMJIK holds the department code, one row per department of the user.
        Dim ds As DataSet = li.GetGyumJikInfo(Site, UserId, "pw1234", Site)
        Assert.Equal(New String() {"BZD1", "BZD2"}, ds.Tables("GYUMJIK").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(2))).ToArray())
        ' A wrong password yields an empty table rather than an exception.
        Assert.Equal(0, li.GetGyumJikInfo(Site, UserId, "wrong", Site).Tables("GYUMJIK").Rows.Count)

        ds = li.GetComponentsList("BZ1", Site)
        Assert.Equal("127.0.0.1", ds.Tables("CONFIG").Rows(0)(1))
        Assert.Equal("Czz_Biz_Common_Select.rem", ds.Tables("LIST").Rows(0)(0))

        Assert.Equal("Q91", li.GetModuleList("Q9", Site).Tables(0).Rows(0)("CD_MODULE"))

        ' The newest start patch: the highest numbered folder of the server's D:\Erp.Net\StartPatch (beside the IIS stand-in).
        For Each n As String In {"3", "7", "12"}
            ' Folders 3, 7 and 12: the expected answer "12" shows the folders are compared as
            ' numbers, since as text "7" would rank above "12".
            IO.Directory.CreateDirectory(CommonCoreTests.RepoPath("stubs/RemoteHost/D:/Erp.Net/StartPatch/" & n))
        Next
        Assert.Equal("12", li.GetServerRecentlyVersion())

        ' Eight dates; only the first entry is varied below.
        Dim dates() As String = Enumerable.Repeat("2030-01-01", 8).ToArray()
        Assert.Contains("BZ.Deployed.dll", li.GetDeployedAssemList(dates, Site).Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("NM_ASSEMBLY"))))
        ' Moving the first date from 2030-01-01 to 2030-01-03, past the DT_DEPLOY of 2030-01-02,
        ' is expected to drop the assembly from the list.
        dates(0) = "2030-01-03"
        Assert.DoesNotContain("BZ.Deployed.dll", li.GetDeployedAssemList(dates, Site).Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("NM_ASSEMBLY"))))
        ' With seven dates the call fails with the wrapped message and an IndexOutOfRangeException
        ' inside, so the method reads an eighth entry by index.
        Dim ex = Assert.ThrowsAny(Of Exception)(Function() li.GetDeployedAssemList(dates.Take(7).ToArray(), Site))
        Assert.Equal("배포된 어셈블리의 리스트 조회 중 오류가 발생하였습니다.", ex.Message)
        Assert.IsType(Of IndexOutOfRangeException)(ex.InnerException)
    End Sub

    <Fact>
    Public Sub LoginObjectsCheckTheHashedPasswordTheGroupwareTypeAndThePassword()
        SeedUser()
        ' BitConverter gives uppercase pairs such as "AB-CD", and removing the dashes leaves 128
        ' hex characters; the login with @YN_ENCRYPT 'Y' compares this hex with the stored hash.
        Dim sha As String = BitConverter.ToString(Security.Cryptography.SHA512.Create().ComputeHash(Text.Encoding.UTF8.GetBytes("pw1234"))).Replace("-", "")
        Dim std As Czz_Biz_GyumJik_Select_STD = Remote(Of Czz_Biz_GyumJik_Select_STD)()
        ' Returns the GYUMJIK row count: 2 means the login matched and returned both departments,
        ' 0 that it was refused.
        Dim login = Function(pwd As String, gw As String) As Integer
                        Dim ds As New DataSet
                        std.SelectData(Site, ds, "GYUMJIK", Sel("@ID_USER", UserId, "@ID_PASSWORD", pwd, "@YN_LOGINDENY", "N", "@YN_GW", gw, "@YN_ENCRYPT", "Y"))
                        Return ds.Tables("GYUMJIK").Rows.Count
                    End Function
        Assert.Equal(2, login(sha, "N"))
        ' Drops the first character and appends "0": same length, different hash, so no rows.
        Assert.Equal(0, login(sha.Substring(1) & "0", "N"))
        ' An empty password with @YN_GW 'Y' is refused while the user has no user-type row.
        Assert.Equal(0, login("", "Y"))

        Dim userType As Czz_Biz_User_Type_Select = Remote(Of Czz_Biz_User_Type_Select)()
        Dim types As New DataSet
        userType.SelectData(Site, types, "USERTYPE", Sel("@ID_USER", UserId))
        Assert.Equal("N", types.Tables("USERTYPE").Rows(0)("YN_GW"))
        ' Once YN_GW is 'Y' for this user, the same empty-password groupware login returns both
        ' departments.
        Exec("REPLACE INTO CZZ_USERTYPE (ID_USER, YN_GW) VALUES (@p0, 'Y')", UserId)
        Assert.Equal(2, login("", "Y"))

        Dim check As Czz_Biz_CheckPwd_Select = Remote(Of Czz_Biz_CheckPwd_Select)()
        ' CheckPwd takes the plain password: YN_CHECK is expected to be 'Y' for "pw1234" and 'N'
        ' for "pw12345".
        For Each pair In {Tuple.Create("pw1234", "Y"), Tuple.Create("pw12345", "N")}
            Dim ds As New DataSet
            check.SelectData(Site, ds, "CHECK", Sel("@ID_USER", UserId, "@ID_PASSWORD", pair.Item1))
            Assert.Equal(pair.Item2, ds.Tables("CHECK").Rows(0)("YN_CHECK"))
        Next
    End Sub

    <Fact>
    Public Sub CommonSelectRunsTheNamedProcedureOnTheFlagDatabase()
        ' Only the help row is needed, so no SeedUser here.
        Exec("REPLACE INTO CZZ_FORM_HELP (CD_MODULE, ID_FORM, NM_WEBHELP) VALUES ('BZM', 'BZFORM01', 'bz_help.htm')")
        Dim common As Czz_Biz_Common_Select = Remote(Of Czz_Biz_Common_Select)()
        Dim param As String = Sel("@CD_MODULE", "BZM", "@ID_FORM", "BZFORM01")
        Dim ds As New DataSet
        ' The fifth argument names the procedure to run; with an empty sixth argument the site in
        ' the first argument picks the database.
        common.SelectData(Site, ds, "HELP", param, "SCZZ_DOTNET_FORM_HELP_SELECT", "")
        Assert.Equal("bz_help.htm", ds.Tables("HELP").Rows(0)("NM_WEBHELP"))

        ds = New DataSet
        ' An unknown first site with Site as the sixth argument still finds the row, so the sixth
        ' argument's database is used when it is given.
        common.SelectData("NOSITE", ds, "HELP", param, "SCZZ_DOTNET_FORM_HELP_SELECT", Site)
        Assert.Equal(1, ds.Tables("HELP").Rows.Count)
        ' With neither site known the error carries the method tag, and its base exception reports
        ' that the connection string does not exist.
        Dim ex = Assert.ThrowsAny(Of Exception)(Sub() common.SelectData("NOSITE", New DataSet, "HELP", param, "SCZZ_DOTNET_FORM_HELP_SELECT", ""))
        Assert.StartsWith("자료 조회간 오류가 발생했습니다![SelectData@Milaria.Business.Czz_Biz_Common_Select]", ex.Message)
        Assert.Contains("지정하신 연결 문자열이 존재하지 않읍니다", ex.GetBaseException().Message)
    End Sub

    <Fact>
    Public Sub CodeFindSelectDescribesTheProcedureThenSearchesPageByPage()
        SeedUser()
        Dim find As Czz_Biz_CodeFind_Select = Remote(Of Czz_Biz_CodeFind_Select)()
        Dim meta As New DataSet
        Dim describe As New clsParamBuilder(clsParamBuilder.BuilderParamType.SelectParameters)
        ' The one parameter of the describe call is the name of the procedure whose parameters are
        ' wanted.
        describe.Add("@procedure_name", ParameterDirection.Input, 0, 0, 0, SqlDbType.NVarChar, "SCZZ_TEST_DEPT_CODEFIND")
        ' The String() overload describes the named procedure; the rows tell the code-find dialog
        ' how to build the later search.
        find.SelectData(Site, meta, "", New String() {describe.Render()}, Site)
        Dim rows = meta.Tables(0).Rows.Cast(Of DataRow).ToList()
        ' The first row is expected to have COLUMN_TYPE 5, and the rows after it list the
        ' parameters in order.
        Assert.Equal(5, CInt(rows(0)("COLUMN_TYPE")))
        Assert.Equal({"@TY_GUBUN", "@CN_ROW", "@VALUE", "@MIN_VALUE", "@CD_CORP"}, rows.Skip(1).Select(Function(r) CStr(r("COLUMN_NAME"))).ToArray())
        ' rows(2) is @CN_ROW, the one INT parameter.
        Assert.Equal("INT", CStr(rows(2)("TYPE_NAME")).ToUpper())

        ' The search parameters as the code-find dialog builds them from the description.
        Dim search = Function(minValue As String) As String()
                         Dim b As New clsParamBuilder(clsParamBuilder.BuilderParamType.SelectParameters)
                         ' Values line up with the described parameters: @TY_GUBUN "1", @CN_ROW
                         ' "1", @VALUE "BZD", @MIN_VALUE minValue, @CD_CORP "BZC".
                         Dim values() As String = {"1", "1", "BZD", minValue, "BZC"}
                         For i As Integer = 1 To rows.Count - 1
                             ' TYPE_NAME decides the type: INT becomes SqlDbType.Int and anything
                             ' else VarChar, as the dialog does.
                             b.Add(rows(i)("COLUMN_NAME"), ParameterDirection.Input, 0, 0, 0, If(CStr(rows(i)("TYPE_NAME")).ToUpper = "INT", SqlDbType.Int, SqlDbType.VarChar), values(i - 1))
                         Next
                         Dim ds As New DataSet
                         find.SelectData(Site, ds, "", b.Render(), "SCZZ_TEST_DEPT_CODEFIND", "")
                         ' Column 1 of each result row holds the found code.
                         Return ds.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) CStr(r(1))).ToArray()
                     End Function
        ' @CN_ROW 1 gives one row per page; the page after "" is BZD1 and the page after "BZD1" is
        ' BZD2, so @MIN_VALUE carries the last code shown.
        Assert.Equal({"BZD1"}, search(""))
        Assert.Equal({"BZD2"}, search("BZD1"))
    End Sub

    <Fact>
    Public Sub SessionObjectsAnswerUserInfoAlarmConfigAuthorityPostCodeAndServerDate()
        SeedUser()
        Exec("REPLACE INTO CZZ_USERINFO (ID_USER, CD_INFO, DS_VALUE) VALUES (@p0, 'ERP_TITLENAME', '비즈 ERP'), ('*', 'NO_FTPPORT', '2121')", UserId)
        Exec("REPLACE INTO CZZ_ALARMMESSAGE (ID_USER, MESSAGE, YN_UPDATE_SHOW, ASM_UPDATE, LN_JUDOINTERVAL, APP_STATE) VALUES (@p0, '알림', 'Y', 'A.dll', '60', '1|2|0|0|0|0|0|0|0|3')", UserId)
        Exec("REPLACE INTO CZZ_CONFIG (CD_SYSTEM, CD_CODE, DS_VALUE) VALUES ('BZ', 'YN_TEST', 'Y')")
        Exec("REPLACE INTO CZZ_POST (ZIPCODE, ADDRESS, DS_RANGE) VALUES ('135-980', '서울 비즈구 가동', '1~99')")
        ' who is shared by the Authority and AlarmMessage calls below.
        Dim who As String = Sel("@ID_USER", UserId, "@CD_DEPT", "BZD2", "@USER_IP", "10.0.0.9")

        Dim ds As New DataSet
        Remote(Of Czz_Biz_Authority_Select)().SelectData(Site, ds, "", who)
        Dim info As DataRow = ds.Tables(0).Rows(0)
        ' 189 columns; the positional reads below depend on this layout: 0 user, 2 IP, 5
        ' department code, 6 department name, 178 ERP title.
        Assert.Equal(189, info.Table.Columns.Count)
        Assert.Equal({UserId, "10.0.0.9", "BZD2", "비즈 이팀"}, {info(0), info(2), info(5), info(6)})
        ' NO_FTPPORT comes from the row whose ID_USER is '*', which is expected to apply to this
        ' user too.
        Assert.Equal({"비즈 ERP", "2121"}, {info(178), info("NO_FTPPORT")})
        ds = New DataSet
        ' A department the user does not belong to gives no row.
        Remote(Of Czz_Biz_Authority_Select)().SelectData(Site, ds, "", Sel("@ID_USER", UserId, "@CD_DEPT", "OTHER", "@USER_IP", ""))
        Assert.Equal(0, ds.Tables(0).Rows.Count)

        ds = New DataSet
        Remote(Of Czz_Biz_AlarmMessage_Select)().SelectData(Site, ds, "UserInfo", who)
        ' The whole ItemArray is compared, so the result has exactly these five columns in this
        ' order.
        Assert.Equal({"알림", "Y", "A.dll", "60", "1|2|0|0|0|0|0|0|0|3"}, ds.Tables("UserInfo").Rows(0).ItemArray)

        ds = New DataSet
        Remote(Of Czz_Biz_Config_Select)().SelectData(Site, ds, "Result", "<ParametersInfo />")
        ' Keys are CD_SYSTEM followed by CD_CODE, so 'BZ' and 'YN_TEST' are found as "BZYN_TEST".
        Assert.Equal("Y", ds.Tables("Result").Rows.Cast(Of DataRow).Single(Function(r) CStr(r(0)) = "BZYN_TEST")(1))

        ds = New DataSet
        Remote(Of Czz_Biz_GetDate_Select)().SelectData(Site, ds, "Result", "<ParametersInfo />")
        ' The server date comes as text in yyyy-MM-dd HH:mm:ss; the five-minute window allows for
        ' clock difference between database and test machine.
        Dim serverTime As Date = Date.ParseExact(CStr(ds.Tables("Result").Rows(0)(0)), "yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
        Assert.InRange(serverTime, Now.AddMinutes(-5), Now.AddMinutes(5))

        For Each dept In {"BZD1", "OTHER"}
            ds = New DataSet
            Remote(Of Czz_Biz_UserAuth_Select)().SelectData(Site, ds, "", Sel("@ID_USER", UserId, "@CD_DEPT", dept, "@ID_FORM", "BZFORM01"))
            ' Column 3 of Authority is TY_AUTH: 'R' for BZD1, no rows for a department the user
            ' lacks.
            Assert.Equal(If(dept = "BZD1", {"R"}, {}), ds.Tables("Authority").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(3))).ToArray())
        Next
        ds = New DataSet
        Remote(Of Czz_Biz_EisUserAuth_Select)().SelectData(Site, ds, "", Sel("@ID_USER", UserId, "@ID_FORM", ""))
        ' An empty @ID_FORM still returns the user's right on BZFORM01.
        Assert.Equal({"BZFORM01", "R"}, {ds.Tables("Authority").Rows(0)("ID_FORM"), ds.Tables("Authority").Rows(0)("TY_AUTH")})

        Dim post As Czz_Biz_PostCode_Select = Remote(Of Czz_Biz_PostCode_Select)()
        ds = New DataSet
        ' The String() overload with a Nothing second element; the last argument picks the search,
        ' "address" here and "Zip" below.
        post.SelectData(Site, ds, "Address", New String() {Sel("@Address", "비즈구 가동"), Nothing}, "address")
        Assert.Equal("135-980", ds.Tables("Address").Rows(0)("ZIPCODE"))
        ds = New DataSet
        ' The zip code is given without its hyphen and still matches the stored "135-980".
        post.SelectData(Site, ds, "ZipCode", New String() {Sel("@ZIPCODE", "135980")}, "Zip")
        Assert.Equal("서울 비즈구 가동", ds.Tables("ZipCode").Rows(0)("Address"))
    End Sub

    <Fact>
    Public Sub MainMenuAndFavouriteFolderSavedByInsertUpdateDelete()
        SeedUser()
        ' BZM1 is a folder with BZM2 (BZFORM01) and BZM3 (BZFORM02, no right) under it.
        Exec("REPLACE INTO CZZ_MENU (CD_SYSTEM, ID_MENU, ID_PARENT, NM_MENU, ID_FORM, NO_ORDER) VALUES ('Q9', 'BZM1', '', '비즈 폴더', '', 1), ('Q9', 'BZM2', 'BZM1', '비즈 화면', 'BZFORM01', 2), ('Q9', 'BZM3', 'BZM1', '권한 없음', 'BZFORM02', 3)")
        ' Favourites are emptied so FavorFolderMenu starts with no rows.
        Exec("DELETE FROM CZZ_MYMENU WHERE ID_USER = @p0", UserId)
        Exec("DELETE FROM CZZ_MYFOLDER WHERE ID_USER = @p0", UserId)
        Dim menu As Czz_Biz_MainMenu_Select = Remote(Of Czz_Biz_MainMenu_Select)()
        Dim load = Function() As DataSet
                       Dim ds As New DataSet
                       menu.SelectData(Site, ds, "", Sel("@ID_USER", UserId, "@CD_DEPT", "BZD1", "@CD_SYSTEM", "Q9"))
                       Return ds
                   End Function
        Dim menus As DataSet = load()
        ' BZM3 is expected to be missing because its form has no authority row.
        Assert.Equal({"BZM1", "BZM2"}, menus.Tables("Menu").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("ID_MENU"))).ToArray())
        ' Column 3 of a Menu row is ID_FORM, the column ExampleMain's menu grid refers to.
        Assert.Equal("BZFORM01", menus.Tables("Menu").Rows(1)(3))
        Assert.Contains("Q91", menus.Tables("SystemMenu").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("CD_MODULE"))))
        Assert.Equal(0, menus.Tables("FavorFolderMenu").Rows.Count)

        Dim folder As Czz_Biz_MyFolder_Save = Remote(Of Czz_Biz_MyFolder_Save)()
        Assert.Equal(1, folder.SaveData(Site, Xml(clsParamBuilder.BuilderParamType.InsertParameters, "@ID_USER", UserId, "@NM_FOLDER", "즐겨찾기", "@NO_ORDER", 1)))
        ' The folder number is assigned on insert and read back, since the update and the menu
        ' insert need it.
        Dim no As Integer = CInt(load().Tables("FavorFolderMenu").Rows(0)("NO_FOLDER"))
        Assert.Equal(1, folder.SaveData(Site, Xml(clsParamBuilder.BuilderParamType.UpdateParameters, "@ID_USER", UserId, "@NO_FOLDER", no, "@NM_FOLDER", "업무", "@NO_ORDER", 2)))
        Assert.Equal(1, Remote(Of Czz_Biz_MyMenu_Save)().SaveData(Site, Xml(clsParamBuilder.BuilderParamType.InsertParameters, "@ID_USER", UserId, "@NO_FOLDER", no, "@ID_FORM", "BZFORM01", "@NO_ORDER", 1)))
        Dim favour As DataTable = load().Tables("FavorFolderMenu")
        Assert.Equal({"업무", "비즈/화면"}, favour.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("NM_MENU"))).ToArray())
        ' A favourite menu's parent is "F" followed by the folder number, e.g. folder 1 gives
        ' "F1", tying menu rows to folder rows in one table.
        Assert.Equal("F" & no, favour.Rows(1)("ID_PARENT"))
        folder.SaveData(Site, Xml(clsParamBuilder.BuilderParamType.DeleteParameters, "@ID_USER", UserId, "@NO_FOLDER", no))
        ' Deleting the folder leaves no favourite rows, its menu entry included.
        Assert.Equal(0, load().Tables("FavorFolderMenu").Rows.Count)
    End Sub

    <Fact>
    Public Sub PortletsFollowTheUserSettingAndTheMainImageComesBackAsBytes()
        Exec("REPLACE INTO CZZ_CONTENT (ID_CONTENT, NM_CONTENT, NO_ORDER) VALUES ('BZC1', '비즈 공지', 1), ('BZC2', '비즈 일정', 2)")
        Exec("REPLACE INTO CZZ_CONTENT_DATA (ID_CONTENT, NO_SEQ, DS_TITLE, DS_LINK, DT_REG) VALUES ('BZC1', 1, '공지 제목', '/DocHelp/bz.htm', NOW()), ('BZC2', 1, '일정 제목', '', NOW())")
        ' Starts with no portlet choices for the user.
        Exec("DELETE FROM CZZ_USERCONTENT WHERE ID_USER = @p0", UserId)
        ' Chooses BZC1 at position 1; BZC2 stays unchosen.
        Remote(Of Czz_Biz_MainMenuSetting_Save)().SaveData(Site, Xml(clsParamBuilder.BuilderParamType.InsertParameters, "@ID_USER", UserId, "@ID_CONTENT", "BZC1", "@NO_POSITION", 1))
        Dim ds As New DataSet
        Remote(Of Czz_Biz_MainMenuSetting_Select)().SelectData(Site, ds, "", Sel("@ID_USER", UserId))
        Assert.Equal("BZC1", ds.Tables("CONTENTSETTING").Rows(0)("ID_CONTENT"))
        Assert.Equal("Y", ds.Tables("CONTENTMENU").Rows.Cast(Of DataRow).Single(Function(r) CStr(r("ID_CONTENT")) = "BZC1")("YN_SELECTED"))
        ds = New DataSet
        Remote(Of Czz_Biz_Portlet_Select)().SelectData(Site, ds, "", Sel("@ID_USER", UserId, "@ID_CONTENT", ""))
        ' Only the chosen content's data comes back.
        Assert.Equal({"공지 제목"}, ds.Tables("CONTENT").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("DS_TITLE"))).ToArray())
        ds = New DataSet
        Remote(Of Czz_Biz_PortletLink_Select)().SelectData(Site, ds, "LINK", Sel("@ID_USER", UserId, "@ID_CONTENT", "BZC1", "@NO_SEQ", 1))
        Assert.Equal("/DocHelp/bz.htm", ds.Tables("LINK").Rows(0)("DS_LINK"))

        ' Arbitrary bytes including 0, 255, 13 and 10, which a text round trip could alter.
        Dim image() As Byte = {&H89, &H50, &H4E, &H47, 0, 255, 13, 10}
        ' Base64 carries the bytes in the XML parameter; the select returns them as a Byte array,
        ' compared byte for byte below.
        Remote(Of Czz_Biz_ImgMain_Save)().SaveData(Site, Xml(clsParamBuilder.BuilderParamType.InsertParameters, "@ID_USER", UserId, "@IMG_MAIN", Convert.ToBase64String(image)))
        ds = New DataSet
        Remote(Of Czz_Biz_ImgMain_Select)().SelectData(Site, ds, "IMG", Sel("@ID_USER", UserId))
        Assert.Equal(image, ds.Tables("IMG").Rows(0)("IMG_MAIN"))
    End Sub

    <Fact>
    Public Sub LoginTraceIsClosedByLogoutAndUsageIsLogged()
        Exec("DELETE FROM CZZ_TRACELOGIN WHERE ID_USER = @p0", UserId)
        ' Each save below returns 1, the count of rows written.
        Assert.Equal(1, Remote(Of Czz_Biz_TraceLogin_Save)().SaveData(Site, Xml(clsParamBuilder.BuilderParamType.InsertParameters, "@ID_USER", UserId, "@CD_DEPT", "BZD1", "@IP_USER", "10.0.0.7")))
        Dim trace = Function() As DataRow
                        Dim ds As New DataSet
                        Remote(Of Czz_Biz_TraceLogin_Select)().SelectData(Site, ds, "TRACE", Sel("@ID_USER", UserId, "@DT_FR", Today.ToString("yyyyMMdd"), "@DT_TO", Today.ToString("yyyyMMdd")))
                        Return ds.Tables("TRACE").Rows(0)
                    End Function
        ' DT_LOGOUT stays empty until the logout is saved.
        Assert.Equal({"10.0.0.7", ""}, {trace()("IP_USER"), trace()("DT_LOGOUT")})
        ' The logout, keyed by user and IP, fills DT_LOGOUT of the open trace row.
        Assert.Equal(1, Remote(Of Czz_Biz_LogOut_Save)().SaveData(Site, Xml(clsParamBuilder.BuilderParamType.UpdateParameters, "@ID_USER", UserId, "@IP_USER", "10.0.0.7")))
        Assert.NotEqual("", trace()("DT_LOGOUT"))

        Assert.Equal(1, Remote(Of Czz_Biz_Using_Form_Save)().SaveData(Site, Xml(clsParamBuilder.BuilderParamType.InsertParameters, "@ID_USER", UserId, "@CD_DEPT", "BZD1", "@ID_FORM", "BZFORM01", "@IP_USER", "10.0.0.7")))
        Assert.Equal(1, Remote(Of Czz_Biz_Gw_Log_Save)().SaveData(Site, Xml(clsParamBuilder.BuilderParamType.InsertParameters, "@ID_USER", UserId, "@TY_LOG", "SSO", "@DS_LOG", "결재 연동", "@IP_USER", "10.0.0.7")))
    End Sub

    <Fact>
    Public Sub SmsQueuedThenListedAndCountedByStatus()
        Exec("DELETE FROM CRZ_SMSTRAN WHERE ID_USER = @p0", UserId)
        Assert.Equal(1, Remote(Of Czz_Biz_SMSList_Save)().SaveData(Site, Xml(clsParamBuilder.BuilderParamType.InsertParameters, "@ID_USER", UserId, "@NO_RECEIVE", "010-1234-5678", "@NO_SEND", "02-000-0000", "@DS_MESSAGE", "비즈 문자")))
        ' An empty @DT_TO is passed with today as @DT_FR.
        Dim period As String = Sel("@ID_USER", UserId, "@DT_FR", Today.ToString("yyyyMMdd"), "@DT_TO", "")
        Dim ds As New DataSet
        Remote(Of Czz_Biz_SMSList_Select)().SelectData(Site, ds, "SMS", period)
        ' The receiver number is expected back without hyphens, and CD_STATUS "0" for a queued
        ' message.
        Assert.Equal({"01012345678", "비즈 문자", "0"}, {ds.Tables("SMS").Rows(0)("NO_RECEIVE"), ds.Tables("SMS").Rows(0)("DS_MESSAGE"), ds.Tables("SMS").Rows(0)("CD_STATUS")})
        ds = New DataSet
        Remote(Of Czz_Biz_SMSResult_Select)().SelectData(Site, ds, "RESULT", period)
        ' One row per status with its count: status "0", one message.
        Assert.Equal({"0", "1"}, {CStr(ds.Tables("RESULT").Rows(0)("CD_STATUS")), CStr(ds.Tables("RESULT").Rows(0)("CN_SMS"))})
    End Sub

    <Fact>
    Public Sub WebHardIndexShowsTheUsersChoiceAfterChange()
        ' NO_INDEX above 9000, so the filter in chosen ignores every other row.
        Exec("REPLACE INTO CZZ_WEBHARD (NO_INDEX, NM_INDEX, DS_PATH) VALUES (9001, '비즈 웹하드1', '/bz1'), (9002, '비즈 웹하드2', '/bz2')")
        Exec("DELETE FROM CZZ_USER_WEBHARD WHERE ID_USER = @p0", UserId)
        Dim chosen = Function() As String()
                         Dim ds As New DataSet
                         Remote(Of Czz_Biz_WebHardIndex_Select)().SelectData(Site, ds, "", Sel("@ID_USER", UserId))
                         Return ds.Tables("CONTENT").Rows.Cast(Of DataRow).Where(Function(r) CInt(r("NO_INDEX")) > 9000).Select(Function(r) CStr(r("YN_SELECTED"))).ToArray()
                     End Function
        Assert.Equal({"N", "N"}, chosen())
        ' Setting index 9002 is expected to mark only it selected.
        Assert.Equal(1, Remote(Of Czz_Biz_WebHardChange)().SaveData(Site, Xml(clsParamBuilder.BuilderParamType.UpdateParameters, "@ID_USER", UserId, "@NO_INDEX", 9002)))
        Assert.Equal({"N", "Y"}, chosen())
    End Sub

    ' A screen named in full is taken as it is; a short name would be put under Milaria.Forms.
    <Fact>
    Public Sub CreateFormWithRegObjTakesAFullFormNameAsItIs()
        ' A full type name is passed with no owner form.
        Using f As Form = Milaria.Common.Czz_Ctl_RemotingConfig.CreateFormWithRegObj("Milaria.Forms", "Milaria.Forms.Czz_uif_VersionInfoDlg", Site, Nothing)
            Assert.IsType(Of Milaria.Forms.Czz_uif_VersionInfoDlg)(f)
        End Using
    End Sub

    <Fact>
    Public Sub GetTokenAsksTheSsoServiceOfTheSetting()
        Dim sso As Czz_Biz_Get_Token = Remote(Of Czz_Biz_Get_Token)()
        Dim answer As String = sso.Get_Token(UserId, "")
        ' The answer is "true:" followed by 32 lowercase hex characters; Substring(5) strips the
        ' prefix to leave the token.
        Assert.Matches("^true:[0-9a-f]{32}$", answer)
        Using web As New Net.WebClient
            ' The check service on port 8093 is expected to answer with the user the token was
            ' made for.
            Assert.Contains(UserId, web.DownloadString("http://127.0.0.1:8093/ngw/approval/sso/check?token=" & answer.Substring(5)))
        End Using
        ' A missing id comes back as a "false:" message string, not an exception.
        Assert.Equal("false:id is required", sso.Get_Token("", ""))
    End Sub
End Class
