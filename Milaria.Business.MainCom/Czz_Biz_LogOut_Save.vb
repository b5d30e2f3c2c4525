' Updates login information on logout through one stored procedure, inside a required COM+
' transaction, on the database named by CD_DBINFO. The commit vote follows a successful update.
' Any error triggers SetAbort and is rethrown wrapped with the method tag.
Imports System.EnterpriseServices
Imports Milaria.Library
Imports Milaria.Business.Interface

<Transaction(TransactionOption.Required)> _
<JustInTimeActivation(True), EventTrackingEnabled(True)> _
Public Class Czz_Biz_LogOut_Save
    Inherits Czz_Biz_Save

    Private Const ucME As String = _
            "@Milaria.Business.Czz_Biz_LogOut_Save]"

    'ACTIVATE SECTION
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
                ' The procedure name is passed in the third slot of SaveData, with the first two
                ' passed as Nothing.
                result = db.SaveData(Nothing, Nothing, "SCZZ_LOGININFO_UPDATE", parameter)
                ContextUtil.SetComplete()
                Return result
            Finally
                db.ConnectionClose()
                db.Dispose()
            End Try
        Catch ex As Exception
            ContextUtil.SetAbort()
            Throw New Exception("자료 저장간 오류가 발생했습니다! [SaveData@Milaria.Business.Czz_Biz_LogOut_Save" & "]", ex)
        End Try

    End Function
End Class
