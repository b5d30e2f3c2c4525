' Runs one password-check stored procedure and fills the caller's DataSet with its rows. Each call
' opens its own DatabaseProcess on the database named by CD_DBINFO and releases it in a Finally.
' On any error it calls SetAbort and rethrows the exception wrapped with a method tag.
Imports System.EnterpriseServices
Imports Milaria.Library
Imports Milaria.Business.Interface

<Transaction(TransactionOption.NotSupported)> _
<JustInTimeActivation(True), EventTrackingEnabled(True)> _
Public Class Czz_Biz_CheckPwd_Select
    Inherits Czz_Biz_Select

    Private Const ucME As String = _
            "@Milaria.Business.Czz_Biz_CheckPwd_Select]"

    ''' <summary>
    ''' Called on each JIT activation. The base Activate runs first, and then the base SystemCode is
    ''' overwritten.
    ''' </summary>
    Protected Overrides Sub Activate()
        MyBase.Activate()
        MyBase.SystemCode = "CUBECON"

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
                Dim result As Object
                result = db.SelectData(dataSet, tableName, "SCZZ_CHECKPWD_SELECT", parameter)

                ContextUtil.SetComplete()

                Return result
            Finally
                db.ConnectionClose()
                db.Dispose()
            End Try
        Catch ex As Exception
            ContextUtil.SetAbort()
            Throw New Exception("자료 저장간 오류가 발생했습니다! [SelectData@Milaria.Business.Czz_Biz_CheckPwd_Select" & "]", ex)
        End Try

    End Function

End Class
