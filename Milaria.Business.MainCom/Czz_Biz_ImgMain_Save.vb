' Inserts a main-image record through one stored procedure inside a COM+ transaction that joins
' the caller's transaction or starts a new one. SetComplete votes to commit after the save
' returns. On failure, SetAbort dooms the transaction and the error is rethrown with the method
' tag.
Imports System.EnterpriseServices
Imports Milaria.Library
Imports Milaria.Business.Interface

<Transaction(TransactionOption.Required)> _
<JustInTimeActivation(True), EventTrackingEnabled(True)> _
Public Class Czz_Biz_ImgMain_Save
    Inherits Czz_Biz_Save

    Private Const ucME As String = _
            "@Milaria.Business.Czz_Biz_ImgMain_Save]"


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
                result = db.SaveData("SCZZ_MAINIMG_INSERT", Nothing, Nothing, parameter)
                ContextUtil.SetComplete()
                ' The Object result is converted to Integer on return, and the Finally then closes
                ' the connection before the caller sees the value.
                Return result
            Finally
                db.ConnectionClose()
                db.Dispose()
            End Try
        Catch ex As Exception
            ContextUtil.SetAbort()
            Throw New Exception("자료 저장간 오류가 발생했습니다! [SaveData@Milaria.Business.Czz_Biz_ImgMain_Save" & "]", ex)
        End Try

    End Function

End Class
