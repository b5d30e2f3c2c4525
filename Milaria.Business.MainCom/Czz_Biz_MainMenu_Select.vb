' Loads the main menu, the favourite-folder menu and the system menu into three named tables of
' the caller's DataSet. It runs three stored procedures in order over one connection, passing each
' the same parameter string.
Imports System.EnterpriseServices
Imports Milaria.Library
Imports Milaria.Business.Interface

<Transaction(TransactionOption.NotSupported)> _
<JustInTimeActivation(True), EventTrackingEnabled(True)> _
Public Class Czz_Biz_MainMenu_Select
    Inherits Czz_Biz_Select

    Private Const ucME As String = _
            "@Milaria.Business.Czz_Biz_MainMenu_Select]"

    Protected Overrides Sub Activate()
        MyBase.Activate()
        MyBase.SystemCode = "CUBECON"
    End Sub
    Public Overrides Function SelectData(ByVal CD_DBINFO As String _
    , ByRef dataSet As DataSet _
    , ByVal tableName As String _
    , ByVal parameter As String) As Integer
        Dim result As Integer
        Dim db As DatabaseProcess = New DatabaseProcess()

        db.SystemCode = CD_DBINFO

        ' No Return is reached, so success yields 0, the Integer default.
        Try
            db.ConnectionOpen()
            Try
                ' A failure in any query stops the later ones, releases the connection and is
                ' rethrown wrapped.
                db.SelectData(dataSet, "Menu", "SCZZ_DOTNET_MENU_SELECT", parameter)
                db.SelectData(dataSet, "FavorFolderMenu", "SCZZ_DOTNET_MYFOLDERMENU_SELECT", parameter)
                db.SelectData(dataSet, "SystemMenu", "SCZZ_DOTNET_SYSTEM_SELECT", parameter)
            Finally
                db.ConnectionClose()
                db.Dispose()
            End Try
        Catch ex As Exception
            Throw New Exception("자료 조회간 오류가 발생했습니다![SelectData@Milaria.Business.Czz_Biz_MainMenu_Select" & "]", ex)
        End Try

    End Function
End Class
