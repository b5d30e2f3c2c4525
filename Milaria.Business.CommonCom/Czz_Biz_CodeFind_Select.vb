Imports System.EnterpriseServices
Imports Milaria.Library

#Region "코드 찾기 조회"
<EventTrackingEnabled(True)> _
<Transaction(TransactionOption.NotSupported)> _
<JustInTimeActivation(True)> _
Public Class Czz_Biz_CodeFind_Select : Inherits Czz_Biz_Common_Select
    ' 프로시저 파라미터 목록 조회 (COLUMN_NAME, TYPE_NAME, COLUMN_TYPE; 0번 행 = 반환값, COLUMN_TYPE 5)
    Private Const StoredProcedure_Columns As String = "sp_sproc_columns"
#Region "RemotingFormat"

    ''' <summary>
    ''' 코드 찾기 프로시저의 파라미터 목록 조회 (parameter(0) = @procedure_name 파라미터 XML)
    ''' </summary>
    Public Overrides Function SelectData(ByVal CD_DBINFO As String, ByRef dataSet As DataSet, ByVal tableName As String, ByVal parameter() As String, ByVal flag As String) As Integer
        ' 코드 찾기 조회 자체(spName 실행)는 Czz_Biz_Common_Select 와 같다.
        Return MyBase.SelectData(CD_DBINFO, dataSet, tableName, parameter(0), StoredProcedure_Columns, flag)
    End Function

#End Region
End Class
#End Region
