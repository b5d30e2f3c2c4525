Imports System.ComponentModel

''' <summary>
''' An outer Button whose BackColor shows as a 1-pixel border around the inner btnButton placed at
''' (1,1).
''' </summary>
Public Class Czz_Ctl_Button

    Private Graphic As PaintEventArgs           ' 그래픽
    Private _ButtoType As ButtonTypeList = ButtonTypeList.ADD  ' 버튼타입
    Private _ButtonSizeSelect As ButtonSizeSelect = ButtonSizeSelect.MaxSize     ' 버튼크기
    Private _ButtoTypeColor As ButtonTypeColor = ButtonTypeColor.BLUE       ' 버튼 색상

    Private _defaultFont As New Font("돋움", 9, FontStyle.Regular, GraphicsUnit.Point, CType(129, Byte))        ' 기본 폰트 값 
    Private _btnText As String  ' 버튼의 기본 값
    ''' <summary>
    ''' Stays Nothing until Font is set to a non-Nothing value; the large and middle sizes apply it
    ''' to btnButton as it is.
    ''' </summary>
    Private _FontClone As Font  ' 폰트 클론
    Private _smallFont As Font  ' 작은 버튼 폰트

    Public Delegate Sub ButtonClickedEventHandler(ByVal sender As System.Object, ByVal e As System.EventArgs)

    '''<summary>
    ''' 버튼 클릭
    '''</summary>
    Public Event ButtonClick As ButtonClickedEventHandler

#Region "  버튼 타입 리스트  "
    Public Enum ButtonTypeList
        ADD = 0         ' 추가 버튼
        UPLOAD = 1      ' 수정 버튼
        DELETE = 2      ' 삭제 버튼
        REMOVE = 3      ' 제거 버튼
        OK = 4          ' 확인 버튼
        CLOSE = 5       ' 닫기 버튼
        SAVE = 6        ' 저장 버튼
        CANCEL = 7      ' 취소 버튼
        SIMPLY = 8      ' 간단히 버튼
        DETAIL = 9      ' 자세히 버튼
        SEARCH = 10     ' 조회 버튼
        ''' <summary>
        ''' CUSTOM is the only type whose caption comes from the Text property.
        ''' </summary>
        CUSTOM = 11     ' 사용자 지정버튼
        Confirm = OK    ' 확인 버튼
        OPEN = CUSTOM   ' 열기 버튼 (캡션은 Text)

    End Enum

#End Region

#Region "  버튼 크기 리스트  "
    Public Enum ButtonSizeSelect
        MinSize = 0     ' 작은 버튼
        MidSize = 1     ' 중간 버튼
        MaxSize = 2     ' 큰 버튼
        SIZE111x34 = MaxSize    ' 111x34 큰 버튼
        CalendarPart = MaxSize  ' 111x34 큰 버튼
    End Enum

#End Region

#Region "  버튼 색상 리스트  "
    Public Enum ButtonTypeColor
        BLUE = 0        ' 블루
        DARKGRAY = 1    ' 진한 그레이
        ColorType0 = BLUE
        Black = BLUE
        ColorType1 = DARKGRAY
        Gray = DARKGRAY
    End Enum

#End Region

#Region " 생성자  "

    Public Sub New()
        Me.InitializeComponent()
    End Sub

#End Region

#Region " 버튼 타입 프로퍼티  "
    '''<summary>
    ''' 버튼 타입 프로퍼티
    ''' Date : 2013-09-09
    ''' Memo : 버튼 타입프로퍼티
    '''</summary>
    <Category("_Milaria.Dialog"), _
Description("버튼 타입을 선택하세요.")> _
    Public Property ButtoType() As ButtonTypeList
        Get
            Return _ButtoType
        End Get
        Set(ByVal value As ButtonTypeList)
            _ButtoType = value      ' 버튼 타입
            ' A Text value set earlier shows only when the type is CUSTOM.
            buttonText()       ' 버튼 타입에 따른 텍스트 변경
        End Set
    End Property
#End Region

#Region " 버튼 사이즈 프로퍼티  "
    '''<summary>
    ''' 버튼 사이즈 
    ''' Date : 2013-09-09
    ''' Memo : 버튼 사이즈
    '''</summary>
    <Category("_Milaria.Dialog"), _
     Description("버튼 크기을 선택하세요.")> _
    Public Property ButtonSizeSelectProperty() As ButtonSizeSelect    ' 버튼 사이즈 프로퍼티
        Get
            Return _ButtonSizeSelect
        End Get
        Set(ByVal value As ButtonSizeSelect)        ' 값이 설정되면
            _ButtonSizeSelect = value               ' setvalue에 value값 대입
            SelectSize()                            ' SelectSize는 SetSize
        End Set
    End Property
