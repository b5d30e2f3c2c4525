Imports Milaria.Business.Interface
Imports System.ComponentModel
Imports Milaria.Library
Imports Milaria.Library.GlobalLibrary
Imports C1.Win.C1FlexGrid
Imports Milaria.Common.Parameters

''' <summary>
''' 코드검색컨트롤
''' </summary>
<System.Serializable(), _
DefaultProperty("SpName"), _
ToolboxBitmap(GetType(Czz_Ctl_DBCodeFind_Ctl), "Czz_Ctl_DBCodeFind_Ctl.ico"), _
DefaultEvent("RowStatusChange")> _
Partial Public Class Czz_Ctl_DBCodeFind_Ctl
    Inherits System.Windows.Forms.UserControl

    Private Const ucME As String = "@Milaria.Common.Czz_Ctl_DBCodeFind_Ctl" & "]"
    Private CodeFind As Czz_Ctl_DBCodeFind
    Protected Const PASSWORDTEXT As String = "********"
    ''' <summary>
    ''' Set only by FindCode() and cleared on every search, so it never affects more than one
    ''' search.
    ''' </summary>
    Private IsFromFindCode As Boolean



#Region " 속성 "


#Region " 기타 속성 "

    '[] PRE_PROPERTY_BEGIN []
    ''' <summary>
    ''' Multi열 선택
    ''' </summary>
    <Category("_Milaria.Control"), _
    Description("다중 열 선택 여부"), _
    Browsable(False), _
    DefaultValue(False)> _
    Public Property AllowMultiRowSel() As Boolean
        Get
            Return _AllowMultiRowSel
        End Get
        Set(ByVal Value As Boolean)
            _AllowMultiRowSel = Value
        End Set
    End Property
    '[] PRE_PROPERTY_BEGIN []
    Private _AllowMultiRowSel As Boolean    '다중열 선택
    ''' <summary>
    ''' 조회 DB 이름지정
    ''' </summary>
    <Category("_Milaria.Control"), _
    Browsable(False), _
    Description("코드 TextBox 컨트롤"), _
    DefaultValue("")> _
    Public Property SelectDB() As String
        Get
            Return _SelectDB
        End Get
        Set(ByVal Value As String)
            _SelectDB = Value
        End Set
    End Property
    '[] PRE_PROPERTY_BEGIN []
    Private _SelectDB As String    '디비조회
#End Region

#Region " Control 속성 "
    ''' <summary>
    ''' 코드 TextBox 컨트롤
    ''' </summary>
    <Category("_Milaria.Control"), _
    Browsable(False), _
    Description("코드 TextBox 컨트롤")> _
    Public Property txtFindText() As TextBox
        Get
            Return Me.txtCD_Code
        End Get
        Set(ByVal Value As TextBox)
            ' The field is WithEvents, so assigning moves this control's Handles bindings to the
            ' new box. The new box is not added to Controls here.
            Me.txtCD_Code = Value
        End Set
    End Property

    ''' <summary>
    ''' 명 TextBox 컨트롤
    ''' </summary>
    <Category("_Milaria.Control"), _
    Browsable(False), _
    Description("명 TextBox 컨트롤")> _
    Public Property txtDescText() As TextBox
        Get
            Return Me.txtDS_Code
        End Get
        Set(ByVal Value As TextBox)
            ' The same WithEvents rebinding applies. The new box is not added to Controls here.
            Me.txtDS_Code = Value
        End Set
    End Property

    ''' <summary>
    ''' 버튼 컨트롤
    ''' </summary>
    <Category("_Milaria.Control"), _
    Browsable(False), _
    Description("버튼 컨트롤")> _
    Public Property btnFind() As Button
        Get
            Return Me.btnCD_Code
        End Get
        Set(ByVal Value As Button)
            ' The same WithEvents rebinding applies. The new box is not added to Controls here.
            Me.btnCD_Code = Value
        End Set
    End Property

#End Region

