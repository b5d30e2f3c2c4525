' Queries link data for user content into the caller's DataSet under the caller's tableName,
' outside any transaction. The connection opened for the call is closed and disposed in the
' Finally whether or not the query succeeds.
Imports System.EnterpriseServices
Imports Milaria.Library
Imports Milaria.Business.Interface

<Transaction(TransactionOption.NotSupported)> _
<JustInTimeActivation(True), EventTrackingEnabled(True)> _
Public Class Czz_Biz_PortletLink_Select
    Inherits Czz_Biz_Select

    Private Const ucME As String = _
            "@Milaria.Business.Czz_Biz_PortletLink_Select]"

    Protected Overrides Sub Activate()
        MyBase.Activate()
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
                ' The value SelectData returns is not passed on, so success returns 0.
                db.SelectData(dataSet, tableName, "SCZZ_USERCONTENT_DATALINK_SELECT", parameter)
            Finally
                db.ConnectionClose()
                db.Dispose()
            End Try
        Catch ex As Exception
            ' The wrapped exception keeps the original as its InnerException.
            Throw New Exception("자료 조회간 오류가 발생했습니다![SelectData@Milaria.Business.Czz_Biz_PortletLink_Select" & "]", ex)
        End Try
    End Function
End Class