#End Region

#Region " 버튼 T색상 프로퍼티  "
    '''<summary>
    ''' 버튼의 색상 
    ''' Date : 2013-09-10
    ''' Memo : 버튼 색상 
    '''</summary>
    <Category("_Milaria.Dialog"), _
    Description("버튼 타입에 따른 색상을 선택하세요.")> _
    Public Property ButtoTypeColor() As ButtonTypeColor
        Get
            Return _ButtoTypeColor
        End Get
        Set(ByVal value As ButtonTypeColor)
            _ButtoTypeColor = value
            buttonColor()               ' 버튼색상 설정
        End Set
    End Property

    '''<summary>
    ''' 버튼의 사이즈 및 색상 설정
    ''' Date : 2013-09-15
    ''' Memo : 버튼 Size 및 Color
    '''</summary> 
    Public Overrides Property Font() As Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As Font)
            If value Is Nothing Then        ' 폰트 값이 null 이면
                ' This path skips btnfontSize, so btnButton and _FontClone keep their previous
                ' font.
                MyBase.Font = _defaultFont      ' 기본 폰트 설정
            Else
                ' Raises FontChanged first, while _FontClone still holds the previous font;
                ' btnfontSize then applies the new one.
                MyBase.Font = value          ' 폰트값 리턴
                btnfontSize(value)          ' 폰트 및 폰트 사이즈 설정
            End If
        End Set
    End Property

    '''<summary>
    ''' 버튼 텍스트 설정
    ''' Date : 2013-09-17
    ''' Memo : 텍스트는 버튼 텍스트에 따라다님
    '''</summary>
    <Browsable(True), _
    EditorBrowsable(EditorBrowsableState.Always), _
    Bindable(True), _
    DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)> _
    Public Overrides Property Text() As String
        Get
            ' Returns the stored value, which differs from the caption shown unless the type is
            ' CUSTOM.
            Return _btnText
        End Get
        Set(ByVal value As String)
            _btnText = value
            buttonText()           ' 버튼 텍스트
        End Set
    End Property

#End Region

#Region " 버튼 텍스트  "
    '''<summary>
    ''' 버튼 텍스트 설정
    ''' Date : 2013-09-17
    ''' Memo : 버튼 Type에 따른 텍스트 설정
    '''</summary> 
    Private Sub buttonText()

        Select Case _ButtoType     ' 버튼 타입 일경우
            Case ButtonTypeList.ADD     ' 추가 버튼
                SetPicturebox("추가")
            Case ButtonTypeList.UPLOAD  ' 수정 버튼
                SetPicturebox("수정")
            Case ButtonTypeList.DELETE  ' 삭제 버튼
                SetPicturebox("삭제")
            Case ButtonTypeList.REMOVE  ' 제거 버튼
                SetPicturebox("제거")
            Case ButtonTypeList.OK      ' 확인 버튼
                SetPicturebox("확인")
            Case ButtonTypeList.CLOSE   ' 닫기 버튼
                SetPicturebox("닫기")
            Case ButtonTypeList.CANCEL  ' 취소 버튼
                SetPicturebox("취소")
            Case ButtonTypeList.SIMPLY  ' 간단히 버튼
                SetPicturebox("간단히")
            Case ButtonTypeList.DETAIL  ' 자세히 버튼
                SetPicturebox("자세히")
            Case ButtonTypeList.SAVE    ' 저장 버튼
                SetPicturebox("저장")
            Case ButtonTypeList.SEARCH  ' 조회 버튼
                SetPicturebox("조회")
            Case ButtonTypeList.CUSTOM  ' 사용자 지정 버튼
                SetPicturebox(_btnText)
        End Select

    End Sub

    '''<summary>
    ''' 버튼의 크기 설정
    ''' Date : 2013-09-17
    ''' Memo : 텍스트에 따른 버튼 크기 설정
    '''</summary>  
    Private Sub buttonsize(ByVal btnSize As Size)
        btnButton.Size = btnSize

    End Sub
#End Region

#Region " 버튼 타입에 따른 기본 크기 설정  "
    '''<summary>
    ''' 크기 설정
    ''' Date : 2013-09-09
    ''' Memo : 버튼타입에서 큰버튼, 중간 버튼, 작은버튼 타입이 있으며 타입에 따른
    '''        버튼의 높이 설정 
    '''</summary>     
    Private Sub SelectSize()    ' 버튼 사이즈 타입

        ' The height for the chosen size is set in buttonColor.
        buttonColor()           ' 버튼 색상 타입설정

    End Sub

#End Region

#Region "  버튼 타입 색상 설정  "
    '''<summary>
    ''' 색상 설정
    ''' Date : 2013-09-10
    ''' Memo : 버튼 색상 타입이 있으며 타입에 따른 버튼의 색상 설정
    '''</summary>
    Private Sub buttonColor()
        ' Setting Height raises SizeChanged, which resizes btnButton to fit inside the border.
        Select Case _ButtonSizeSelect       ' 사이즈 타입값이
            Case ButtonSizeSelect.MaxSize   ' 크기 최대 일경우
                Me.Height = 34              ' 버튼 높이는 34

            Case ButtonSizeSelect.MidSize   ' 크기 중간 일경우
                Me.Height = 25              ' 버튼 높이는 25


            Case ButtonSizeSelect.MinSize   ' 크기 최소 일경우
                Me.Height = 21              ' 버튼 높이는 21

        End Select

        Select Case _ButtoTypeColor             ' 색상 Select 문    
            Case ButtonTypeColor.BLUE           ' 블루 일 경우
                btnButton.BackColor = Color.FromArgb(42, 180, 224)                  ' 버튼 색상
                btnButton.FlatAppearance.MouseDownBackColor = Color.FromArgb(42, 180, 224)      ' 버튼 클릭시 색상 변경 없음
                btnButton.FlatAppearance.MouseOverBackColor = Color.FromArgb(49, 209, 255)      ' 버튼 마우스 클릭시 마우스오버 색상 
                Me.BackColor = Color.FromArgb(22, 134, 186)                         ' 버튼 테두리색상
            Case ButtonTypeColor.DARKGRAY       ' 다크그레이 일 경우
                btnButton.BackColor = Color.FromArgb(159, 159, 159)                  ' 버튼 색상
                btnButton.FlatAppearance.MouseDownBackColor = Color.FromArgb(159, 159, 159)      ' 버튼 클릭시 색상 변경 없음
                btnButton.FlatAppearance.MouseOverBackColor = Color.FromArgb(196, 196, 196)      ' 버튼 마우스 클릭시 마우스오버 색상
                Me.BackColor = Color.FromArgb(131, 131, 131)                         ' 버튼 테두리색상

        End Select

        ' Runs last so the font and alignment follow the size chosen above.
        Czz_Ctl_Button_FontChanged(Nothing, Nothing)    ' 폰트 및 폰트사이즈 변경

    End Sub

