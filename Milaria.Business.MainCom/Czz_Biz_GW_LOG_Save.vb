' Writes one log record through a fixed insert procedure on the database named by CD_DBINFO. The
' class is marked TransactionOption.Disabled, so it takes no part in the caller's transaction.
' Once the connection opens, it is closed and disposed before the outer Catch wraps any error.
Imports System.EnterpriseServices
Imports Milaria.Library
Imports Milaria.Business.Interface

<Transaction(TransactionOption.Disabled)> _
<JustInTimeActivation(True), EventTrackingEnabled(True)> _
Public Class Czz_Biz_Gw_Log_Save
    Inherits Czz_Biz_Save

    Private Const ucME As String = _
            "@Milaria.Business.Czz_Biz_Gw_Log_Save]"

    Protected Overrides Sub Activate()
        MyBase.Activate()
        MyBase.SystemCode = "CUBECON"

    End Sub

    Public Overrides Function SaveData(ByVal CD_DBINFO As String _
                                     , ByVal parameter As String) As Integer
        Dim result As Object
        Dim db As DatabaseProcess = New DatabaseProcess()
        db.SystemCode = CD_DBINFO

        Try
            db.ConnectionOpen()
            Try
                ' Only the first procedure slot is filled; the other two are passed as Nothing.
                result = db.SaveData("SCZZ_GW_LOG_INSERT", Nothing, Nothing, parameter)
                ContextUtil.SetComplete()
                Return result
            Finally
                db.ConnectionClose()
                db.Dispose()
            End Try
        Catch ex As Exception
            ContextUtil.SetAbort()
            Throw New Exception("자료 저장간 오류가 발생했습니다! [SaveData@Milaria.Business.Czz_Biz_Gw_Log_Save" & "]", ex)
        End Try

    End Function
End Class