#Region " BEP 속성 "
    ''' <summary>
    ''' 코드파인드 조회 결과값
    ''' </summary>
    <Category("_Milaria.Data"), _
    Browsable(False), _
    Description("코드파인드 조회 결과값을 반환합니다.")> _
    Public ReadOnly Property ResultData() As String()
        Get
            ' Holds only the result of the last search that finished, whether single or multi-row.
            Return Me._ResultData
        End Get
    End Property

    '[] PRE_PROPERTY_BEGIN []
    Private _ResultData() As String

    <Category("_Milaria.Data"), _
    Browsable(False), _
    Description("코드파인드 조회 결과값 리스트을 반환합니다.")> _
    Public ReadOnly Property ResultDataTable() As DataTable
        Get
            ' Holds only the result of the last search that finished. It is an empty table after a
            ' single-row search.
            Return Me._ResultDataTable
        End Get
    End Property
    Private _ResultDataTable As DataTable

#End Region

#Region " Dialog 속성 "
    ''' <summary>
    ''' 조회 SP 이름지정
    ''' </summary>
    <Category("_Milaria.Dialog"), _
    Description("코드파인드 조회 SP 명을 지정합니다.")> _
    Public Property SpName() As String
        Get
            Return Me._SpName
        End Get
        Set(ByVal Value As String)
            Me._SpName = Value
            ' CodeFind is built only here, from the current DialogTitle and SelectDB. Set both
            ' before SpName, because changing them later does not rebuild it. While SpName is
            ' empty or the control is in design mode, CodeFind stays Nothing and the search button
            ' only shows a message.
            If Not Me.DesignMode And Me._SpName <> "" Then
                If Me.SelectDB = "" Then

                    CodeFind = New Czz_Ctl_DBCodeFind(Me._SpName, _DialogTitle, AuthClient.CD_DBINFO)
                Else
                    CodeFind = New Czz_Ctl_DBCodeFind(Me._SpName, _DialogTitle, Me.SelectDB)
                End If
            End If
        End Set
    End Property
    '[] PRE_PROPERTY_BEGIN []
    Private _SpName As String    '조회SP

    ''' <summary>
    ''' 다이얼로그 타이틀 지정
    ''' </summary>
    <Category("_Milaria.Dialog"), _
    Description("다이얼로그의 제목을 지정합니다.")> _
    Public Property DialogTitle() As String
        Get
            Return Me._DialogTitle
        End Get
        Set(ByVal Value As String)
            Me._DialogTitle = Value
        End Set
    End Property
    '[] PRE_PROPERTY_BEGIN []
    Private _DialogTitle As String    '다이얼로그타이틀

    ''' <summary>
    ''' 코드 다이얼로그의 기준이 되는 컨트럴 지정
    ''' </summary>
    <Category("_Milaria.Dialog"), _
    Browsable(False), _
    Description("코드 다이얼로그의 위치의 기준이 되는 컨트럴을 지정합니다. 미지정시 마우스의 위치가 기준이 됩니다.")> _
    Public Property ControlforDialogPosition() As Control
        Get
            Return Me._ControlforDialogPosition
        End Get
        Set(ByVal Value As Control)
            Me._ControlforDialogPosition = Value
        End Set
    End Property
    '[] PRE_PROPERTY_BEGIN []
    Private _ControlforDialogPosition As Control    '다이얼로그의 위치에 기준이 되는 컨트럴

    ''' <summary>
    ''' 코드 조회 다이얼로그의 MaxSize 지정
    ''' </summary>
    <Category("_Milaria.Dialog"), _
    Browsable(False), _
    Description("코드 조회 다이얼로그의 MaxSize를 지정합니다. ")> _
    Public Property DialogMaxSize() As Size
        Get
            Return Me._DialogMaxSize
        End Get
        Set(ByVal Value As Size)
            Me._DialogMaxSize = Value
        End Set
    End Property
    '[] PRE_PROPERTY_BEGIN []
    Private _DialogMaxSize As Size  '코드 조회 다이얼로그의 MaxSize


    ''' <summary>
    ''' 코드 조회 다이얼로그의 Size 지정
    ''' </summary>
    <Category("_Milaria.Dialog"), _
    Description("코드 조회 다이얼로그의 Size를 지정합니다. ")> _
    Public Property DialogSize() As Size
        Get
            ' This is a combined view over DialogWidth and DialogHeight. Both stores are shared,
            ' so setting either side changes the other.
            Return New Size(Me._DialogWidth, Me._DialogHeight)
        End Get
        Set(ByVal Value As Size)
            Me._DialogWidth = Value.Width
            Me._DialogHeight = Value.Height
        End Set
    End Property

    ''' <summary>
    ''' 코드 조회 다이얼로그의 Height 지정
    ''' </summary>
    <Category("_Milaria.Dialog"), _
    Browsable(False), _
    DefaultValue(375), _
    Description("코드 조회 다이얼로그의 세로 길이 지정합니다. ")> _
    Public Property DialogHeight() As Integer
        Get
            Return Me._DialogHeight
        End Get
        Set(ByVal Value As Integer)
            Me._DialogHeight = Value
        End Set
    End Property
    '[] PRE_PROPERTY_BEGIN []
    Private _DialogHeight As Integer    '코드 조회 다이얼로그의 Height

    ''' <summary>
    ''' 코드 조회 다이얼로그의 Width 지정
    ''' </summary>
    <Category("_Milaria.Dialog"), _
    Browsable(False), _
    DefaultValue(300), _
    Description("코드 조회 다이얼로그의 가로 길이 지정합니다. ")> _
    Public Property DialogWidth() As Integer
        Get
            Return Me._DialogWidth
        End Get
        Set(ByVal Value As Integer)
            Me._DialogWidth = Value
        End Set
    End Property
    '[] PRE_PROPERTY_BEGIN []
    Private _DialogWidth As Integer     '코드 조회 다이얼로그의 Width

    ''' <summary>
    ''' 코드 조회 다이얼로그의 AutoWidth 지정
    ''' </summary>
    <Category("_Milaria.Dialog"), _
    Description("코드 조회 다이얼로그의 가로 길이를 Grid의 Column크기에 의해 조정될지 여부를 지정합니다."), _
    DefaultValue(False)> _
    Public Property AutoWidth() As Boolean
        Get
            Return Me._AutoWidth
        End Get

        Set(ByVal Value As Boolean)
            Me._AutoWidth = Value
        End Set
    End Property
    '[] PRE_PROPERTY_BEGIN []
    Private _AutoWidth As Boolean   '코드 조회 다이얼로그의 AutoWidth

    ''' <summary>
    ''' 한번에 Grid에 표시되는 데이터의 개수
    ''' </summary>
    <Category("_Milaria.Dialog"), _
    DefaultValue(100), _
    Description("조회 요청 한번에 가져오는 데이터의 개수.")> _
    Public Property DialogNumberOfDataOnGrid() As Integer
        Get
            Return Me._DialogNumberOfDataOnGrid
        End Get
        Set(ByVal Value As Integer)
            Me._DialogNumberOfDataOnGrid = Value
        End Set
    End Property
    '[] PRE_PROPERTY_BEGIN []
    Private _DialogNumberOfDataOnGrid As Integer

    ''' <summary>
    ''' UserData값 지정
    ''' </summary>
    <Category("_Milaria.Dialog"), _
    Browsable(False), _
    Description("UserData값을 지정합니다.")> _
    Public Property UserData() As String()
        Get
            Return Me._UserData
        End Get
        Set(ByVal Value As String())
            Me._UserData = Value
        End Set
    End Property
    '[] PRE_PROPERTY_BEGIN []
    Private _UserData() As String       '코드 조회 다이얼로그의 UserData


    ''' <summary>
    ''' 코드 조회 다이얼로그의 Grid의 Head Title 지정
    ''' </summary>
    <Category("_Milaria.Dialog"), _
    Description("코드 조회 다이얼로그의 Grid의 Head Title을 지정합니다.")> _
    Public Property GridHeadTitle() As String()
        Get
            Return Me._GridHeadTitle
        End Get
        Set(ByVal Value As String())
            Me._GridHeadTitle = Value
        End Set
    End Property
    '[] PRE_PROPERTY_BEGIN []
    Private _GridHeadTitle() As String  '코드 조회 다이얼로그의 Grid의 Head Title

    ''' <summary>
    ''' 코드 조회 다이얼로그의 Grid의 Column Width 지정
    ''' </summary>
    <Category("_Milaria.Dialog"), _
    Browsable(False), _
    Description("코드 조회 다이얼로그의 Grid의 Column Width를 지정합니다.")> _
    Public Property GridColSize() As Integer()
        Get
            Return Me._GridColSize
        End Get
        Set(ByVal Value As Integer())
            Me._GridColSize = Value
        End Set
    End Property
    '[] PRE_PROPERTY_BEGIN []
    Private _GridColSize() As Integer   '코드 조회 다이얼로그의 Grid의 Column Width

    ''' <summary>
    ''' 코드 조회 다이얼로그의 Grid의 Column Tree 지정
    ''' </summary>
    <Category("_Milaria.Dialog"), _
    Description("코드 조회 다이얼로그의 Grid의 Column Tree 여부를 지정합니다.")> _
    Public Property GridTreeFind() As Boolean
        Get
            Return Me._GridTreeFind
        End Get
        Set(ByVal Value As Boolean)
            Me._GridTreeFind = Value
        End Set
    End Property
    '[] PRE_PROPERTY_BEGIN []
    Private _GridTreeFind As Boolean    '조회 추가

    ''' <summary>
    ''' 코드 조회 다이얼로그의 Grid의 Column Tree 지정
    ''' </summary>
    <Category("_Milaria.Dialog"), _
    DefaultValue(3), _
    Description("Tree 조회 레벨 확장을 지정합니다. ")> _
    Public Property GridTreeExpand() As Integer
        Get
            Return Me._GridTreeExpand
        End Get
        Set(ByVal Value As Integer)
            Me._GridTreeExpand = Value
        End Set
    End Property
    '[] PRE_PROPERTY_BEGIN []
    Private _GridTreeExpand As Integer    '조회 추가


    ''' <summary>
    ''' 코드 조회 다이얼로그의 Grid의 Column Tree Color 지정
    ''' </summary>
    <Category("_Milaria.Dialog"), _
    Description("코드 조회 다이얼로그의 Grid의 Column Tree Color 여부를 지정합니다.")> _
    Public Property GridTreeColor() As Boolean
        Get
            Return Me._GridTreeColor
        End Get
        Set(ByVal Value As Boolean)
            Me._GridTreeColor = Value
        End Set
    End Property
    '[] PRE_PROPERTY_BEGIN []
    Private _GridTreeColor As Boolean    '조회 추가

    ''' <summary>
    ''' 코드 조회 다이얼로그의 Grid의 Column Visible 지정
    ''' </summary>
    <Category("_Milaria.Dialog"), _
    Browsable(False), _
    Description("코드 조회 다이얼로그의 Grid의 Column Visible 여부를 지정합니다.")> _
    Public Property GridColVisible() As Boolean()
        Get
            Return Me._GridColVisible
        End Get
        Set(ByVal Value As Boolean())
            Me._GridColVisible = Value
        End Set
    End Property
    '[] PRE_PROPERTY_BEGIN []
    Private _GridColVisible() As Boolean    '코드 조회 다이얼로그의 Grid의 Column Visible


    ''' <summary>
    ''' 코드 조회 다이얼로그의 Grid의 Column DataType 지정
    ''' </summary>
    <Category("_Milaria.Dialog"), _
    Browsable(False), _
    Description("코드 조회 다이얼로그의 Grid의 Column DataType 속성을 지정합니다.")> _
    Public Property GridColDataType() As Type()
        Get
            Return Me._GridColDataType
        End Get
        Set(ByVal Value As Type())
            Me._GridColDataType = Value
        End Set
    End Property
    '[] PRE_PROPERTY_BEGIN []
    Private _GridColDataType() As Type    '조회 추가

    ''' <summary>
    ''' 코드 조회 다이얼로그의 Grid의 Column Format 지정
    ''' </summary>
    <Category("_Milaria.Dialog"), _
    Browsable(False), _
    Description("코드 조회 다이얼로그의 Grid의 Column Format 속성을 지정합니다.")> _
    Public Property GridColFormat() As String()
        Get
            Return Me._GridColFormat
        End Get
        Set(ByVal Value As String())
            Me._GridColFormat = Value
        End Set
    End Property
    '[] PRE_PROPERTY_BEGIN []
    Private _GridColFormat() As String    '조회 추가


    ''' <summary>
    ''' 코드 조회 다이얼로그의 콤보박스 지정
    ''' </summary>
    <Category("_Milaria.Dialog"), _
    Description("코드 조회 다이얼로그의 콤보박스를 지정합니다.")> _
    Public Property CboFindList() As String()
        Get
            Return Me._cboFindList
        End Get
        Set(ByVal Value As String())
            Me._cboFindList = Value
        End Set
    End Property
    '[] PRE_PROPERTY_BEGIN []
    Private _cboFindList As String()  '조회 추가


    ''' <summary>
    ''' 코드 조회 다이얼로그의 콤보박스 선택 지정
    ''' </summary>
    <Category("_Milaria.Dialog"), _
    DefaultValue(2), _
    Description("코드 조회 다이얼로그의 콤보박스의 선택 초기값을 지정합니다. 0이면 자동으로 2로 설정됩니다.")> _
    Public Property CboSelect() As Integer
        Get
            Return Me._nTyGubun

        End Get
        Set(ByVal Value As Integer)
            ' A missing or empty list counts as 2. With a list of 3 entries, values up to 3 are
            ' accepted and 4 throws.
            Dim nCnt As Integer = 2
            If Me._cboFindList IsNot Nothing AndAlso Me._cboFindList.Length > 0 Then
                nCnt = Me._cboFindList.Length
            End If
            If nCnt < Value Then
                Throw New System.Exception("설정된 콤보박스의 수보다 클수없습니다.")
            End If
            Me._nTyGubun = Value
        End Set
    End Property
    '[] PRE_PROPERTY_BEGIN []
    Private _nTyGubun As Integer    '조회 추가
#End Region

#Region " Design "

    ''' <summary>
    ''' txtFindText의 Width값 지정
    ''' </summary>
    <Category("_Milaria.Design"), _
    Description("txtFindText의 Width값을 지정합니다."), _
    DefaultValue(70)> _
    Public Property FindTextWidth() As Integer
        Get
            Return Me.txtCD_Code.Width
        End Get
        Set(ByVal Value As Integer)
            ' The overall width is not adjusted here. The docked-fill description box absorbs the
            ' change: at width 90 with a total of 218, it gets 218 − 90 − 2 − 24 − 2 = 100.
            Me.txtCD_Code.Width = Value
        End Set
    End Property

    ''' <summary>
    ''' txtDescText의 Width값 지정
    ''' </summary>
    <Category("_Milaria.Design"), _
    Description("txtDescText의 Width값을 지정합니다."), _
    DefaultValue(120)> _
    Public Property DescTextWidth() As Integer
        Get
            Return Me.txtDS_Code.Width
        End Get
        Set(ByVal Value As Integer)
            ' The total width is the sum of the parts plus the new value. With the defaults that
            ' is 70 + 2 + 24 + 2 + 120 = 218, the designer size.
            Me.Width = Me.txtCD_Code.Width + Me.pnlBlank1.Width + Me.btnCD_Code.Width + Me.pnlBlank2.Width + Value
            Me.txtDS_Code.Width = Value
        End Set
    End Property

    ''' <summary>
    ''' txtDescText의 표시 여부 지정
    ''' </summary>
    <Category("_Milaria.Design"), _
    Description("txtDescText를 표시할지 여부를 결정합니다."), _
    DefaultValue(True)> _
    Public Property DescTextVisible() As Boolean
        Get
            Return Me.txtDS_Code.Visible
        End Get
        Set(ByVal Value As Boolean)
            Me.txtDS_Code.Visible = Value
        End Set
    End Property

    '[] PRE_PROPERTY_BEGIN []
    ''' <summary>
    ''' ComboBox의 ReadOnly 여부 지정
    ''' </summary>
    <CategoryAttribute("_Milaria.Design"), _
   DefaultValue(CBool(False)), _
   Description("컨트롤의 ReadOnly 여부를 결정합니다.")> _
    Public Property Read_Only() As Boolean
        Get
            Return Me._readOnly
        End Get
        Set(ByVal Value As Boolean)
            Me._readOnly = Value
            Me.txtCD_Code.ReadOnly = Value
            ' Disabling the button blocks mouse clicks. The F1 path in txtCD_Code_KeyUp checks the
            ' code box's ReadOnly itself.
            Me.btnCD_Code.Enabled = Not Value
            If Value = True Then
                Me.txtCD_Code.BackColor = MilariaColor.ControlReadonlyColor
                ' In read-only mode the code box stops switching the input method. Leaving
                ' read-only mode does not restore Hangul.
                Me.txtCD_Code.ImeMode = ImeMode.NoControl
            Else
                Me.txtCD_Code.BackColor = Color.White
            End If
        End Set
    End Property
    Dim _readOnly As Boolean

#End Region

#Region " Data "

    ''' <summary>
    ''' txtFindText의 Text값 지정
    ''' </summary>
    <Category("_Milaria.Data"), _
    Description("txtFindText의 Text값을 지정합니다.")>
    Public Property FindText() As String
        Get
            Return Me.txtCD_Code.Text
        End Get
        Set(ByVal Value As String)
            ' Setting the text from code does not start a search. Only user edits followed by a
            ' focus loss do.
            Me.txtCD_Code.Text = Value
        End Set
    End Property
    Private _FindText As String

    ''' <summary>
    ''' 조회 결과값_명 리턴
    ''' </summary>
    <Category("_Milaria.Data"), _
    Description("txtDescText의 Text값을 지정합니다.")> _
    Public Property DescText() As String
        Get
            Return Me.txtDS_Code.Text
        End Get
        Set(ByVal Value As String)
            Me.txtDS_Code.Text = Value
        End Set
    End Property

    '[] PRE_PROPERTY_BEGIN []
    ''' <summary>
    ''' BeforeClick 전에 Validation을 체크
    ''' </summary>
    <CategoryAttribute("_Milaria.Data"), _
    DescriptionAttribute("BeforeClick 전에 Validation을 체크합니다.")> _
    Public Property ValidateBefoeClick() As Boolean
        Get
            Return Me._ValidateBefoeClick
        End Get

        Set(ByVal Value As Boolean)
            Me._ValidateBefoeClick = Value
        End Set
    End Property
    Private _ValidateBefoeClick As Boolean = True
