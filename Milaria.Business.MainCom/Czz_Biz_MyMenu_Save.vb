' Saves the user's menu entries through DatabaseProcess.SaveData, which receives three procedure
' names and the caller's parameter string on a connection opened for this call only. The class
' requires a COM+ transaction: success votes to commit, and any exception votes to abort and is
' rethrown wrapped.
Imports System.EnterpriseServices
Imports Milaria.Library
Imports Milaria.Business.Interface

<Transaction(TransactionOption.Required)> _
<JustInTimeActivation(True), EventTrackingEnabled(True)> _
Public Class Czz_Biz_MyMenu_Save
    Inherits Czz_Biz_Save

    Private Const ucME As String = _
            "@Milaria.Business.Czz_Biz_MyMenu_Save]"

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
                ' Uses the same slot order as the folder save: the insert, delete and update
                ' names, then the parameter string.
                result = db.SaveData("SCZZ_DOTNET_MYMENU_INSERT", "SCZZ_DOTNET_MYMENU_DELETE", "SCZZ_DOTNET_MYMENU_UPDATE", parameter)
                ContextUtil.SetComplete()
                Return result
            Finally
                db.ConnectionClose()
                db.Dispose()
            End Try
        Catch ex As Exception
            ContextUtil.SetAbort()
            Throw New Exception("자료 저장간 오류가 발생했습니다! [SaveData@Milaria.Business.Czz_Biz_MyMenu_Save" & "]", ex)
        End Try

    End Function

End Class
