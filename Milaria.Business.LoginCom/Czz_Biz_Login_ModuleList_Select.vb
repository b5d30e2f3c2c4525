' Fetches the module list through one stored procedure into a caller-supplied DataSet. It connects
' to the database named by CD_DBINFO only for the duration of the call.
Imports Milaria.Library.ModuleLog
Imports Milaria.Library.TextLog
Imports Milaria.Library.DateTimeUtils
Imports System.EnterpriseServices
Imports Milaria.Library
<Transaction(TransactionOption.NotSupported), EventTrackingEnabled(True), JustInTimeActivation(True)> _
Public Class Czz_Biz_Login_ModuleList_Select
Inherits Czz_Biz_Select
''' <summary>
''' Tag appended to wrapped error messages to identify where the failure came from.
''' </summary>
Private Const ucME As String = "@Milaria.Business.Czz_Biz_LoginModuleList_Select]"
Protected Overrides Sub Activate()
    MyBase.Activate()
    ' Set after base activation so it replaces any SystemCode the base assigned.
    Me.SystemCode = "CUBECON"
End Sub
Public Overrides Function SelectData(ByVal CD_DBINFO As String, ByRef dataSet As DataSet, ByVal tableName As String, ByVal parameter As String) As Integer
    Dim objDP As New Library.DatabaseProcess
    objDP.SystemCode = CD_DBINFO
    Try
        objDP.ConnectionOpen()
        Try
            ' The inner Finally runs before the outer Catch, so the connection is released even
            ' when the query throws.
            Return objDP.SelectData(dataSet, tableName, "SCZZ_MODULELIST_SELECT", parameter)
        Finally
            objDP.ConnectionClose()
            objDP.Dispose()
        End Try
    Catch ex As Exception
        Throw New Exception("자료 조회간 오류가 발생했습니다![SelectData@" & ucME, ex)
    End Try

End Function

End Class
