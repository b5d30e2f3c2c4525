Imports System.IO


Imports Milaria.Library.ModuleLog
Imports Milaria.Library.TextLog
Imports Milaria.Library.DateTimeUtils
Imports System.EnterpriseServices
Imports Milaria.Library

Imports System

<Transaction(TransactionOption.NotSupported), EventTrackingEnabled(True), JustInTimeActivation(True)> _
Public Class Czz_Biz_LoginInfo
Inherits Czz_Biz_Select
Private Const ucME As String = "@Milaria.Business.Czz_Biz_LoginInfo]"
''' <summary>
''' These are set on every GetGyumJikInfo call, so they hold the last caller's values.
''' </summary>
Private _UserID, _UserPwd As String

''' ------------------------------------------------------------------------
''' <summary>
''' 로그인과 사용자 겸직 부서 정보를 가져온다.
''' </summary>
''' <param name="strUserID">로긴 사용자 아이디</param>
''' <param name="strUserPwd">로긴 사용자 비밀번호</param>
''' <param name="companyCode">회사코드</param>
''' <remarks>
''' [CategoryCode]
'''     1.DI   : Data Insert
'''     2.DU   : Data Update
'''     3.DD   : Data Delete
'''     4.DS   : Data Select
'''     5.BI   : Business Logic Insert
'''     6.BU   : Business Logic Update
'''     7.BD   : Business Logic Delete
'''     8.BS   : Business Logic Select
''' </remarks>
''' ------------------------------------------------------------------------
Public Function GetGyumJikInfo(ByVal CD_DBINFO As String, ByVal strUserID As String, ByVal strUserPwd As String, ByVal companyCode As String) As DataSet

    Dim oDataSet As DataSet = New DataSet
    Dim objDP As Library.clsParamBuilder
    Dim guestrowid As Integer
    Dim oObj As Czz_Biz_Login_Gyumjik_Select
    Dim builder As clsParamBuilder
    Try
        _UserID = strUserID
        _UserPwd = strUserPwd
        objDP = New clsParamBuilder(clsParamBuilder.BuilderParamType.Params)
        ' The size arguments bound the VarChar lengths: the user ID is at most 8 characters
        ' and the password at most 12.
        objDP.Add("@ID_USER", ParameterDirection.Input, 0, 0, 8, SqlDbType.VarChar, strUserID)
        objDP.Add("@ID_PASSWORD", ParameterDirection.Input, 0, 0, 12, SqlDbType.VarChar, strUserPwd)
        objDP.Add("@YN_LOGINDENY", ParameterDirection.Input, 0, 0, 1, SqlDbType.VarChar, "N")
        oObj = New Czz_Biz_Login_Gyumjik_Select
        oObj.SystemCode = companyCode
        ' This passes a single rendered string, so the one-string overload runs. Only
        ' SCZZ_USERID_SELECT executes here, whatever the "GYUMJIK|SECURITY" name suggests.
        oObj.SelectData(CD_DBINFO, oDataSet, "GYUMJIK|SECURITY", objDP.Render)

        Return oDataSet
    Catch e As Exception
        Throw New Exception("로그인과 사용자 겸직 부서 정보를 가져오는 중 오류가 발생하였습니다.", e)
    Finally
        ' The return value was captured before Finally runs. Clearing the local here does not
        ' take the DataSet away from the caller.
        If Not oDataSet Is Nothing Then oDataSet = Nothing
    End Try
End Function

''' ------------------------------------------------------------------------
''' <summary>
''' 사용할 컴포넌트의 리스트를 읽어와 DataSet으로 리턴한다.
''' </summary>
''' <remarks>
''' [CategoryCode]
'''     1.DI   : Data Insert
'''     2.DU   : Data Update
'''     3.DD   : Data Delete
'''     4.DS   : Data Select
'''     5.BI   : Business Logic Insert
'''     6.BU   : Business Logic Update
'''     7.BD   : Business Logic Delete
'''     8.BS   : Business Logic Select
''' </remarks>
''' ------------------------------------------------------------------------
Public Function GetComponentsList(ByVal strModule As String, ByVal companyCode As String) As DataSet
    Dim oDataSet As DataSet = New DataSet
    Dim objDP As Library.clsParamBuilder
    Dim oObj As Czz_Biz_RmtObj_Select
    Dim builder As clsParamBuilder
    Try
        builder = New clsParamBuilder(clsParamBuilder.BuilderParamType.Params)
        ' The module code is limited to 3 characters.
        builder.Add("@CD_MODULE", ParameterDirection.Input, 0, 0, 3, SqlDbType.VarChar, strModule)

        oObj = New Czz_Biz_RmtObj_Select
        oObj.SystemCode = companyCode
        ' companyCode is passed as CD_DBINFO, so it selects the database. tableName is
        ' ignored, because the result always holds the CONFIG and LIST tables.
        oObj.SelectData(companyCode, oDataSet, Nothing, builder.Render)

        Return oDataSet
    Catch e As Exception
        Throw New Exception("사용할 컴포넌트의 리스트 조회 중 오류가 발생하였습니다." & Me.SystemCode, e)
    Finally
        If Not oDataSet Is Nothing Then oDataSet = Nothing
    End Try
