' Reads main-image data into the caller's DataSet through a fixed stored procedure and returns the
' Integer that SelectData produces. It runs outside any transaction and casts no SetComplete or
' SetAbort vote, unlike the save components.
Imports System.EnterpriseServices
Imports Milaria.Library
Imports Milaria.Business.Interface

<Transaction(TransactionOption.NotSupported)> _
<JustInTimeActivation(True), EventTrackingEnabled(True)> _
Public Class Czz_Biz_ImgMain_Select
    Inherits Czz_Biz_Select

    Private Const ucME As String = _
            "@Milaria.Business.Czz_Biz_ImgMain_Select]"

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
                ' The return value is taken before the Finally closes and disposes the connection.
                Return db.SelectData(dataSet, tableName, "SCZZ_MAINIMG_SELECT", parameter)

            Finally
                db.ConnectionClose()
                db.Dispose()
            End Try
        Catch ex As Exception
            ' By the time this runs, the inner Finally has already released the connection.
            Throw New Exception("자료 조회간 오류가 발생했습니다![SelectData@Milaria.Business.Czz_Biz_ImgMain_Select" & "]", ex)
        End Try

    End Function
End Class
