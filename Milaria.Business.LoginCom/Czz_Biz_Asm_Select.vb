' Reads deployment records through one stored procedure into a caller-supplied DataSet. Each call
' opens its own connection to the database named by CD_DBINFO and closes it however the query
' ends.
Imports Milaria.Library.ModuleLog
Imports Milaria.Library.TextLog
Imports Milaria.Library.DateTimeUtils
Imports System.EnterpriseServices
Imports Milaria.Library
<Transaction(TransactionOption.NotSupported), EventTrackingEnabled(True), JustInTimeActivation(True)> _
Public Class Czz_Biz_Asm_Select
	Inherits Czz_Biz_Select
	Private Const ucME As String = "@Milaria.Business.Czz_Biz_Asm_Select]"
	Private Const StoredProcedure_Select As String = "SCZZ_DEPLOYEMGT_SELECT"

    ''' <summary>
    ''' Returns whatever DatabaseProcess.SelectData reports. The inner Finally closes and disposes
    ''' the connection before any error reaches the outer Catch, which wraps it with the ucME tag.
    ''' </summary>
    Public Overrides Function SelectData(ByVal CD_DBINFO As String, ByRef dataSet As DataSet, ByVal tableName As String, ByVal parameter As String) As Integer
        Dim objDP As New Library.DatabaseProcess
        objDP.SystemCode = CD_DBINFO
        Try
            objDP.ConnectionOpen()
            Try
                Return objDP.SelectData(dataSet, tableName, StoredProcedure_Select, parameter)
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
        ' Runs after base activation, so this value replaces whatever the base assigned.
        ' SelectData connects through CD_DBINFO, not this property.
        Me.SystemCode = "CUBECON"
    End Sub
End Class
