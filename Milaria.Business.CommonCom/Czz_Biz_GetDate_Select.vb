Imports System.EnterpriseServices
Imports Milaria.Library

#Region "서버 시간"
<EventTrackingEnabled(True)> _
<Transaction(TransactionOption.NotSupported)> _
<JustInTimeActivation(True)> _
Public Class Czz_Biz_GetDate_Select : Inherits Czz_Biz_Select
    ''' <summary>
    ''' Lets the wrapped error message from SelectProcedure name this component.
    ''' </summary>
    Private Const ucME As String = "@Milaria.Business.Czz_Biz_GetDate_Select]"
#Region "RemotingFormat"

    Protected Overrides Sub Activate()
        MyBase.Activate()

        ' SelectData ignores this value and passes CD_DBINFO through.
        Me.SystemCode = "CUBECON"
    End Sub

    ''' <summary>
    ''' 서버 시간 조회 (stored procedure SCZZ_GETDATE_SELECT를 호출하여 yyyy-MM-dd HH:mm:ss 문자열을 조회한다.)
    ''' </summary>
    Public Overrides Function SelectData(ByVal CD_DBINFO As String, ByRef dataSet As DataSet, ByVal tableName As String, ByVal parameter As String) As Integer
        ' Returns SelectProcedure's row count; the time value itself arrives in dataSet.
        Return Czz_Biz_Common_Select.SelectProcedure(CD_DBINFO, dataSet, tableName, "SCZZ_GETDATE_SELECT", parameter, ucME)
    End Function

#End Region
End Class
#End Region
