Imports System.EnterpriseServices
Imports Milaria.Library

#Region "공통 프로시저 조회"
<EventTrackingEnabled(True)> _
<Transaction(TransactionOption.NotSupported)> _
<JustInTimeActivation(True)> _
Public Class Czz_Biz_Common_Select : Inherits Czz_Biz_Select
    Private Const ucME As String = "@Milaria.Business.Czz_Biz_Common_Select]"
#Region "RemotingFormat"

    Protected Overrides Sub Activate()
        MyBase.Activate()

        Me.SystemCode = "CUBECON"
    End Sub

    ''' <summary>
    ''' 호출자가 지정한 stored procedure(spName)를 실행하여 자료를 조회한다. flag에 DB 코드가 있으면 CD_DBINFO 대신 그 DB를 조회한다.
    ''' </summary>
    Public Overrides Function SelectData(ByVal CD_DBINFO As String, ByRef dataSet As DataSet, ByVal tableName As String, ByVal parameter As String, ByVal spName As String, ByVal flag As String) As Integer
        Return SelectProcedure(IIf(Len(flag) > 0, flag, CD_DBINFO), dataSet, tableName, spName, parameter, ucME)
    End Function

    ''' <summary>
    ''' systemCode의 DB에서 stored procedure(spName)를 실행하여 dataSet의 tableName 테이블에 채운다. 오류는 호출한 컴포넌트의 표시(ucME)와 함께 던진다.
    ''' </summary>
    Friend Shared Function SelectProcedure(ByVal systemCode As String, ByRef dataSet As DataSet, ByVal tableName As String, ByVal spName As String, ByVal parameter As String, ByVal ucME As String) As Integer
        Dim CGlxDB As New Milaria.Library.DatabaseProcess

        CGlxDB.SystemCode = systemCode

        Dim lngOutputRow As Integer

        Try

            CGlxDB.ConnectionOpen()

            Try

                lngOutputRow = CGlxDB.SelectData(dataSet, tableName, spName, parameter)

            Finally

                CGlxDB.ConnectionClose()
                CGlxDB.Dispose()

            End Try

        Catch oException As Exception

            Throw New Exception("자료 조회간 오류가 발생했습니다![SelectData" & ucME, oException)

        End Try

        Return lngOutputRow
    End Function

#End Region
End Class
#End Region
