Imports Milaria.Common
Imports Milaria.Business

''' <summary>
''' Frm 화면의 기본 상속 클래스
''' [Czz_uif_Base] 을 상속 받아, 작성 된 화면의 생성자에서는 MyBase.New() 을 꼭 호출하여 준다.
''' </summary>
Partial Public Class Czz_uif_Base
    Inherits System.Windows.Forms.Form

    Private Const CS_DROPSHADOW As Integer = &H20000 '-- 창 그림자 (CreateParams.ClassStyle)

    'Windows Form 디자이너에 필요합니다.
    Private components As System.ComponentModel.IContainer

    Private Shared _AuthClient As AuthClient '-- 권한 정보를 가져 오는 Class
    Private _CD_Module As String = "" '-- 화면이 Open된 MODULE 코드
    Private bLoad As Boolean = False '-- ReSelect 가 처음 호출 되었는지 여부
    Private _UserAuthReal As ArrayList '-- 화면 Open 시점의 권한 정보 (Activated 에서 되돌림)
    Private _AuthNotFound As Boolean = False '-- 권한 정보를 가져 오지 못하였는지 여부

    ' 각 모듈에 Sdi 화면들에 대한 Null 체크가 필요하여 다음의 변수를 추가
    Protected FormActivate As Boolean = False

    ' 상속 화면에서 지정하는 조회/저장 Business Object
    Protected _Czz_Biz_Select As Czz_Biz_Select
    Protected _Czz_Biz_Save As Czz_Biz_Save

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form은 Dispose를 재정의하여 구성 요소 목록을 정리합니다.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
