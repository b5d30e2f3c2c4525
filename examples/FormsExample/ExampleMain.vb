Imports Milaria.Common

''' <summary>
''' 호스트 프로그램의 몫: 서버 주소와 CZZ 원격 객체를 등록하고, 샘플 사용자의 세션을 만든 뒤
''' 권한이 있으면 예제 화면을 연다. 사용법: FormsExample.exe [서버주소] (기본 127.0.0.1)
''' </summary>
Public Class ExampleMain
    Private Const Site As String = "TELTAVAN"
    Private Const SampleUser As String = "ADMIN"
    Private Const SampleDept As String = "D100"
    Private Const SampleSystem As String = "CE"

    <STAThread()> _
    Public Shared Sub Main(ByVal args() As String)
        Application.EnableVisualStyles()

        Czz_Ctl_RemotingConfig.ServerIPAddress = If(args.Length > 0, args(0), "127.0.0.1")
        Czz_Ctl_RemotingConfig.RegisterModuleObj("CZZ", Site)
        SetSession()

        Dim frm As New CEX_FRM_ITEM
        If frm.fnCanBeOpened(True) Then
            '화면을 열면 바로 조회한다 (조회 버튼 = tbrNavigator 4번)
            AddHandler frm.Shown, Sub() frm.tbrNavigator_ButtonClick(frm, New ToolBarButtonClickEventArgs(frm.tbrNavigator.Buttons(4)))
            Application.Run(frm)
        End If
    End Sub

    ''' <summary>
    ''' 샘플 사용자의 세션: 사용자 정보, 엑셀 사용 권한, 그리고 메인 메뉴의 몫인 메뉴/즐겨찾기 Grid
    ''' (Czz_Biz_MainMenu_Select 의 Menu / FavorFolderMenu) 를 패널에 두고 빠른 메뉴(F3)에 넘긴다.
    ''' </summary>
    Public Shared Sub SetSession()
        AuthClient.SetUserInfo(SampleUser, SampleDept, "", Site)
        AuthClient.YN_EXL = "Y"

        Dim oParams As New Milaria.Library.clsParamBuilder(Milaria.Library.clsParamBuilder.BuilderParamType.SelectParameters)
        oParams.Add("@ID_USER", ParameterDirection.Input, 0, 0, 15, SqlDbType.VarChar, SampleUser)
        oParams.Add("@CD_DEPT", ParameterDirection.Input, 0, 0, 10, SqlDbType.VarChar, SampleDept)
        oParams.Add("@CD_SYSTEM", ParameterDirection.Input, 0, 0, 2, SqlDbType.VarChar, SampleSystem)
        Dim ds As New DataSet
        Dim oMenu As New Milaria.Business.Czz_Biz_MainMenu_Select
        oMenu.SelectData(Site, ds, "", oParams.Render())

        AuthClient.PnlMainMenu = New Panel
        AuthClient.RefGrid = fnMenuGrid(ds.Tables("FavorFolderMenu"))
        AuthClient.RefGridWork = fnMenuGrid(ds.Tables("Menu"))
        AuthClient.PnlMainMenu.Controls.AddRange(New Control() {AuthClient.RefGrid, AuthClient.RefGridWork})
    End Sub

    '메뉴 Grid: 0행은 열 이름, 열은 프로시저 결과의 순서 (3 = ID_FORM)
    Private Shared Function fnMenuGrid(ByVal oTable As DataTable) As C1.Win.C1FlexGrid.C1FlexGrid
        Dim oGrid As New C1.Win.C1FlexGrid.C1FlexGrid
        oGrid.Cols.Fixed = 0
        oGrid.DataSource = oTable
        Return oGrid
    End Function
End Class
