' Fills two fixed-named tables, CONTENTSETTING and CONTENTMENU, in the caller's DataSet. It runs
' two stored procedures that receive the same parameter string over one connection. No transaction
' or context vote is involved.
Imports System.EnterpriseServices
Imports Milaria.Library
Imports Milaria.Business.Interface

<Transaction(TransactionOption.NotSupported)> _
<JustInTimeActivation(True), EventTrackingEnabled(True)> _
Public Class Czz_Biz_MainMenuSetting_Select
    Inherits Czz_Biz_Select

    Private Const ucME As String = _
            "@Milaria.Business.Czz_Biz_MainMenuSetting_Select]"

    Protected Overrides Sub Activate()
        MyBase.Activate()

    End Sub

    Public Overrides Function SelectData(ByVal CD_DBINFO As String _
       , ByRef dataSet As DataSet _
       , ByVal tableName As String _
       , ByVal parameter As String) As Integer


        Dim db As DatabaseProcess = New DatabaseProcess()

        db.SystemCode = CD_DBINFO

        ' There is no Return statement, so on success the function yields Integer's default value,
        ' 0.
        Try
            db.ConnectionOpen()
            Try
                ' If this query throws, the second query is skipped and the Finally still releases
                ' the connection.
                db.SelectData(dataSet, "CONTENTSETTING", "SCZZ_USERCONTENT_SELECT", parameter)
                db.SelectData(dataSet, "CONTENTMENU", "SCZZ_USERCONTENTMENU_SELECT", parameter)

            Finally
                db.ConnectionClose()
                db.Dispose()
            End Try
        Catch ex As Exception
            Throw New Exception("자료 조회간 오류가 발생했습니다![SelectData@Milaria.Business.Czz_Biz_MainMenuSetting_Select" & "]", ex)
        End Try

    End Function

End Class
