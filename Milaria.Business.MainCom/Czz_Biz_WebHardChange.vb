' Updates the web-hard setting of a user registration through a single stored procedure and
' returns the integer the database layer reports. The class is a COM+ component that is activated
' just in time and runs outside any transaction. Activate sets the base SystemCode, but SaveData
' builds its own DatabaseProcess whose SystemCode comes from the CD_DBINFO argument. The
' connection is closed and disposed before the outer Catch votes abort and rethrows.
Imports System.EnterpriseServices
Imports Milaria.Library
<JustInTimeActivation(True), EventTrackingEnabled(True), Transaction(TransactionOption.Disabled)> Public Class Czz_Biz_WebHardChange
    Inherits Czz_Biz_Save
    '****************************************************************************
    'Task...........: 웹 하드 저장
    '****************************************************************************
    '****************************************************************************
    '현재 Class 에 대한 Method Name 을 기술합니다. [Logging 에서 사용함] 
    '****************************************************************************
    Private Const ucME As String = "@Milaria.Business.Czz_Biz_WebHardChange]"
    Public Sub New()
        MyBase.New()
    End Sub
    '********************************************************************************
    'Task...........: 초기화 
    '********************************************************************************
    '********************************************************************************
    'Date...........: 2012-07-07
    '********************************************************************************
    '********************************************************************************
    'Logic Descript.: ■ New Logic
    '********************************************************************************
    Protected Overrides Sub Activate()
        MyBase.Activate()
        ' MyBase.Activate runs first, so this value is the one in place once activation ends.
        MyBase.SystemCode = "CUBECON"     'SqlMgr Class 에서 Key 로 사용됨
    End Sub
    '********************************************************************************
    'Task...........: Save
    'Argument List..: CD_DBINFO(I/S)
    '       ARG    : parameter(I/S)
    'return Value...: RefsSoNo(Integer)
    '********************************************************************************
    '********************************************************************************
    'Date...........: 2012-07-07
    '********************************************************************************
    '********************************************************************************
    'Logic Descript.: ■ New Logic
    '********************************************************************************
    Public Overrides Function SaveData(ByVal CD_DBINFO As String, ByVal parameter As String) As Integer
        ' A new DatabaseProcess is created on each call and nothing is shared between calls, so
        ' the CD_DBINFO argument, not the base SystemCode, picks the connection used here.
        Dim DB As New DatabaseProcess
        Dim RefsSoNo As Object
        '---------------------------------------------------------------------
        '1. DATABASE의 SystemCode 설정, WebConfig의 ConnectionString과 연결하는 역할 
        DB.SystemCode = CD_DBINFO
        Try
            ' The connection is opened outside the inner Try, so the inner Finally runs only after
            ' the open has succeeded.
            DB.ConnectionOpen()

            Try

                ' The two Nothing arguments are passed as they are, and the parameter string goes
                ' to the stored procedure unchanged, so its format is whatever DatabaseProcess
                ' expects.
                RefsSoNo = DB.SaveData(Nothing, Nothing, _
                                    "SCZZ_USERREGISTRATION_UPDATE_WEBHARD", parameter)
                '---------------------------------------------------------------------
                System.EnterpriseServices.ContextUtil.SetComplete()
                ' A DBNull or non-numeric result makes CInt throw here, after SetComplete has run,
                ' and that exception still reaches the outer Catch, which calls SetAbort.
                Return CInt(RefsSoNo)
            Finally
                ' This Finally runs before the outer Catch, so the connection is released before
                ' the abort vote and the wrapped exception.
                DB.ConnectionClose()
                DB.Dispose()
            End Try
        Catch ex As Exception
            System.EnterpriseServices.ContextUtil.SetAbort()
            ' The original exception is kept as InnerException, so the database error is still
            ' there for the caller.
            Throw New Exception("자료 저장간 오류가 발생했습니다! [SaveData@Milaria.Business.Czz_Biz_WebHardChange]", ex)

        End Try
    End Function
End Class
