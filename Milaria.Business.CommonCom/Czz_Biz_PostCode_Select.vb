Imports System.EnterpriseServices
Imports Milaria.Library

#Region "우편번호 조회"
<EventTrackingEnabled(True)> _
<Transaction(TransactionOption.NotSupported)> _
<JustInTimeActivation(True)> _
Public Class Czz_Biz_PostCode_Select : Inherits Czz_Biz_Select
    ''' <summary>
    ''' Appended to the error message SelectProcedure throws.
    ''' </summary>
    Private Const ucME As String = "@Milaria.Business.Czz_Biz_PostCode_Select]"
#Region "RemotingFormat"

    Protected Overrides Sub Activate()
        MyBase.Activate()

        ' Not read by SelectData, which passes CD_DBINFO to SelectProcedure.
        Me.SystemCode = "CUBECON"
    End Sub

    ''' <summary>
    ''' 우편번호 조회 (flag "Zip" = 우편번호로 SCZZ_POST_SELECT_ZIP, 그 밖에는 동이름으로 SCZZ_POST_SELECT를 호출한다. parameter(0) = 파라미터 XML)
    ''' </summary>
    Public Overrides Function SelectData(ByVal CD_DBINFO As String, ByRef dataSet As DataSet, ByVal tableName As String, ByVal parameter() As String, ByVal flag As String) As Integer
        ' UCase makes the match case-insensitive, so "zip" and "Zip" both search by postal code. A
        ' Nothing flag becomes "" and falls through to the area-name search.
        If UCase(flag) = "ZIP" Then
            Return Czz_Biz_Common_Select.SelectProcedure(CD_DBINFO, dataSet, tableName, "SCZZ_POST_SELECT_ZIP", parameter(0), ucME)
        End If
        ' Only the first array element is used as the parameter XML; any further elements are
        ' ignored.
        Return Czz_Biz_Common_Select.SelectProcedure(CD_DBINFO, dataSet, tableName, "SCZZ_POST_SELECT", parameter(0), ucME)
    End Function

#End Region
End Class
#End Region
