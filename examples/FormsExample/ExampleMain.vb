Imports Milaria.Common

''' <summary>
''' 호스트 프로그램의 몫: 서버 주소와 CZZ 원격 객체를 등록하고, 샘플 사용자의 세션을 만든 뒤
''' 권한이 있으면 예제 화면을 연다. 사용법: FormsExample.exe [서버주소] (기본 127.0.0.1)
''' </summary>
Public Class ExampleMain
    Private Const Site As String = "TELTAVAN"
    Private Const SampleUser As String = "ADMIN"
    Private Const SampleDept As String = "D100"

    <STAThread()> _
    Public Shared Sub Main(ByVal args() As String)
        Application.EnableVisualStyles()

        Czz_Ctl_RemotingConfig.ServerIPAddress = If(args.Length > 0, args(0), "127.0.0.1")
        Czz_Ctl_RemotingConfig.RegisterModuleObj("CZZ", Site)
        AuthClient.SetUserInfo(SampleUser, SampleDept, "", Site)

        Dim frm As New CEX_FRM_ITEM
        If frm.fnCanBeOpened(True) Then
            '화면을 열면 바로 조회한다 (조회 버튼 = tbrNavigator 4번)
            AddHandler frm.Shown, Sub() frm.tbrNavigator_ButtonClick(frm, New ToolBarButtonClickEventArgs(frm.tbrNavigator.Buttons(4)))
            Application.Run(frm)
        End If
    End Sub
End Class
