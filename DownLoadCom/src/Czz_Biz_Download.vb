Imports System.EnterpriseServices

''' <summary>
''' 업데이트 호스트(IISUpdateHost)의 원격 객체. 클라이언트는 형식 등록(RegisterModuleObj)에만 쓴다.
''' </summary>
<EventTrackingEnabled(True)> _
<Transaction(TransactionOption.NotSupported)> _
<JustInTimeActivation(True)> _
Public Class Czz_Biz_Download : Inherits Czz_Biz_Select
    Private Const ucME As String = "@Milaria.Business.Czz_Biz_Download]"

    Protected Overrides Sub Activate()
        MyBase.Activate()
        Me.SystemCode = "CUBECON"
    End Sub
End Class
