' Saves the user's folder entries by giving SaveData three stored procedure names (named for
' insert, delete and update) plus one parameter string, inside a required COM+ transaction. The
' connection is opened for each call and released in a Finally. A failure aborts the transaction
' and is rethrown wrapped.
Imports System.EnterpriseServices
Imports Milaria.Library
Imports Milaria.Business.Interface

<Transaction(TransactionOption.Required)> _
<JustInTimeActivation(True), EventTrackingEnabled(True)> _
Public Class Czz_Biz_MyFolder_Save
    Inherits Czz_Biz_Save

    Private Const ucME As String = _
            "@Milaria.Business.Czz_Biz_MyFolder_Save]"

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
                ' This method only supplies the procedures in insert, delete, update order; which
                ' of them run is left to DatabaseProcess.
                result = db.SaveData("SCZZ_DOTNET_MYFOLDER_INSERT", "SCZZ_DOTNET_MYFOLDER_DELETE", "SCZZ_DOTNET_MYFOLDER_UPDATE", parameter)
                ContextUtil.SetComplete()
                Return result
            Finally
                db.ConnectionClose()
                db.Dispose()
            End Try
        Catch ex As Exception
            ContextUtil.SetAbort()
            Throw New Exception("자료 저장간 오류가 발생했습니다! [SaveData@Milaria.Business.Czz_Biz_MyFolder_Save" & "]", ex)
        End Try

    End Function

End Class
