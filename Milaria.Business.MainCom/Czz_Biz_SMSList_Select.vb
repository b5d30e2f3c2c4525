' Returns an SMS list from one stored procedure into the caller's DataSet under tableName, passing
' back the Integer that SelectData produces. It runs outside any transaction and sets the same
' IESY SystemCode in Activate as the other SMS components.
Imports System.EnterpriseServices
Imports Milaria.Library
Imports Milaria.Business.Interface

<Transaction(TransactionOption.NotSupported)> _
<JustInTimeActivation(True), EventTrackingEnabled(True)> _
Public Class Czz_Biz_SMSList_Select
    Inherits Czz_Biz_Select

    Private Const ucME As String = _
            "@Milaria.Business.Czz_Biz_SMSList_Select]"

    Protected Overrides Sub Activate()
        MyBase.Activate()
        MyBase.SystemCode = "IESY"

    End Sub

    Public Overrides Function SelectData(ByVal CD_DBINFO As String _
                                       , ByRef dataSet As DataSet _
                                       , ByVal tableName As String _
                                       , ByVal parameter As String) As Integer

        Dim db As DatabaseProcess = New DatabaseProcess()
        db.SystemCode = CD_DBINFO

        Try
            db.ConnectionOpen()
            Try
                ' The result is captured before the Finally closes and disposes the connection.
                Return db.SelectData(dataSet, tableName, "SCRZ_SMS_LIST_NK", parameter)
            Finally
                db.ConnectionClose()
                db.Dispose()
            End Try
        Catch ex As Exception
            ' The original error is kept as the InnerException of the wrapped one.
            Throw New Exception("자료 조회간 오류가 발생했습니다![SelectData@Milaria.Business.Czz_Biz_SMSList_Select" & "]", ex)
        End Try

    End Function

End Class
