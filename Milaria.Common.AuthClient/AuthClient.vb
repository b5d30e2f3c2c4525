' Keeps one user's session state in shared fields that any code in the process can read: the user
' row, department, site database codes, form permissions, alarm and approval data, and a
' configuration table. SetUserInfo has to run first. It sends an XML parameter block to a remote
' business component, stores the first result row in UserInfo, copies fixed positions into
' read-only properties, derives the database codes and then reloads the configuration. The later
' calls read the _CD_DBINFO, ID_USER and CD_DEPT values set there. SetUserAuth and SetEisUserAuth
' replace UserAuth with the matching permission row. The file also declares two enums and the
' generated My.Settings accessor.
Imports System.Windows.Forms
Imports Milaria.Business

Public Class AuthClient
    Public dtUserAuth As DataTable
    Const ucME As String = "@Milaria.Business.Czz_Ctl_AuthClient]"
    Private Shared _SecurityCode As String = String.Empty
    ''' <summary>
    ''' The setter does no checking, and the value is shared by every caller in the process.
    ''' </summary>
    Public Shared Property SecurityCode() As String
        Get
            Return AuthClient._SecurityCode
        End Get
        Set(ByVal Value As String)
            AuthClient._SecurityCode = Value
        End Set
    End Property
    ''' <summary>
    ''' Holds one value per column of the first row that SetUserInfo got back, in column order. The
    ''' property is read-only, but the list it returns can still be changed.
    ''' </summary>
    Private Shared _UserInfo As New ArrayList
    Public Shared ReadOnly Property UserInfo() As ArrayList
        Get
            Return _UserInfo
        End Get
    End Property
    ''' <summary>
    ''' SetAlarmMessage fills this by splitting the APP_STATE column on "|".
    ''' </summary>
    Private Shared _ApprovalInfo As New ArrayList
    Public Shared ReadOnly Property ApprovalInfo() As ArrayList
        Get
            Return _ApprovalInfo
        End Get
    End Property
    ''' <summary>
    ''' These UI references and flags are shared, so every form in the process sees the same
    ''' control, panel and settings.
    ''' </summary>
    Public Shared RefGrid As Control
    Public Shared IsMainMenuActive As Boolean = True
    Public Shared PnlMainMenu As Panel
    Public Shared RefGridWork As Control
    Public Shared TY_FromQuick As String = "N"     '빠른메뉴 작업여부 N/YX/YO
    Public Shared YN_EXL As String                  '엑셀사용YN
    Public Shared _Hash_Config As New Hashtable
    ''' <summary>
    ''' Reads a configuration value stored under the key sCD_SYSTEM followed directly by sCD_CODE,
    ''' so the two arguments are simply joined. The cache is reloaded only when bnlRefresh is True
    ''' and the stored "CZRELOAD" value is "TRUE".
    ''' </summary>
    Public Shared ReadOnly Property CONFIG_VALUE(ByVal sCD_SYSTEM As String, ByVal sCD_CODE As String, Optional ByVal bnlRefresh As Boolean = False) As String
        Get
            If bnlRefresh = True Then
                ' If there is no "CZRELOAD" key, the Hashtable returns Nothing, which compares
                ' unequal to "TRUE", so no reload happens.
                If _Hash_Config("CZRELOAD") = "TRUE" Then
                    ' sbLoad_Config clears the table before fetching, so a failed reload leaves
                    ' every key missing.
                    sbLoad_Config()
                End If
            End If

            ' A key that is not present returns Nothing instead of raising an error.
            Return _Hash_Config(sCD_SYSTEM + sCD_CODE)
        End Get
    End Property
    Private Shared _DeptList As New ArrayList
    Public Shared ReadOnly Property DeptList() As ArrayList
        Get
            Return _DeptList
        End Get
    End Property
    Private Shared _UserAuth As New ArrayList
    Public Shared ReadOnly Property UserAuth() As ArrayList
        Get
            Return _UserAuth
        End Get
    End Property
    ''' <summary>
    ''' Swaps in a different list object. A caller that kept the earlier UserAuth reference goes on
    ''' seeing the old list, and SetUserAuth later clears and fills whichever list is current.
    ''' </summary>
    Public Shared Sub ReOrganizeUserAuth(ByVal arrAuth As ArrayList)
        _UserAuth = arrAuth
    End Sub
    ''' <summary>
    ''' This property and the ones after it stay Nothing until SetUserInfo (or SetAlarmMessage for
    ''' the alarm fields) has run.
    ''' </summary>
    Private Shared _ID_USER As String
    Public Shared ReadOnly Property ID_USER() As String
        Get
            Return _ID_USER
        End Get
    End Property
    Private Shared _DS_HNAME As String
    Public Shared ReadOnly Property DS_HNAME() As String
        Get
            Return _DS_HNAME
        End Get
    End Property
    Private Shared _CD_DEPT As String
    Public Shared ReadOnly Property CD_DEPT() As String
        Get
            Return _CD_DEPT
        End Get
    End Property
    Private Shared _DS_DEPT As String
    Public Shared ReadOnly Property DS_DEPT() As String
        Get
            Return _DS_DEPT
        End Get
    End Property
    Private Shared _CD_DBINFO As String
    Public Shared ReadOnly Property CD_DBINFO() As String
        Get
            Return _CD_DBINFO
        End Get
    End Property
    Private Shared _CD_DBINFO_APP As String
    Public Shared ReadOnly Property CD_DBINFO_APP() As String
        Get
            Return _CD_DBINFO_APP
        End Get
    End Property
    Private Shared _CD_DBINFO_EIS As String
    Public Shared ReadOnly Property CD_DBINFO_EIS() As String
        Get
            Return _CD_DBINFO_EIS
        End Get
    End Property
    Private Shared _CD_DBINFO_B2B As String
    Public Shared ReadOnly Property CD_DBINFO_B2B() As String
        Get
            Return _CD_DBINFO_B2B
        End Get
    End Property
    Private Shared _CD_PREV_SYSTEM As String
    Public Shared ReadOnly Property CD_PREV_SYSTEM() As String
        Get
            Return _CD_PREV_SYSTEM
        End Get
    End Property
    ''' <summary>
    ''' sbRefreshAuthTable replaces this through its ByRef argument when SetUserAuth or
    ''' SetEisUserAuth runs.
    ''' </summary>
    Private Shared _AuthTable As DataTable
    Public Shared Property AuthTable() As DataTable
        Get
            Return _AuthTable
        End Get
        Set(ByVal Value As DataTable)
            _AuthTable = Value
        End Set
    End Property
    Private Shared _LocalIP As String
    Public Shared ReadOnly Property Local_IP() As String
        Get
            Return _LocalIP
        End Get
    End Property
    Private Shared _ERP_TITLENAME As String
    Public Shared ReadOnly Property ERP_TITLENAME() As String
        Get
            Return _ERP_TITLENAME
        End Get
    End Property


    ''' <summary>
    ''' This field and the three that follow are filled only by SetAlarmMessage, and only when it
    ''' gets a row back.
    ''' </summary>
    Private Shared _ALRAMMESSAGE As String
    Public Shared ReadOnly Property ALRAMMESSAGE() As String
        Get
            Return _ALRAMMESSAGE
        End Get
    End Property
    Private Shared _YN_UPDATE_SHOW As String
    Public Shared ReadOnly Property YN_UPDATE_SHOW() As String
        Get
            Return _YN_UPDATE_SHOW
        End Get
    End Property
    Private Shared _DS_UPDATE_LIST As String
    Public Shared ReadOnly Property DS_UPDATE_LIST() As String
        Get
            Return _DS_UPDATE_LIST
        End Get
    End Property
    Private Shared _LN_JUDOINTERVAL As String
    Public Shared ReadOnly Property LN_JUDOINTERVAL() As String
        Get
            Return _LN_JUDOINTERVAL
        End Get
    End Property
    ''' <summary>
    ''' Loads the user's row from the remote authority component and stores it in shared state.
    ''' Passing "TIMER" as strUserIP keeps the stored IP, although "TIMER" is still sent as the
    ''' parameter value.
    ''' </summary>
    Public Shared Sub SetUserInfo(ByVal strUserID As String, ByVal strDeptCode As String, Optional ByVal strUserIP As String = "", Optional ByVal strCD_Site As String = "TELTAVAN")
        Try
            Dim CO_AUTHORITY As Czz_Biz_Authority_Select
            Dim sql As String
            Dim ds As DataSet
            Dim i As Integer
            ' A "TIMER" call does not replace _LocalIP, so repeated calls keep the address from
            ' the first real call.
            If strUserIP <> "TIMER" Then
                _LocalIP = strUserIP
            End If
            CO_AUTHORITY = Czz_Ctl_RemotingConfig.CreateCOM("Milaria.Business.CommonCom", "Czz_Biz_Authority_Select")
            CO_AUTHORITY.SystemCode = strCD_Site
            ds = New DataSet()
            sql = "<ParametersInfo>" & _
                "<SelectParameters>" & _
                "<Parameters>" & _
                "<Parameter>" & _
                "<ParameterName>@ID_USER</ParameterName>" & _
                "<Direction>Input</Direction>" & _
                "<Precision>0</Precision>" & _
                "<Scale>0</Scale>" & _
                "<Size>15</Size>" & _
                "<SqlDbType>VarChar</SqlDbType>" & _
                "</Parameter>" & _
                "<Parameter>" & _
                "<ParameterName>@CD_DEPT</ParameterName>" & _
                "<Direction>Input</Direction>" & _
                "<Precision>0</Precision>" & _
                "<Scale>0</Scale>" & _
                "<Size>10</Size>" & _
                "<SqlDbType>VarChar</SqlDbType>" & _
                "</Parameter>" & _
                "<Parameter>" & _
                "<ParameterName>@USER_IP</ParameterName>" & _
                "<Direction>Input</Direction>" & _
                "<Precision>0</Precision>" & _
                "<Scale>0</Scale>" & _
                "<Size>15</Size>" & _
                "<SqlDbType>VarChar</SqlDbType>" & _
                "</Parameter>" & _
                "</Parameters>" & _
                "<Rows>" & _
                "<Row>" & _
                "<Value>" & strUserID & "</Value>" & _
                "<Value>" & strDeptCode & "</Value>" & _
                "<Value>" & strUserIP & "</Value>" & _
                "</Row>" & _
                "</Rows>" & _
                "</SelectParameters>" & _
                "</ParametersInfo>"
            ' The empty third argument means the result table is not given a name.
            CO_AUTHORITY.SelectData(strCD_Site, ds, "", sql)

            ' On the first call every column is appended. On later calls the values are
            ' overwritten by index, so each column keeps the same position in UserInfo.
            If UserInfo.Count > 0 Then
                For i = 0 To ds.Tables(0).Columns.Count - 1
                    ' During a refresh, a column whose caption contains "_SPACE" keeps its
                    ' previous value, unless the caption contains "CZ_SPACE". For example, a
                    ' caption "A_SPACE" is skipped, while "CZ_SPACE" and "NAME" are both updated.
                    If ds.Tables(0).Columns(i).Caption.ToString.LastIndexOf("_SPACE") < 0 Or ds.Tables(0).Columns(i).Caption.ToString.LastIndexOf("CZ_SPACE") > -1 Then
                        ' This needs at least one result row, and the list must already have as
                        ' many entries as there are columns. Otherwise the error is wrapped below.
                        UserInfo(i) = ds.Tables(0).Rows(0)(i)
                    End If
                Next
            Else
                For i = 0 To ds.Tables(0).Columns.Count - 1
                    UserInfo.Add(ds.Tables(0).Rows(0)(i))
                Next
            End If


            ' These fixed positions 0, 1, 5, 6 and 178 mean the result must have at least 179
            ' columns. With fewer, the index fails and the error is wrapped below.
            _ID_USER = UserInfo(0)
            _CD_DEPT = UserInfo(5)
            _DS_HNAME = UserInfo(1)
            _DS_DEPT = UserInfo(6)
            _ERP_TITLENAME = UserInfo(178)
            _CD_DBINFO = strCD_Site
            ' The derived codes are the site with a suffix, for example "TELTAVAN" gives
            ' "TELTAVANAPP", "TELTAVANEIS" and "TELTAVANB2B".
            _CD_DBINFO_APP = _CD_DBINFO & "APP"
            _CD_DBINFO_EIS = _CD_DBINFO & "EIS"
            _CD_DBINFO_B2B = _CD_DBINFO & "B2B"
            _CD_PREV_SYSTEM = "IESY"

            ' This has to come after _CD_DBINFO is set above, because sbLoad_Config uses it to
            ' choose the database.
            Call sbLoad_Config()
        Catch ex As Exception
            ' Any failure is rethrown with the original attached. UserInfo may already be partly
            ' overwritten when that happens.
            Throw New Exception("[SetUserInfo@Milaria.Business.Czz_Ctl_AuthClient]권한 데이터 조회 중 오류가 발생하였습니다.", ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Changes only the site code and its derived codes. The user data and the cached configuration
    ''' stay as they were until SetUserInfo or sbLoad_Config runs again.
    ''' </summary>
    Public Shared Sub SetDBINFO(ByVal strCD_Site As String)
        Try
            _CD_DBINFO = strCD_Site
            _CD_DBINFO_APP = _CD_DBINFO & "APP"
            _CD_DBINFO_EIS = _CD_DBINFO & "EIS"
            _CD_DBINFO_B2B = _CD_DBINFO & "B2B"
        Catch ex As Exception
            Throw New Exception("[SetDBINFO@Milaria.Business.Czz_Ctl_AuthClient]DSN Code 설정 중 오류가 발생하였습니다.", ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Sends the same three parameters to the alarm component. Unlike SetUserInfo, it sets no
    ''' SystemCode on the component and passes the site only to SelectData.
    ''' </summary>
    Public Shared Sub SetAlarmMessage(ByVal strUserID As String, ByVal strDeptCode As String, Optional ByVal strUserIP As String = "", Optional ByVal strCD_Site As String = "TELTAVAN")
        Try
            Dim CO_AUTHORITY As Czz_Biz_AlarmMessage_Select
            Dim sql As String
            Dim ds As DataSet
            Dim sMessage As String
            Dim i As Integer
            If strUserIP <> "TIMER" Then
                _LocalIP = strUserIP
            End If
            CO_AUTHORITY = Czz_Ctl_RemotingConfig.CreateCOM("Milaria.Business.CommonCom", "Czz_Biz_AlarmMessage_Select")
            ds = New DataSet()
            sql = "<ParametersInfo>" & _
                "<SelectParameters>" & _
                "<Parameters>" & _
                "<Parameter>" & _
                "<ParameterName>@ID_USER</ParameterName>" & _
                "<Direction>Input</Direction>" & _
                "<Precision>0</Precision>" & _
                "<Scale>0</Scale>" & _
                "<Size>15</Size>" & _
                "<SqlDbType>VarChar</SqlDbType>" & _
                "</Parameter>" & _
                "<Parameter>" & _
                "<ParameterName>@CD_DEPT</ParameterName>" & _
                "<Direction>Input</Direction>" & _
                "<Precision>0</Precision>" & _
                "<Scale>0</Scale>" & _
                "<Size>10</Size>" & _
                "<SqlDbType>VarChar</SqlDbType>" & _
                "</Parameter>" & _
                "<Parameter>" & _
                "<ParameterName>@USER_IP</ParameterName>" & _
                "<Direction>Input</Direction>" & _
                "<Precision>0</Precision>" & _
                "<Scale>0</Scale>" & _
                "<Size>15</Size>" & _
                "<SqlDbType>VarChar</SqlDbType>" & _
                "</Parameter>" & _
                "</Parameters>" & _
                "<Rows>" & _
                "<Row>" & _
                "<Value>" & strUserID & "</Value>" & _
                "<Value>" & strDeptCode & "</Value>" & _
                "<Value>" & strUserIP & "</Value>" & _
                "</Row>" & _
                "</Rows>" & _
                "</SelectParameters>" & _
                "</ParametersInfo>"
            CO_AUTHORITY.SelectData(strCD_Site, ds, "UserInfo", sql)
            ' With no rows, the alarm fields and ApprovalInfo keep their previous values.
            If ds.Tables(0).Rows.Count > 0 Then
                ' A database null in any of these columns fails the conversion to String, and the
                ' error is wrapped below.
                _ALRAMMESSAGE = ds.Tables(0).Rows(0)("MESSAGE")
                _YN_UPDATE_SHOW = ds.Tables(0).Rows(0)("YN_UPDATE_SHOW")
                _DS_UPDATE_LIST = ds.Tables(0).Rows(0)("ASM_UPDATE")
                _LN_JUDOINTERVAL = ds.Tables(0).Rows(0)("LN_JUDOINTERVAL")
                sMessage = ds.Tables(0).Rows(0)("APP_STATE")
                ApprovalInfo.Clear()
                ' For example, "3|0|1" gives the three entries "3", "0" and "1", while an empty
                ' string gives one empty entry. The split is done again on each pass but gives the
                ' same parts every time.
                For i = 0 To sMessage.Split("|"c).Length - 1
                    ApprovalInfo.Add(sMessage.Split("|"c)(i))
                Next
            End If
        Catch ex As Exception
            Throw New Exception("권한 데이터 조회 중 오류가 발생하였습니다.", ex)
        Finally
        End Try
    End Sub

    Public Shared Sub SetDept(ByVal strDeptCode As String)
        ' Reloads with the stored user, IP and site, so UserInfo, CD_DEPT and the configuration
        ' all reflect the new department. SetUserInfo must have run before this.
        Call SetUserInfo(_ID_USER, strDeptCode, _LocalIP, _CD_DBINFO)
    End Sub

    ''' <summary>
    ''' Because AuthTable is ByRef, the shared _AuthTable passed in by SetUserAuth is replaced by
    ''' the first returned table. An empty strForm is sent as an empty value.
    ''' </summary>
    Public Shared Sub sbRefreshAuthTable(ByRef AuthTable As DataTable, Optional ByVal strForm As String = "")
        Try
            Dim COM As Czz_Biz_UserAuth_Select
            Dim DS As DataSet
            Dim strSQL As String
            COM = Czz_Ctl_RemotingConfig.CreateCOM("Milaria.Business.CommonCom", "Czz_Biz_UserAuth_Select")
            COM.SystemCode = _CD_DBINFO
            DS = New DataSet
            strSQL = "<ParametersInfo><SelectParameters><Parameters>" _
                   & "<Parameter>" _
                   & "<ParameterName>@ID_USER</ParameterName><Direction>Input</Direction><Precision>0</Precision><Scale>0</Scale><Size>15</Size><SqlDbType>VarChar</SqlDbType>" _
                   & "</Parameter>" _
                   & "<Parameter>" _
                   & "<ParameterName>@CD_DEPT</ParameterName><Direction>Input</Direction><Precision>0</Precision><Scale>0</Scale><Size>10</Size><SqlDbType>VarChar</SqlDbType>" _
                   & "</Parameter>" _
                   & "<Parameter>" _
                   & "<ParameterName>@ID_FORM</ParameterName><Direction>Input</Direction><Precision>0</Precision><Scale>0</Scale><Size>50</Size><SqlDbType>VarChar</SqlDbType>" _
                   & "</Parameter>" _
                   & "</Parameters><Rows>" _
                   & "<Row><Value>" & ID_USER & "</Value><Value>" & CD_DEPT & "</Value><Value>" & strForm & "</Value></Row></Rows></SelectParameters></ParametersInfo>"
            COM.SelectData(CD_DBINFO, DS, "", strSQL)
            ' The caller's variable is assigned only after SelectData succeeds, so a failure
            ' leaves the previous table in place.
            AuthTable = DS.Tables(0)
        Catch ex As Exception
            Throw New Exception("[sbRefreshAuthTable@Milaria.Business.Czz_Ctl_AuthClient]", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike sbRefreshAuthTable, this sends only the user and form, with no department.
    ''' </summary>
    Public Shared Sub sbRefreshEisAuthTable(ByRef AuthTable As DataTable, Optional ByVal strForm As String = "")
        Try
            Dim COM As Czz_Biz_EisUserAuth_Select
            Dim DS As DataSet
            Dim strSQL As String
            COM = Czz_Ctl_RemotingConfig.CreateCOM("Milaria.Business.CommonCom", "Czz_Biz_EisUserAuth_Select")
            COM.SystemCode = _CD_DBINFO
            DS = New DataSet
            strSQL = "<ParametersInfo><SelectParameters><Parameters>" _
                   & "<Parameter>" _
                   & "<ParameterName>@ID_USER</ParameterName><Direction>Input</Direction><Precision>0</Precision><Scale>0</Scale><Size>15</Size><SqlDbType>VarChar</SqlDbType>" _
                   & "</Parameter>" _
                   & "<Parameter>" _
                   & "<ParameterName>@ID_FORM</ParameterName><Direction>Input</Direction><Precision>0</Precision><Scale>0</Scale><Size>50</Size><SqlDbType>VarChar</SqlDbType>" _
                   & "</Parameter>" _
                   & "</Parameters><Rows>" _
                   & "<Row><Value>" & ID_USER & "</Value><Value>" & strForm & "</Value></Row></Rows></SelectParameters></ParametersInfo>"
            COM.SelectData(CD_DBINFO, DS, "", strSQL)
            AuthTable = DS.Tables(0)
        Catch ex As Exception
            Throw New Exception("[sbRefreshAuthTable@Milaria.Business.Czz_Ctl_AuthClient]", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when a row has a non-empty TY_AUTH and its ID_FORM matches. UserAuth then holds
    ''' every column of that row in column order. Otherwise UserAuth gets five empty strings and the
    ''' result is False.
    ''' </summary>
    Public Shared Function SetUserAuth(ByVal strID_FORM As String, Optional ByVal Refresh As Boolean = False) As Boolean
        Try


            If strID_FORM.ToUpper.StartsWith("MILARIA.FORMS.") Then
                ' Mid is 1-based, so starting at 15 skips the 14-character prefix. For example,
                ' "Milaria.Forms.Frm01" becomes "Frm01". A length past the end is allowed.
                strID_FORM = Mid(strID_FORM, 15, strID_FORM.Length)
            End If

            ' Clearing first means a failed lookup leaves the list empty, which the Catch block
            ' repeats.
            _UserAuth.Clear()

            ' The table is always reloaded, even when Refresh is True.
            sbRefreshAuthTable(_AuthTable, strID_FORM)

            Dim dr As DataRow
            Dim i As Integer
            ' When Refresh is True, nothing is searched, so the result is always False with five
            ' blank entries.
            If Refresh = False Then
                For Each dr In _AuthTable.Rows
                    ' A row whose TY_AUTH is empty is skipped even when its form name matches.
                    If Len(dr("TY_AUTH")) > 0 Then
                        ' Both names are upper-cased, so a form name matches in any case.
                        If UCase(dr("ID_FORM")) = UCase(strID_FORM) Then
                            For i = 0 To (dr.ItemArray.Length - 1)
                                _UserAuth.Add(dr(i))
                            Next
                            ' The first matching row wins, and any later duplicates are ignored.
                            Return True
                        End If
                    End If
                Next
            End If

            ' Every path reaching here has an empty list, so the five placeholders (i from 0 to 4)
            ' let callers read positions 0 to 4 without a range error.
            If _UserAuth.Count = 0 Then
                For i = 0 To 4
                    _UserAuth.Add("")
                Next
            End If

            Return False
        Catch ex As Exception
            _UserAuth.Clear()
            Throw New Exception("폼명에 해당하는 권한 데이터를 찾을 수 없습니다.", ex)
        End Try
    End Function

    ''' <summary>
    ''' Works like SetUserAuth but uses the EIS permission table. It shares _UserAuth and
    ''' _AuthTable, so each call overwrites what the other one stored.
    ''' </summary>
    Public Shared Function SetEisUserAuth(ByVal strID_FORM As String, Optional ByVal Refresh As Boolean = False) As Boolean
        Try
            ' Unlike SetUserAuth, the "MILARIA.FORMS." prefix is not stripped here, so strID_FORM
            ' must already match ID_FORM without it.
            _UserAuth.Clear()
            sbRefreshEisAuthTable(_AuthTable, strID_FORM)
            Dim dr As DataRow
            Dim i As Integer
            If Refresh = False Then
                For Each dr In _AuthTable.Rows
                    If Len(dr("TY_AUTH")) > 0 Then
                        If UCase(dr("ID_FORM")) = UCase(strID_FORM) Then
                            For i = 0 To (dr.ItemArray.Length - 1)
                                _UserAuth.Add(dr(i))
                            Next
                            Return True
                        End If
                    End If
                Next
            End If

            If _UserAuth.Count = 0 Then
                For i = 0 To 4
                    _UserAuth.Add("")
                Next
            End If
            Return False
        Catch ex As Exception
            _UserAuth.Clear()
            Throw New Exception("폼명에 해당하는 권한 데이터를 찾을 수 없습니다.", ex)
        End Try
    End Function

    Public Shared Sub sbCheckTrace(ByVal pID_USER As String, ByVal pCD_DEPT As String, ByVal pIP_USER As String, ByVal pID_FORM As String)
        Dim COM As Czz_Biz_FormTrace_Save
        Dim objParam As Milaria.Library.clsParamBuilder

        Try
            objParam = New Milaria.Library.clsParamBuilder(Library.clsParamBuilder.BuilderParamType.PType_Save)

            With objParam
                .Add("@ID_USER", ParameterDirection.Input, , , 15, SqlDbType.VarChar, pID_USER)
                .Add("@CD_SITE", ParameterDirection.Input, , , 6, SqlDbType.Char, pCD_DEPT)
                .Add("@IP_USER", ParameterDirection.Input, , , 15, SqlDbType.VarChar, pIP_USER)
                .Add("@ID_FORM", ParameterDirection.Input, , , 100, SqlDbType.VarChar, pID_FORM)
            End With
            COM = Czz_Ctl_RemotingConfig.CreateCOM("Milaria.Business.TraceCom", "Czz_Biz_FormTrace_Save")
            COM.SystemCode = _CD_DBINFO
            ' Render produces the parameter text that the save component receives. Any failure in
            ' this method is ignored, so the caller carries on without a trace record.
            COM.SaveData(_CD_DBINFO, objParam.Render)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row as text split on spaces. For example, a value "X
    ''' Y" gives {"X", "Y"}.
    ''' </summary>
    Public Shared Function fnGetServerTime() As String()
        Dim COM As Czz_Biz_GetDate_Select
        Dim ds As DataSet = Nothing
        Dim strSQL As String
        Try
            ds = New DataSet

            COM = Czz_Ctl_RemotingConfig.CreateCOM("Milaria.Business.CommonCom", "Czz_Biz_GetDate_Select")

            COM.SystemCode = _CD_DBINFO

            strSQL = "<ParametersInfo />"

            COM.SelectData(CD_DBINFO, ds, "Result", strSQL)

            ' An empty result fails here and is wrapped below.
            Return (ds.Tables(0).Rows(0)(0).ToString.Split(" "c))
        Catch ex As Exception
            Throw New Exception("[fnGetServerTime@Milaria.Business.Czz_Ctl_AuthClient]", ex)
        Finally
            ' This only drops the local reference. It has no effect on the returned array.
            If ds IsNot Nothing Then ds = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Fills indices 0 to 2 of a four-element array from four separate fetches of the server value,
    ''' converting the text to Date with the current culture. Index 3 keeps the default Date.
    ''' </summary>
    Public Shared Function fnGetServerTimeAsDate() As Date()
        Try
            Dim dtmReturn(3) As Date

            dtmReturn(0) = fnGetServerTime()(0)
            dtmReturn(1) = fnGetServerTime()(1)
            ' Joins the first two parts with a space before converting, so the result holds both
            ' parts in one Date.
            dtmReturn(2) = fnGetServerTime()(0) & " " & fnGetServerTime()(1)

            Return dtmReturn
        Catch ex As Exception
            Throw New Exception("[fnGetServerTimeAsDateType@Milaria.Business.Czz_Ctl_AuthClient]", ex)
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the configuration cache, using column 0 of each row as the key and column 1 as the
    ''' value. CONFIG_VALUE reads these keys as system code followed by code.
    ''' </summary>
    Public Shared Sub sbLoad_Config()
        Dim COM As Czz_Biz_Config_Select
        Dim ds As DataSet = Nothing
        Dim strSQL As String
        Dim i As Long

        ' This clears outside the Try, so a failure in any later step leaves the table empty.
        _Hash_Config.Clear()

        Try
            ds = New DataSet

            COM = Czz_Ctl_RemotingConfig.CreateCOM("Milaria.Business.CommonCom", "Czz_Biz_Config_Select")

            COM.SystemCode = _CD_DBINFO

            strSQL = "<ParametersInfo />"

            COM.SelectData(CD_DBINFO, ds, "Result", strSQL)

            If ds.Tables(0).Rows.Count > 0 Then
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    ' Hashtable.Add throws on a duplicate key. The rows loaded before that one
                    ' stay in the table, and the error is wrapped below.
                    _Hash_Config.Add(ds.Tables(0).Rows(i)(0), ds.Tables(0).Rows(i)(1))
                Next
            End If
        Catch ex As Exception
            Throw New Exception("[sbLoad_Config@Milaria.Business.Czz_Ctl_AuthClient]", ex)
        Finally
            If ds IsNot Nothing Then ds = Nothing
        End Try
    End Sub
End Class

''' <summary>
''' The members take the default values 0 through 5 in the order they are declared.
''' </summary>
Public Enum UserAuthEnum
    CD_MODULE
    ID_GROUP
    GR_SEARCH
    TY_AUTH
    ID_FORM
    NM_FORM
End Enum

''' <summary>
''' The members take the default values 0 through 9 in the order they are declared.
''' </summary>
Public Enum ApprovalStateEnum
    NO_MIGUEL_P
    NO_YEJUNG_P
    NO_JINHANG_P
    NO_BANRYO_P
    NO_WALRYO_P
    NO_HYERAM_P
    NO_SUSIN_D
    NO_BANRYO_D
    NO_WALRYO_D
    NO_CHAMJYO_D
End Enum

Namespace My

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "9.0.0.0"), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' Synchronized wraps the single instance so that its settings access is synchronized
        ''' across threads.
        ''' </summary>
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.Milaria.Common.My.MySettings
            Get
                ' Every call returns the same shared instance that was created above.
                Return Global.Milaria.Common.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