End Function
''' ------------------------------------------------------------------------
''' <summary>
''' 호스트할 모듈의 리스트
''' </summary>
''' <remarks>
''' [CategoryCode]
'''     1.DI   : Data Insert
'''     2.DU   : Data Update
'''     3.DD   : Data Delete
'''     4.DS   : Data Select
'''     5.BI   : Business Logic Insert
'''     6.BU   : Business Logic Update
'''     7.BD   : Business Logic Delete
'''     8.BS   : Business Logic Select
''' </remarks>
''' ------------------------------------------------------------------------
Public Function GetModuleList(ByVal strSystem As String, ByVal companyCode As String) As DataSet
    Dim oDataSet As DataSet = New DataSet
    Try
        Dim oObj As New Czz_Biz_Login_ModuleList_Select
        oObj.SystemCode = companyCode

        Dim objDP As New Library.clsParamBuilder(clsParamBuilder.BuilderParamType.Params)
        ' The system code is limited to 2 characters.
        objDP.Add("@CD_SYSTEM", ParameterDirection.Input, 0, 0, 2, SqlDbType.VarChar, strSystem)

        oObj.SelectData(companyCode, oDataSet, "", objDP.Render)

        Return oDataSet
    Catch e As Exception
        Throw New Exception("호스트할 모듈의 리스트 조회 중 오류가 발생하였습니다.", e)
    Finally
        If Not oDataSet Is Nothing Then oDataSet = Nothing
    End Try
End Function

''' ------------------------------------------------------------------------
''' <summary>
''' 배포된 어셈블리의 리스트
''' </summary>
''' <remarks>
''' [CategoryCode]
'''     1.DI   : Data Insert
'''     2.DU   : Data Update
'''     3.DD   : Data Delete
'''     4.DS   : Data Select
'''     5.BI   : Business Logic Insert
'''     6.BU   : Business Logic Update
'''     7.BD   : Business Logic Delete
'''     8.BS   : Business Logic Select
''' </remarks>
''' ------------------------------------------------------------------------
Public Function GetDeployedAssemList(ByVal strVer() As String, ByVal companyCode As String) As DataSet
    Dim oDataSet As DataSet = New DataSet
    Try
        Dim oObj As New Czz_Biz_Asm_Select
        oObj.SystemCode = companyCode

        '버전 정보 입력
        Dim objDP As New Library.clsParamBuilder(clsParamBuilder.BuilderParamType.Params)
        ' strVer must have at least 8 entries, in the order DH, DM, DN, DR, DS, DW, DX, DZ. A
        ' shorter array throws IndexOutOfRangeException, which is wrapped below. Each entry
        ' must convert to DateTime.
        objDP.Add("@DT_DH", ParameterDirection.Input, 0, 0, 8, SqlDbType.DateTime, strVer(0))
        objDP.Add("@DT_DM", ParameterDirection.Input, 0, 0, 8, SqlDbType.DateTime, strVer(1))
        objDP.Add("@DT_DN", ParameterDirection.Input, 0, 0, 8, SqlDbType.DateTime, strVer(2))
        objDP.Add("@DT_DR", ParameterDirection.Input, 0, 0, 8, SqlDbType.DateTime, strVer(3))
        objDP.Add("@DT_DS", ParameterDirection.Input, 0, 0, 8, SqlDbType.DateTime, strVer(4))
        objDP.Add("@DT_DW", ParameterDirection.Input, 0, 0, 8, SqlDbType.DateTime, strVer(5))
        objDP.Add("@DT_DX", ParameterDirection.Input, 0, 0, 8, SqlDbType.DateTime, strVer(6))
        objDP.Add("@DT_DZ", ParameterDirection.Input, 0, 0, 8, SqlDbType.DateTime, strVer(7))

        oObj.SelectData(companyCode, oDataSet, "", objDP.Render)

        Return oDataSet
    Catch e As Exception
        Throw New Exception("배포된 어셈블리의 리스트 조회 중 오류가 발생하였습니다.", e)
    Finally
        If Not oDataSet Is Nothing Then oDataSet = Nothing
    End Try