#End Region

#Region " 버튼 텍스트 입력  "
    '''<summary>
    ''' 버튼 텍스트 입력
    ''' Date : 2013-09-10
    ''' Memo : 버튼 텍스트 입력 
    '''</summary>
    Private Sub SetPicturebox(ByVal setText As String)

        btnButton.Text = setText   ' 버튼 텍스트 입력
    End Sub

#End Region

#Region "  폰트 사이즈 지정  "
    '''<summary>
    ''' 폰트 및 폰트 크기 설정
    ''' Date : 2013-09-15
    ''' Memo : 폰트의 사이즈를 클론하여 설정
    '''</summary> 
    Private Sub btnfontSize(ByVal value As Font)

        Dim oldClone As Font = _FontClone
        btnButton.Font = value      ' 폰트값
        ' Must be assigned before the handler below, which reads _FontClone for the large and
        ' middle sizes.
        _FontClone = CType(value.Clone, Font) ' 폰트, 폰트사이즈
        Czz_Ctl_Button_FontChanged(Nothing, Nothing)    ' 폰트 및 폰트 사이즈 변경
        If oldClone IsNot Nothing AndAlso oldClone IsNot btnButton.Font Then oldClone.Dispose()

    End Sub

#End Region

#Region " 버튼 클릭  "
    Private Sub btnButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnButton.Click
        ' Raises this control's own Click and ButtonClick, so handlers on the outer control also
        ' see clicks on btnButton.
        MyBase.OnClick(e)
        RaiseEvent ButtonClick(Me, e)
    End Sub

