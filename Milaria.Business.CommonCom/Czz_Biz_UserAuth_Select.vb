' Reads user authority data for a COM+ caller without enlisting in a transaction. SelectData opens
' a database connection for the given database info, runs one stored procedure into a DataSet,
' then closes it.
Imports System.EnterpriseServices
Imports Milaria.Library

#Region "사용자 권한 정보"
<EventTrackingEnabled(True)> _
<Transaction(TransactionOption.NotSupported)> _
<JustInTimeActivation(True)> _
Public Class Czz_Biz_UserAuth_Select : Inherits Czz_Biz_Select
    Private Const ucME As String = "@Milaria.Business.Czz_Biz_UserAuth_Select]"
#Region "RemotingFormat"

    ''' <summary>
    ''' Runs on each COM+ activation, after the base activation.
    ''' </summary>
    Protected Overrides Sub Activate()
        MyBase.Activate()

        Me.SystemCode = "CUBECON"
    End Sub

    ''' <summary>
    ''' 데이터 조회을 위한 COM+ 메소드 정의 (stored procedure SCZZ_DOTNET_AUTHORITYFORM_SELECT를 호출하여 자료를 조회한다.)
    ''' </summary>
    Public Overrides Function SelectData(ByVal CD_DBINFO As String, ByRef dataSet As DataSet, ByVal tableName As String, ByVal parameter As String) As Integer
        Dim CGlxDB As New Milaria.Library.DatabaseProcess

        ' The connection target comes from the CD_DBINFO argument, not from the SystemCode set in
        ' Activate.
        CGlxDB.SystemCode = CD_DBINFO

        Dim lngOutputRow As Integer

        Try

            CGlxDB.ConnectionOpen()

            Try

                ' Rows go into a table named Authority whatever tableName is passed.
                lngOutputRow = CGlxDB.SelectData(dataSet, "Authority", "SCZZ_DOTNET_AUTHORITYFORM_SELECT", parameter)

            Finally

                ' Closes and disposes even when the query throws, before the outer Catch wraps the
                ' error.
                CGlxDB.ConnectionClose()
                CGlxDB.Dispose()

            End Try

        Catch oException As Exception

            ' Open failures are wrapped too, with ucME appended to the message.
            Throw New Exception("자료 조회간 오류가 발생했습니다![SelectData" & ucME, oException)

        End Try

        Return lngOutputRow
    End Function

#End Region
End Class
#End Region