End Function

''' ------------------------------------------------------------------------
''' <summary>
''' 서버에서의 가장 최근 버전과 비교
''' </summary>
''' <returns>String</returns>
''' <remarks>
''' [CategoryCode]
'''     1.DI   : Data Insert
'''     2.DU   : Data Update
'''     3.DD   : Data Delete
'''     4.DS   : Data Select
'''     5.BI   : Business Logic Insert
'''     6.BU   : Business Logic Update
'''     7.BD   : Business Logic Delete
'''     8.BS   : Business Logic Select
''' </remarks>
''' ------------------------------------------------------------------------
Public Function GetServerRecentlyVersion() As String
    ' This path is fixed and is read on the server where the component runs. A missing
    ' directory throws and is wrapped below.
    Dim strPath As String = "D:\Erp.Net\StartPatch" ' 해당파일 경로

    Dim oDirectoryInfo As System.IO.DirectoryInfo
    Dim oCompareDirectoryInfo As System.IO.DirectoryInfo

    Dim maxValue As Integer
    Dim nCompare As Integer

    Try
        'maxValue, nCompare 초기화
        oDirectoryInfo = New System.IO.DirectoryInfo(strPath)
        ' If the directory has no subfolders, the result is "0".
        maxValue = 0
        nCompare = 0

        ' 해당 경로에 있는 디렉토리 개수만큼 루프 실행 - 디렉토리들을 만족하는 오브젝트를 array로 리턴된다.
        Dim childrenList As System.IO.DirectoryInfo() = oDirectoryInfo.GetDirectories

        For Each oCompareDirectoryInfo In childrenList
            ' Every subfolder name must parse as an integer. One non-numeric folder makes CInt
            ' throw and fails the whole call.
            nCompare = CInt(oCompareDirectoryInfo.Name)
            ' max값 비교
            If nCompare > maxValue Then
                maxValue = nCompare
            End If
        Next

        Return CStr(maxValue)
    Catch e As Exception
        Throw New Exception("[GetServerRecentlyVersion@" & ucME, e)
    End Try
End Function

Protected Overrides Sub Activate()
    MyBase.Activate()
    Me.SystemCode = "CUBECON"
End Sub

End Class

''' <summary>
''' Returns the component configuration and the component list for one module in a single call.
''' </summary>
<Transaction(TransactionOption.NotSupported), EventTrackingEnabled(True), JustInTimeActivation(True)> _
Public Class Czz_Biz_RmtObj_Select
Inherits Czz_Biz_Select
Private Const ucME As String = "@Milaria.Business.Czz_Biz_RmtObj_Select]"
Public Overrides Function SelectData(ByVal CD_DBINFO As String, ByRef dataSet As DataSet, ByVal tableName As String, ByVal parameter As String) As Integer
    Dim objDP As New Library.DatabaseProcess
    objDP.SystemCode = CD_DBINFO
    Try
        objDP.ConnectionOpen()
        Try
            ' The caller's tableName is ignored. Both procedures get the same parameter string
            ' and share one connection, and CONFIG is filled before LIST.
            objDP.SelectData(dataSet, "CONFIG", "SCZZ_COMCONFIG_SELECT", parameter)
            Return objDP.SelectData(dataSet, "LIST", "SCZZ_COMLIST_SELECT", parameter)
        Finally
            objDP.ConnectionClose()
            objDP.Dispose()
        End Try
    Catch ex As Exception
        Throw New Exception("자료 조회간 오류가 발생했습니다![SelectData@" & ucME, ex)
    End Try
End Function
Protected Overrides Sub Activate()
    MyBase.Activate()
    Me.SystemCode = "CUBECON"
End Sub
End Class
