' Reads the web-hard index list into a DataSet the caller supplies, using a single stored
' procedure. The class is a COM+ component with just-in-time activation and no transaction
' support. Each call opens its own connection from CD_DBINFO, fills the table, and closes and
' disposes the connection in a Finally block. Failures are wrapped and rethrown without any
' ContextUtil vote.
Imports System.EnterpriseServices
Imports Milaria.Library
<JustInTimeActivation(True), EventTrackingEnabled(True), Transaction(TransactionOption.NotSupported)> Public Class Czz_Biz_WebHardIndex_Select
    Inherits Czz_Biz_Select
    '****************************************************************************
    'Task...........: 웹 하드 목록 SELECT
    '****************************************************************************
    '****************************************************************************
    '현재 Class 에 대한 Method Name 을 기술합니다. [Logging 에서 사용함] 
    '****************************************************************************
    Private Const ucME As String = "@Milaria.Business.Czz_Biz_WebHardIndex_Select]"
    Public Sub New()
        MyBase.New()
    End Sub
    Protected Overrides Sub Activate()
        ' Only the base activation runs here, with no SystemCode assigned.
        MyBase.Activate()
    End Sub
    '********************************************************************************
    'Task...........: Select Data
    'Argument List..: strGetDataSetKey(I/S) : DataSet Key값 
    '       ARG    : DbSelect(I/S)        : Select문 
    'return Value...: dataSet(O/O)         : dataSet
    '********************************************************************************
    '********************************************************************************
    'Logic Descript.: ■ New_Logic
    '********************************************************************************
    Public Overrides Function SelectData(ByVal CD_DBINFO As String, ByRef dataSet As System.Data.DataSet, _
                                         ByVal tableName As String, ByVal parameter As String) As Integer
        Dim DB As New DatabaseProcess

        ' -------------------------------------------------------------------------------------------------
        'DATABASE의 SystemCode 설정, WebConfig의 ConnectionString과 연결하는 역할  -----------------------
        DB.SystemCode = CD_DBINFO
        Try
            DB.ConnectionOpen()

            Try
                ' The rows go into a table named "CONTENT", so callers look it up by that name.
                ' The returned integer is whatever DB.SelectData gives back, and it is returned
                ' only after the Finally has closed the connection.
                Return DB.SelectData(dataSet, "CONTENT", "SCZZ_WEBHARDINDEX_SELECT", parameter)
                ' -------------------------------------------------------------------------------------------------

            Finally
                DB.ConnectionClose()
                DB.Dispose()
            End Try

        Catch ex As Exception
            ' The original exception is kept as InnerException, so the cause is still there for
            ' the caller.
            Throw New Exception("자료 조회간 오류가 발생했습니다![SelectData@Milaria.Business.Czz_Biz_WebHardIndex_Select]", ex)
        End Try
    End Function

End Class
