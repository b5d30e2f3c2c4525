Imports System.EnterpriseServices
Imports Milaria.Library

''' <summary>
''' 로그인 사용자 구분 (파라미터 @ID_USER; 결과 ID_USER, YN_GW)
''' </summary>
<EventTrackingEnabled(True)> _
<Transaction(TransactionOption.NotSupported)> _
<JustInTimeActivation(True)> _
Public Class Czz_Biz_User_Type_Select : Inherits Czz_Biz_Select
    Private Const ucME As String = "@Milaria.Business.Czz_Biz_User_Type_Select]"

    Protected Overrides Sub Activate()
        MyBase.Activate()
        ' The SystemCode set here is not used by SelectData; the connection target comes from
        ' CD_DBINFO.
        Me.SystemCode = "CUBECON"
    End Sub

    ''' <summary>
    ''' The sequence matches Czz_Biz_Common_Select.SelectProcedure, written out inline: open, fill
    ''' tableName from SCZZ_USER_TYPE_SELECT, then close and dispose in Finally.
    ''' </summary>
    Public Overrides Function SelectData(ByVal CD_DBINFO As String, ByRef dataSet As DataSet, ByVal tableName As String, ByVal parameter As String) As Integer
        Dim objDP As New Library.DatabaseProcess
        objDP.SystemCode = CD_DBINFO
        Try
            objDP.ConnectionOpen()
            Try
                Return objDP.SelectData(dataSet, tableName, "SCZZ_USER_TYPE_SELECT", parameter)
            Finally
                objDP.ConnectionClose()
                objDP.Dispose()
            End Try
        Catch ex As Exception
            ' Every failure is rethrown as one generic exception tagged with ucME, with the cause
            ' kept as InnerException.
            Throw New Exception("자료 조회간 오류가 발생했습니다![SelectData" & ucME, ex)
        End Try
    End Function
End Class
