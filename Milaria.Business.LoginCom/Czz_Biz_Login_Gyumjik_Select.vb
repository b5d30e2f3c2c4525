' Looks up login user data through stored procedures into a caller-supplied DataSet. A
' single-parameter overload runs only the user query. An array overload also runs a security code
' query on the same open connection.
Imports Milaria.Library.ModuleLog
Imports Milaria.Library.TextLog
Imports Milaria.Library.DateTimeUtils
Imports System.EnterpriseServices
Imports Milaria.Library

<Transaction(TransactionOption.NotSupported), EventTrackingEnabled(True), JustInTimeActivation(True)> _
Public Class Czz_Biz_Login_Gyumjik_Select
Inherits Czz_Biz_Select
Private Const ucME As String = "@Milaria.Business.Czz_Biz_Login_Gyumjik_Select]"

Protected Overrides Sub Activate()
    MyBase.Activate()
    ' Assigned after base activation, so it overrides the base value. Neither SelectData reads it,
    ' since both connect through CD_DBINFO.
    Me.SystemCode = "CUBECON"
End Sub
''' <summary>
''' The Finally closes and disposes the connection before any exception is wrapped with ucME and
''' rethrown.
''' </summary>
Public Overrides Function SelectData(ByVal CD_DBINFO As String, ByRef dataSet As DataSet, ByVal tableName As String, ByVal parameter As String) As Integer
    Dim objDP As New Library.DatabaseProcess
    objDP.SystemCode = CD_DBINFO
    Try
        objDP.ConnectionOpen()
        Try
            Return objDP.SelectData(dataSet, tableName, "SCZZ_USERID_SELECT", parameter)
        Finally
            objDP.ConnectionClose()
            objDP.Dispose()
        End Try
    Catch ex As Exception
        Throw New Exception("자료 조회간 오류가 발생했습니다![SelectData@" & ucME, ex)
    End Try
End Function
''' <summary>
''' parameter needs at least two rendered parameter strings: index 0 feeds the user query and index
''' 1 the security code query. flag is never read.
''' </summary>
Public Overloads Overrides Function SelectData(ByVal CD_DBINFO As String, ByRef dataSet As DataSet, ByVal tableName As String, ByVal parameter() As String, ByVal flag As String) As Integer
    Dim objDP As New Library.DatabaseProcess
    objDP.SystemCode = CD_DBINFO
    Try
        objDP.ConnectionOpen()
        Try
            Dim rows As Integer = objDP.SelectData(dataSet, tableName, "SCZZ_USERID_SELECT", parameter(0))
            objDP.SelectData(dataSet, "tableName", "SCZZ_SECURITY_CODE_SELECT", parameter(1))
            ' The count returned reflects only the user query. The security query adds its rows to
            ' the DataSet, but its own return value is dropped.
            Return rows
        Finally
            objDP.ConnectionClose()
            objDP.Dispose()
        End Try
    Catch ex As Exception
        Throw New Exception("자료 조회간 오류가 발생했습니다![SelectData@" & ucME, ex)
    End Try
End Function
End Class