#End Region


#Region " Action "

    '[] PRE_PROPERTY_BEGIN []
    ''' <summary>
    ''' 조회한 값의 존재유무에 상관없이 코드조회 다이얼로그를 화면에 출력할지를 결정
    ''' </summary>
    <CategoryAttribute("_Milaria.Action"), _
   DescriptionAttribute("조회한 값의 존재유무에 상관없이 코드조회 다이얼로그를 화면에 출력할지를 결정"), _
   DefaultValue(CBool(True))> _
    Public Property DialogShowAlways() As Boolean
        Get
            Return Me._DialogShowAlways
        End Get
        Set(ByVal Value As Boolean)
            Me._DialogShowAlways = Value
        End Set
    End Property
    Private _DialogShowAlways As Boolean

#Region " Current Row Data "
    Private _LastRow() As String

    '[] PRE_PROPERTY_BEGIN []
    Public Property LastRow() As String()
        Get
            Return Me._LastRow
        End Get
        Set(ByVal Value As String())
            Me._LastRow = Value
        End Set
    End Property
#End Region

#End Region

#Region " 암호화 관련 "

    ''' <summary>
    ''' Keyed by column index. It is passed to the dialog on every click.
    ''' </summary>
    Public CryptCols As New Dictionary(Of Integer, Czz_Enum_CryptographyType) '암호화 컬럼
    Private _EncrytTypeFindText As Czz_Enum_CryptographyType   'txtFindText에 입력된 데이터를 암호화 하여 Where절로 조건을 만든다. 

    <Browsable(False)> _
    Public Property EncrytTypeFindText() As Czz_Enum_CryptographyType
        Get
            Return Me._EncrytTypeFindText
        End Get
        Set(ByVal Value As Czz_Enum_CryptographyType)
            Me._EncrytTypeFindText = Value
        End Set
    End Property
