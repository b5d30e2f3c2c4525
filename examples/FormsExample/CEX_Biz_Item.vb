Imports System.EnterpriseServices
Imports Milaria.Business
Imports Milaria.Library

''' <summary>
''' 예제 품목 조회 (SCEX_ITEM_SELECT)
''' </summary>
<Transaction(TransactionOption.NotSupported)> _
<JustInTimeActivation(True)> _
Public Class CEX_Biz_Item_Select : Inherits Czz_Biz_Select
    Private Const ucME As String = "@Milaria.Business.CEX_Biz_Item_Select]"

    ''' <summary>
    ''' Sets the system code, opens the connection, runs SCEX_ITEM_SELECT with the parameter string
    ''' into the named table of dataSet, and returns what DatabaseProcess.SelectData returns.
    ''' </summary>
    Public Overrides Function SelectData(ByVal CD_DBINFO As String, ByRef dataSet As DataSet, ByVal tableName As String, ByVal parameter As String) As Integer
        Dim CGlxDB As New DatabaseProcess
        CGlxDB.SystemCode = CD_DBINFO
        Try
            CGlxDB.ConnectionOpen()
            Try
                Return CGlxDB.SelectData(dataSet, tableName, "SCEX_ITEM_SELECT", parameter)
            Finally
                ' The inner Finally closes and disposes the connection whether the query returns
                ' or throws, before the outer Catch wraps any error.
                CGlxDB.ConnectionClose()
                CGlxDB.Dispose()
            End Try
        Catch oException As Exception
            ' Any failure, including in ConnectionOpen, is rethrown with the original exception
            ' kept as InnerException.
            Throw New Exception("자료 조회간 오류가 발생했습니다![SelectData" & ucME, oException)
        End Try
    End Function
End Class

''' <summary>
''' 예제 품목 저장 (SCEX_ITEM_INSERT / DELETE / UPDATE)
''' </summary>
<Transaction(TransactionOption.NotSupported)> _
<JustInTimeActivation(True)> _
Public Class CEX_Biz_Item_Save : Inherits Czz_Biz_Save
    Private Const ucME As String = "@Milaria.Business.CEX_Biz_Item_Save]"

    Public Overrides Function SaveData(ByVal CD_DBINFO As String, ByVal parameter As String) As Integer
        Dim CGlxDB As New DatabaseProcess
        CGlxDB.SystemCode = CD_DBINFO
        Try
            CGlxDB.ConnectionOpen()
            Try
                ' The three procedure names go in insert, delete, update order, with one parameter
                ' string for all.
                Return CGlxDB.SaveData("SCEX_ITEM_INSERT", "SCEX_ITEM_DELETE", "SCEX_ITEM_UPDATE", parameter)
            Finally
                CGlxDB.ConnectionClose()
                CGlxDB.Dispose()
            End Try
        Catch oException As Exception
            Throw New Exception("자료 저장간 오류가 발생했습니다![SaveData" & ucME, oException)
        End Try
    End Function
End Class