#End Region

#Region "  버튼 폰트 변경  "
    '''<summary>
    ''' 버튼 폰트 변경
    ''' Date : 2013-09-14
    ''' Memo : 버튼 폰트 변경
    '''</summary>
    Private Sub Czz_Ctl_Button_FontChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FontChanged

        ' Also called with Nothing arguments from buttonColor and btnfontSize, so it uses neither
        ' argument.
        Select Case _ButtonSizeSelect
            Case ButtonSizeSelect.MaxSize
                btnButton.TextAlign = ContentAlignment.MiddleCenter ' 정렬
                btnButton.Font = _FontClone                         ' 폰트
            Case ButtonSizeSelect.MidSize
                btnButton.TextAlign = ContentAlignment.MiddleCenter ' 정렬
                btnButton.Font = _FontClone        ' 폰트
            Case ButtonSizeSelect.MinSize
                ' The small size rebuilds the current btnButton font at 8 points and ignores
                ' _FontClone.
                btnButton.TextAlign = ContentAlignment.TopCenter    ' 정렬
                Dim newFont As New Font(btnButton.Font.Name, 8, _
                    btnButton.Font.Style, btnButton.Font.Unit, _
                    btnButton.Font.GdiCharSet)          ' 폰트 크기
                btnButton.Font = newFont
                If btnButton.Font Is newFont Then
                    If _smallFont IsNot Nothing Then _smallFont.Dispose()
                    _smallFont = newFont
                Else
                    newFont.Dispose()
                End If
        End Select
    End Sub

#End Region

#Region "  버튼 사이즈   "
    '''<summary>
    ''' 버튼 사이즈
    ''' Date : 2013-09-15
    ''' Memo : 버튼 사이즈
    '''</summary>
    Private Sub Czz_Ctl_Button_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Select Case _ButtonSizeSelect
            Case ButtonSizeSelect.MaxSize   ' 버튼 크기 작을시
                ' Only the large size follows the outer height; e.g. 111x34 gives btnButton
                ' 109x32, leaving 1 pixel of border on each side.
                btnButton.Size = New Size((Me.Size.Width - 2), (Me.Size.Height - 2))

            Case ButtonSizeSelect.MidSize   ' 버튼 크기
                ' Forcing Height here raises SizeChanged once more, where the same value changes
                ' nothing; resizing cannot change the middle height.
                Me.Height = 25                                              ' 버튼 길아
                btnButton.Size = New Size((Me.Size.Width - 2), 23)          ' 버튼 크기

            Case ButtonSizeSelect.MinSize   ' 버튼 크기 클시
                ' As above with 21, so btnButton is 19 pixels high.
                Me.Height = 21                                           ' 버튼 길이
                btnButton.Size = New Size((Me.Size.Width - 2), 19)       ' 버튼 크기

        End Select

    End Sub

#End Region

End Class