#End Region

#End Region

#Region " Friend 메소드 "
    '[] PRE_PROPERTY_BEGIN []
    ''' <summary>
    ''' Grid 글자 정렬
    ''' </summary>
    <Browsable(False)> _
    Public WriteOnly Property GridTextAlignEnum() As C1.Win.C1FlexGrid.TextAlignEnum()
        Set(ByVal Value As C1.Win.C1FlexGrid.TextAlignEnum())
            ' This writes straight to CodeFind, which exists only after SpName has been set
            ' outside design mode, so SpName must be assigned first.
            CodeFind.GridTextAlignEnum = Value
        End Set
    End Property
#End Region

#Region " Private 메소드 "
    ''' <summary>
    '''  로드
    ''' </summary>
    Private Sub Czz_Ctl_DBCodeFind_Ctl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'ReadOnly
            Me.txtDS_Code.BackColor = MilariaColor.ControlReadonlyColor
            Me.txtDS_Code.ReadOnly = True

            Me.btnCD_Code.BackColor = MilariaColor.ButtonColor
            If Me.DesignMode = False AndAlso Me.SelectDB = "" Then
                ' At run time an empty SelectDB takes the login's database; a value the host set is
                ' kept. A CodeFind already built by the SpName setter keeps the database it was
                ' created with.
                Me.SelectDB = AuthClient.CD_DBINFO
            End If
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[" & "Czz_Ctl_DBCodeFind_Ctl_Load" & ucME)
        End Try
    End Sub

    ''' <summary>
    ''' 코드 조회 다이얼로그를 열어 코드를 선택
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnCD_Code_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCD_Code.Click
        Dim Buffer() As String    '조회 String buffer
        Dim dtResult As DataTable
        Try

            ' BeforeClick runs before the gate below, so a handler can set ValidateBefoeClick to
            ' decide whether the search goes ahead. The field starts True, so the search runs
            ' until something sets it False.
            RaiseEvent BeforeClick(sender, e)
            If Me._ValidateBefoeClick = False Then
                Return
            End If
            If CodeFind Is Nothing Then
                Czz_Ctl_Message.DisplayMsg("CodeFind가 설정되지 않았습니다.", MsgBoxType_enum.Information)
                Return
            End If
            ' The button is stored back into the field, so every later search keeps using it as
            ' the position reference.
            If Me._ControlforDialogPosition Is Nothing Then
                Me._ControlforDialogPosition = Me.btnCD_Code
            End If

            'Dialog로 보내야할 속성 설정
            CodeFind.CryptCols = Me.CryptCols
            CodeFind.EncrytTypeFindText = Me._EncrytTypeFindText
            CodeFind.ControlforDialogPosition = Me._ControlforDialogPosition
            CodeFind.DialogHeight = Me._DialogHeight
            CodeFind.DialogWidth = Me._DialogWidth
            CodeFind.AutoWidth = Me._AutoWidth
            CodeFind.DialogMaxSize = Me._DialogMaxSize

            CodeFind.DialogNumberOfDataOnGrid = Me._DialogNumberOfDataOnGrid
            CodeFind.GridColSize = Me._GridColSize
            CodeFind.GridColVisible = Me._GridColVisible
            CodeFind.GridHeadTitle = Me._GridHeadTitle
            CodeFind.Parameters = Me._Params
            CodeFind.UserData = Me._UserData
            CodeFind.GridTreeFind = Me._GridTreeFind
            CodeFind.GridTreeExpand = Me._GridTreeExpand
            CodeFind.GridTreeColor = Me._GridTreeColor
            CodeFind.GridColDataType = Me._GridColDataType
            CodeFind.GridColFormat = Me._GridColFormat

            ' The default list has two entries and is stored back. After the first search
            ' CboSelect therefore counts 2, the same number its setter assumes for an empty list.
            If Me._cboFindList Is Nothing OrElse _
              Me._cboFindList.Length < 1 Then
                Me._cboFindList = New String() {"코드", "명칭"}
            End If
            CodeFind.CboFindList = Me._cboFindList
            CodeFind.nTyGubun = Me._nTyGubun

            'FindText가 빈문자열이 아니면 자동으로 대문자로 바뀌게 하고 앞뒤 공백은 제거해준다.
            If Len(Me.txtCD_Code.Text.Trim) > 0 Then Me.txtCD_Code.Text = Me.txtCD_Code.Text.ToUpper.Trim

            '조회
            ReDim Buffer(-1)
            dtResult = New DataTable

            ' DialogShowAlways = True forces the dialog. A call through FindCode() then turns it
            ' off, so that call can fill the fields without the dialog when the lookup allows. The
            ' flag is cleared right away, so it applies to one search only.
            If Me._DialogShowAlways Then
                CodeFind.DialogShowAlways = True
            End If
            If Me.IsFromFindCode Then
                CodeFind.DialogShowAlways = False
            End If
            Me.IsFromFindCode = False

            If Me.AllowMultiRowSel = False Then
                ' In single selection the result is a string array: element 0 is the code and
                ' element 1 is the description. Element 1 is read whenever the description box is
                ' visible.
                Buffer = CodeFind.FindCode(Me.txtCD_Code.Text.Trim())

                If Buffer Is Nothing = False AndAlso _
                  Buffer.Length > 0 Then
                    ' INIT is raised only when the chosen code differs from what is typed. It
                    ' fires before the text box is overwritten, so handlers still see the old
                    ' code.
                    If Me.txtCD_Code.Text <> Buffer(0) Then
                        RaiseEvent RowStatusChange(RowStatusEnum.INIT)
                    End If

                    Me.txtCD_Code.Text = Buffer(0)
                    If txtDS_Code.Visible Then
                        Me.txtDS_Code.Text = Buffer(1)
                    End If

                    ' Focus moves to the second control after this one in the parent's tab order,
                    ' not the next one. Nothing happens if that control is missing or hidden.
                    ' Me.Parent must be set.
                    If Me.Parent.GetNextControl(Me.Parent.GetNextControl(Me, True), True) Is Nothing = False AndAlso _
                      Me.Parent.GetNextControl(Me.Parent.GetNextControl(Me, True), True).Visible Then
                        Me.Parent.GetNextControl(Me.Parent.GetNextControl(Me, True), True).Focus()
                    End If
                Else
                    ' An empty or missing result always raises INIT and clears both boxes, even if
                    ' they were already empty.
                    RaiseEvent RowStatusChange(RowStatusEnum.INIT)

                    Me.txtCD_Code.Text = ""
                    Me.txtDS_Code.Text = ""
                End If
            Else
                ' In multi-row mode only the first row fills the text boxes. The full selection is
                ' kept in ResultDataTable.
                dtResult = CodeFind.FindCodeTable(Me.txtCD_Code.Text.Trim())

                If dtResult Is Nothing = False AndAlso _
                  dtResult.Rows.Count > 0 Then
                    If Me.txtCD_Code.Text <> dtResult.Rows(0).Item(0) Then
                        RaiseEvent RowStatusChange(RowStatusEnum.INIT)
                    End If

                    Me.txtCD_Code.Text = dtResult.Rows(0).Item(0)
                    If txtDS_Code.Visible Then
                        Me.txtDS_Code.Text = dtResult.Rows(0).Item(1)
                    End If

                    If Me.Parent.GetNextControl(Me.Parent.GetNextControl(Me, True), True) Is Nothing = False AndAlso _
                      Me.Parent.GetNextControl(Me.Parent.GetNextControl(Me, True), True).Visible Then
                        Me.Parent.GetNextControl(Me.Parent.GetNextControl(Me, True), True).Focus()
                    End If
                Else
                    RaiseEvent RowStatusChange(RowStatusEnum.INIT)

                    Me.txtCD_Code.Text = ""
                    Me.txtDS_Code.Text = ""
                End If
            End If
            ' Resetting to True after every search makes "show the dialog" the default for the
            ' next call, unless one of the paths above turns it off first.
            CodeFind.DialogShowAlways = True

            ' ReDim Buffer(-1) leaves a zero-length array, not Nothing. So after a multi-row
            ' search ResultData is an empty array, and after a single search ResultDataTable is an
            ' empty table.
            Me._ResultData = Buffer
            Me._ResultDataTable = dtResult

            ' AfterClick is skipped when the search returns early or throws.
            RaiseEvent AfterClick(sender, e)
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[" & "btnCD_Code_Click" & ucME)
        End Try
    End Sub

    ''' <summary>
    ''' txtFind_ID에서 포커스는 떠나기 직전 블랭크인경우 이벤트 발생( Modify 된경우 )
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub txtCD_Code_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCD_Code.LostFocus
        Try
            '코드가 바뀌었는지 체크후 바뀌었으면 이벤트
            If Me.txtCD_Code.Modified = True Then
                ' The old description no longer matches the edited code, so it is cleared before
                ' the lookup.
                Me.txtDS_Code.Text = ""
                Me.txtCD_Code.Modified = False
                RaiseEvent RowStatusChange(RowStatusEnum.INIT)
                CodeFind.DialogShowAlways = False

                Call btnCD_Code_Click(sender, e)

            End If

            RaiseEvent txtFindText_LostFocus(sender, e)
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[" & "txtCD_Code_LostFocus" & ucME)
        End Try
    End Sub

    ''' <summary>
    ''' Key Up
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub txtCD_Code_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCD_Code.KeyUp
        Try
            ' F1 opens the search (not in a read-only box, whose button is disabled) and returns at
            ' once, skipping the empty-text check and the txtFindText_KeyUp event.
            If e.KeyCode = Keys.F1 AndAlso Not Me.txtCD_Code.ReadOnly Then
                Call btnCD_Code_Click(sender, e)
                Exit Sub
            End If

            ' Clearing the code from the keyboard clears the description and raises INIT
            ' immediately. Modified is reset so a later LostFocus does not search for the empty
            ' text.
            If Me.txtCD_Code.Modified And Me.txtCD_Code.Text = "" Then
                Me.txtDS_Code.Text = ""
                Me.txtCD_Code.Modified = False
                RaiseEvent RowStatusChange(RowStatusEnum.INIT)
            End If

            RaiseEvent txtFindText_KeyUp(sender, e)
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[" & "txtCD_Code_KeyUp" & ucME)
        End Try
    End Sub

    ''' <summary>
    ''' tCode값이 바뀌었을 경우
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub txtCD_Code_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCD_Code.TextChanged
        ' Also fires for text written back from search results, not only for typing.
        RaiseEvent txtFindTextChange(sender, e)
    End Sub

    ''' <summary>
    ''' txtDescText가 바뀌었을 경우
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub txtDS_Code_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDS_Code.TextChanged
        RaiseEvent txtDescTextChange(sender, e)
    End Sub

#End Region

#Region " Public 메서드 "
    Private _Params As New CodeFindParameters
    Public Sub FindCode()
        Me.IsFromFindCode = True
        ' The sender is the button and e is Nothing, so BeforeClick and AfterClick handlers get
        ' Nothing for e on this path.
        Call Me.btnCD_Code_Click(Me.btnCD_Code, Nothing)
    End Sub
    ''' <summary>
    '''  코드파인드 파라메타 추가하기 매개변수는 4개 까지입니다. (필요시 조정 필요)
    ''' </summary>
    ''' <param name="pName1">파라메타 명 1</param> 
    ''' <param name="pType1">파라메타 타입 1</param>
    ''' <param name="pName2">파라메타 명 2</param>
    ''' <param name="pType2">파라메타 타입 2</param>
    ''' <param name="pName3">파라메타 명 3</param>
    ''' <param name="pType3">파라메타 타입 3</param>
    ''' <param name="pName4">파라메타 명 4</param>
    ''' <param name="pType4">파라메타 타입 4</param>
    Public Sub AddParameters(ByVal pName1 As String, ByVal pType1 As CFParamType, _
         ByVal pName2 As String, ByVal pType2 As CFParamType, _
         ByVal pName3 As String, ByVal pType3 As CFParamType, _
         ByVal pName4 As String, ByVal pType4 As CFParamType)
        ' Takes exactly four name/type pairs. The stored parameters are handed to CodeFind on the
        ' next search.
        Me._Params.Add(pName1, pType1, pName2, pType2, pName3, pType3, pName4, pType4)
    End Sub
#End Region

#Region " Event "

    ''' <summary>
    ''' Enum_RowStatus
    ''' </summary>
    Public Enum RowStatusEnum
        ''' <summary>
        ''' This control itself raises only INIT.
        ''' </summary>
        INIT = 0
        QUERY = 1
        QUERYX = 2
        INSERT = 3
        UPDATE = 4
        DELETE = 5
        SAVE = 6
        ESAVE = 7
        EDELETE = 8
        EQUERY = 9
        '[] PRE_PROPERTY_BEGIN []
        XINSERT = 10
        XSAVE = 11
        XSEARCH = 12
        '[] PRE_PROPERTY_END []
    End Enum


    ''' <summary>
    ''' txtFindText에 변경이 있을때 발생한다.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Public Event txtFindTextChange(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' txtDescText에 변경이 있을때 발생한다.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Public Event txtDescTextChange(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    '''  txtFindText_LostFocus 이벤트
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Public Event txtFindText_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' txtFindText_KeyUp
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Public Event txtFindText_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    '[] PRE_PROPERTY_BEGIN []
    ''' <summary>
    ''' AfterClick
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Public Event AfterClick(ByVal sender As Object, ByVal e As System.EventArgs)

    '[] PRE_PROPERTY_BEGIN []
    ''' <summary>
    ''' BeforeClick
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Public Event BeforeClick(ByVal sender As Object, ByVal e As System.EventArgs)

    '[] PRE_PROPERTY_END []
    ''' <summary>
    ''' Row의 상태가 변경되었을때 발생한다.
    ''' </summary>
    ''' <param name="_RowStatusEnum"></param>
    Public Event RowStatusChange(ByVal _RowStatusEnum As RowStatusEnum)

#End Region

End Class
