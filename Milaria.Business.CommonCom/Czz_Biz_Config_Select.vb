Imports System.EnterpriseServices
Imports Milaria.Library

#Region "시스템 설정 정보"
<EventTrackingEnabled(True)> _
<Transaction(TransactionOption.NotSupported)> _
<JustInTimeActivation(True)> _
Public Class Czz_Biz_Config_Select : Inherits Czz_Biz_Select
    ''' <summary>
    ''' Identifies this component in exceptions thrown by SelectProcedure.
    ''' </summary>
    Private Const ucME As String = "@Milaria.Business.Czz_Biz_Config_Select]"
#Region "RemotingFormat"

    Protected Overrides Sub Activate()
        MyBase.Activate()

        ' SelectData ignores this value and targets the database given by CD_DBINFO.
        Me.SystemCode = "CUBECON"
    End Sub

    ''' <summary>
    ''' 시스템 설정 조회 (stored procedure SCZZ_CONFIG_SELECT를 호출하여 CD_SYSTEM+CD_CODE 키와 값을 조회한다.)
    ''' </summary>
    Public Overrides Function SelectData(ByVal CD_DBINFO As String, ByRef dataSet As DataSet, ByVal tableName As String, ByVal parameter As String) As Integer
        ' SelectProcedure opens, queries, closes and wraps errors; this method only picks the
        ' procedure name.
        Return Czz_Biz_Common_Select.SelectProcedure(CD_DBINFO, dataSet, tableName, "SCZZ_CONFIG_SELECT", parameter, ucME)
    End Function

#End Region
End Class
#End Region
