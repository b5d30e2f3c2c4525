' Inserts an SMS transmission record through one stored procedure in a required COM+ transaction
' on the database named by CD_DBINFO. Activate sets the base SystemCode to IESY instead of
' CUBECON, while the save opens its own DatabaseProcess keyed by CD_DBINFO.
Imports System.EnterpriseServices
Imports Milaria.Library
Imports Milaria.Business.Interface

<Transaction(TransactionOption.Required)> _
<JustInTimeActivation(True), EventTrackingEnabled(True)> _
Public Class Czz_Biz_SMSList_Save
    Inherits Czz_Biz_Save

    Private Const ucME As String = _
            "@Milaria.Business.Czz_Biz_SMSList_Save]"

    Protected Overrides Sub Activate()
        MyBase.Activate()
        MyBase.SystemCode = "IESY"

    End Sub


    Public Overrides Function SaveData(ByVal CD_DBINFO As String _
                                     , ByVal parameter As String) As Integer
        Dim result As Object
        Dim db As DatabaseProcess = New DatabaseProcess()

        db.SystemCode = CD_DBINFO

        Try
            db.ConnectionOpen()
            Try
                ' If this throws, SetComplete is skipped; the Finally releases the connection and
                ' then the Catch calls SetAbort.
                result = db.SaveData("SCRZ_SMSTRAN_INSERT_NK", Nothing, Nothing, parameter)
                ContextUtil.SetComplete()
                Return result
            Finally
                db.ConnectionClose()
                db.Dispose()
            End Try
        Catch ex As Exception
            ContextUtil.SetAbort()
            Throw New Exception("자료 저장간 오류가 발생했습니다! [SaveData@Milaria.Business.Czz_Biz_SMSList_Save" & "]", ex)
        End Try

    End Function
End Class
