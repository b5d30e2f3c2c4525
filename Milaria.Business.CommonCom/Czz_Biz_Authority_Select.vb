Imports System.EnterpriseServices
Imports Milaria.Library

#Region "사용자 정보"
<EventTrackingEnabled(True)> _
<Transaction(TransactionOption.NotSupported)> _
<JustInTimeActivation(True)> _
Public Class Czz_Biz_Authority_Select : Inherits Czz_Biz_Select
    ''' <summary>
    ''' Becomes the tail of the error message SelectProcedure throws on failure.
    ''' </summary>
    Private Const ucME As String = "@Milaria.Business.Czz_Biz_Authority_Select]"
#Region "RemotingFormat"

    Protected Overrides Sub Activate()
        MyBase.Activate()

        ' This SystemCode is not passed to the query below, which uses CD_DBINFO.
        Me.SystemCode = "CUBECON"
    End Sub

    ''' <summary>
    ''' 사용자 정보 조회 (stored procedure SCZZ_USERINFO_SELECT를 호출하여 UserInfoEnum 순서의 사용자 정보를 조회한다.)
    ''' </summary>
    Public Overrides Function SelectData(ByVal CD_DBINFO As String, ByRef dataSet As DataSet, ByVal tableName As String, ByVal parameter As String) As Integer
        ' Fills tableName from SCZZ_USERINFO_SELECT and returns SelectProcedure's row count.
        Return Czz_Biz_Common_Select.SelectProcedure(CD_DBINFO, dataSet, tableName, "SCZZ_USERINFO_SELECT", parameter, ucME)
    End Function

#End Region
End Class
#End Region
