' Combines a code text box, a search button and a read-only description box into one lookup
' control, and hands the actual search to a Czz_Ctl_DBPGCodeFind object. Setting SpName builds
' that object. Most dialog and grid properties are only stored here and are copied onto it each
' time a lookup runs. Every lookup path runs through btnCD_Code_Click: the button, F1 in the code
' box, leaving an edited code box, and both FindCode methods. That method fills the two boxes from
' the first result, keeps the full result in ResultData or ResultDataTable, and reports through
' RowStatusChange, BeforeClick and AfterClick.
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports System.Drawing
Imports System.Windows.Forms

<Serializable(), _
 ToolboxBitmap(GetType(Czz_Ctl_DBPGCodeFind_Ctl), "Czz_Ctl_DBNewCodeFind_Ctl.ico"), _
 DefaultProperty("SpName"), _
 DefaultEvent("RowStatusChange")> _
Public Class Czz_Ctl_DBPGCodeFind_Ctl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Suffix appended after the handler name in every error message this control shows, so the
    ''' message reads as the method name followed by this marker.
    ''' </summary>
    Private Const ucME As String = "@Milaria.Common.Czz_Ctl_DBNewCodeFind_Ctl]"

    ''' <summary>
    ''' Lookup engine shared by all handlers. It stays Nothing until SpName receives a non-empty
    ''' value, and btnCD_Code_Click refuses to search while it is Nothing.
    ''' </summary>
    Private CodeFind As Czz_Ctl_DBPGCodeFind
    Protected Const PASSWORDTEXT As String = "********"    '패스워드 타입의 경우 Display
    ''' <summary>
    ''' Set by both FindCode overloads and cleared inside btnCD_Code_Click. It lets a lookup started
    ''' from code default to not forcing the dialog.
    ''' </summary>
    Private IsFromFindCode As Boolean
    ''' <summary>
    ''' Text that single-row lookups search for. TextChanged, KeyUp and FindCode(String) refresh it,
    ''' so it normally mirrors the code box.
    ''' </summary>
    Private strFindText As String = ""

    ''' <summary>
    ''' Set when F1 starts a lookup and cleared when the code box is entered again. While set,
    ''' losing focus from an edited code box does not start a second lookup.
    ''' </summary>
    Private bAccessKey As Boolean
#Region " Properties "

    ''' <summary>
    ''' Chooses the lookup call: False uses CodeFind.FindCode and fills ResultData, True uses
    ''' CodeFind.FindCodeTable and fills ResultDataTable.
    ''' </summary>
    <Browsable(False), CategoryAttribute("_Milaria.Control"), DefaultValue(False), _
    Description("다중 열 선택 여부")> _
    Public Property AllowMultiRowSel() As Boolean
        Get
            Return _AllowMultiRowSel
        End Get
        Set(ByVal Value As Boolean)
            _AllowMultiRowSel = Value
        End Set
    End Property
    Private _AllowMultiRowSel As Boolean

    ''' <summary>
    ''' Only read when SpName builds CodeFind and never copied on click, so it must be set before
    ''' SpName to reach the lookup object.
    ''' </summary>
    <Browsable(False), CategoryAttribute("_Milaria.Control"), DefaultValue(""), _
    Description("연결 DB를 선택")> _
    Public Property SelectDB() As String
        Get
            Return _SelectDB
        End Get
        Set(ByVal Value As String)
            _SelectDB = Value
        End Set
    End Property
    Private _SelectDB As String

    ''' <summary>
    ''' Exposes the inner code text box. Its handlers are bound with Handles, so they follow
    ''' whatever box is assigned here.
    ''' </summary>
    <Browsable(False), CategoryAttribute("_Milaria.Control"), Description("코드 TextBox 컨트롤")> _
    Public Property txtFindText() As TextBox
        Get
            Return txtCD_Code
        End Get
        Set(ByVal Value As System.Windows.Forms.TextBox)
            txtCD_Code = Value
        End Set
    End Property


    <Browsable(False), CategoryAttribute("_Milaria.Control"), Description("명 TextBox 컨트롤")> _
    Public Property txtDescText() As System.Windows.Forms.TextBox
        Get
            Return txtDS_Code
        End Get
        Set(ByVal Value As System.Windows.Forms.TextBox)
            txtDS_Code = Value
        End Set
    End Property


    <Browsable(False), CategoryAttribute("_Milaria.Control"), Description("버튼 컨트롤")> _
    Public Property btnFind() As Button
        Get
            Return btnCD_Code
        End Get
        Set(ByVal Value As System.Windows.Forms.Button)
            btnCD_Code = Value
        End Set
    End Property

    ''' <summary>
    ''' Holds the array from the last completed single-row lookup. After a multi-row lookup it is an
    ''' empty array, and it keeps its old value when a lookup is cancelled or fails.
    ''' </summary>
    <Browsable(False), CategoryAttribute("_Milaria.Data"), Description("코드파인드 조회 결과값을 반환합니다.")> _
    Public ReadOnly Property ResultData() As String()
        Get
            Return _ResultData
        End Get
    End Property
    Private _ResultData As String()

    ''' <summary>
    ''' Holds the table from the last completed multi-row lookup. After a single-row lookup it is an
    ''' empty DataTable.
    ''' </summary>
    <Browsable(False), CategoryAttribute("_Milaria.Data"), Description("코드파인드 조회 결과값 리스트을 반환합니다.")> _
    Public ReadOnly Property ResultDataTable() As DataTable
        Get
            Return _ResultDataTable
        End Get
    End Property
    Private _ResultDataTable As DataTable

    '@@@@@@@@@@ Dialog 속성
    <CategoryAttribute("_Milaria.Dialog"), Description("코드파인드 조회 SP 명을 지정합니다.")> _
    Public Property SpName() As String
        Get
            Return _SpName
        End Get
        Set(ByVal Value As String)
            ' Each non-empty assignment replaces CodeFind with a new object built from
            ' DialogTitle, SelectDB and LoginWin as they stand at that moment. An empty value
            ' keeps the previous object.
            _SpName = Value
            If _SpName <> "" Then
                If Not Me.DesignMode Then
                    CodeFind = New Czz_Ctl_DBPGCodeFind(_SpName, _DialogTitle, SelectDB, _LoginWin)
                End If
            End If
        End Set
    End Property
    Private _SpName As String

    <CategoryAttribute("_Milaria.Dialog"), Description("다이얼로그의 제목을 지정합니다.")> _
    Public Property DialogTitle() As String
        Get
            Return _DialogTitle
        End Get
        Set(ByVal Value As String)
            _DialogTitle = Value
        End Set
    End Property
    Private _DialogTitle As String

    ''' <summary>
    ''' When set, it is copied to CodeFind on each click as the dialog's position reference.
    ''' </summary>
    <Browsable(False), CategoryAttribute("_Milaria.Dialog"), Description("코드 다이얼로그의 위치의 기준이 되는 컨트럴을 지정합니다. 미지정시 마우스의 위치가 기준이 됩니다.")> _
    Public Property ControlforDialogPosition() As Control
        Get
            Return _ControlforDialogPosition
        End Get
        Set(ByVal Value As Control)
            _ControlforDialogPosition = Value
        End Set
    End Property
    Private _ControlforDialogPosition As Control


    <Browsable(False), CategoryAttribute("_Milaria.Dialog"), Description("코드 조회 다이얼로그의 MaxSize를 지정합니다. ")> _
    Public Property DialogMaxSize() As Size
        Get
            Return _DialogMaxSize
        End Get
        Set(ByVal Value As Size)
            _DialogMaxSize = Value
        End Set
    End Property
    Private _DialogMaxSize As Size
    <Browsable(False)> _
    Protected Friend ReadOnly Property DesignMode() As Boolean

        Get
        End Get
    End Property
    <Browsable(False), CategoryAttribute("_Milaria.Control"), Description("라인수 컨트롤 보이기")> _
    Public Property cboLineSelect() As Boolean
        Get
            Return _cboLineSelect
        End Get
        Set(ByVal Value As Boolean)
            _cboLineSelect = Value
        End Set
    End Property
    Private _cboLineSelect As Boolean

    <CategoryAttribute("_Milaria.Dialog"), Description("코드 조회 다이얼로그의 Size를 지정합니다. ")> _
    Public Property DialogSize() As Size
        Get
            ' Combines the two stored dimensions. The setter writes the fields directly, so unlike
            ' DialogHeight and DialogWidth it never raises the "Setting" flags.
            Return New Size(_DialogWidth, _DialogHeight)
        End Get
        Set(ByVal Value As Size)
            _DialogWidth = Value.Width
            _DialogHeight = Value.Height

        End Set
    End Property

    <CategoryAttribute("_Milaria.Dialog"), Description("코드 조회 다이얼로그의 세로 길이 지정합니다. "), DefaultValue(375), Browsable(False)> _
    Public Property DialogHeight() As Integer
        Get
            Return _DialogHeight
        End Get
        Set(ByVal Value As Integer)
            ' The first assignment (normally the designer's initial value) only marks that one
            ' happened. Any later assignment sets DialogHeightSetting, which is passed to CodeFind
            ' on click. For example, designer 375 then code 500 gives a flag of True.
            If Me.DialogHeightFirst = False Then
                Me.DialogHeightFirst = True
            Else
                DialogHeightSetting = True
            End If
            _DialogHeight = Value
        End Set
    End Property
    Private _DialogHeight As Integer
    ''' <summary>
    ''' Paired flags behind DialogHeight and DialogWidth: "First" records the initial assignment,
    ''' and "Setting" records a later explicit change.
    ''' </summary>
    Private DialogHeightFirst As Boolean
    Private DialogWidthtFirst As Boolean
    Private DialogHeightSetting As Boolean
    Private DialogWidthSetting As Boolean

    <CategoryAttribute("_Milaria.Dialog"), Description("코드 조회 다이얼로그의 가로 길이 지정합니다. "), DefaultValue(300), Browsable(False)> _
    Public Property DialogWidth() As Integer
        Get
            Return _DialogWidth
        End Get
        Set(ByVal Value As Integer)
            ' Same two-step rule as DialogHeight: only the second and later assignments set
            ' DialogWidthSetting.
            If Me.DialogWidthtFirst = False Then
                Me.DialogWidthtFirst = True
            Else
                DialogWidthSetting = True
            End If
            _DialogWidth = Value

        End Set
    End Property
    Private _DialogWidth As Integer

    <CategoryAttribute("_Milaria.Dialog"), Description("코드 조회 다이얼로그의 가로 길이를 Grid의 Column크기에 의해 조정될지 여부를 지정합니다."), DefaultValue(False)> _
    Public Property AutoWidth() As Boolean
        Get
            Return _AutoWidth
        End Get
        Set(ByVal value As Boolean)
            Me._AutoWidth = value
        End Set
    End Property
    Private _AutoWidth As Boolean
    Private _DialogNumberOfDataOnGrid As Integer

    <Description("조회 요청 한번에 가져오는 데이터의 개수."), _
     DefaultValue(10), CategoryAttribute("_Milaria.Dialog")> _
    Public Property DialogNumberOfDataOnGrid() As Integer
        Get
            Return _DialogNumberOfDataOnGrid
        End Get
        Set(ByVal Value As Integer)
            _DialogNumberOfDataOnGrid = Value
        End Set
    End Property


    <Browsable(False), CategoryAttribute("_Milaria.Dialog"), Description("UserData값을 지정합니다.")> _
    Public Overloads Property UserData() As String()
        Get
            Return _UserData
        End Get
        Set(ByVal Value As String())
            _UserData = Value
        End Set
    End Property
    Private _UserData As String()

    <CategoryAttribute("_Milaria.Dialog"), Description("코드 조회 다이얼로그의 Grid의 Head Title을 지정합니다.")> _
    Public Property GridHeadTitle() As String()
        Get
            Return _GridHeadTitle
        End Get
        Set(ByVal Value As String())
            _GridHeadTitle = Value
        End Set
    End Property
    Private _GridHeadTitle As String()

    <Browsable(False), CategoryAttribute("_Milaria.Dialog"), Description("코드 조회 다이얼로그의 Grid의 Column Width를 지정합니다.")> _
    Public Property GridColSize() As Integer()
        Get
            Return _GridColSize
        End Get
        Set(ByVal Value As Integer())
            _GridColSize = Value
        End Set
    End Property
    Private _GridColSize As Integer()

    <CategoryAttribute("_Milaria.Dialog"), Description("코드 조회 다이얼로그의 Grid의 Column Tree 여부를 지정합니다.")> _
    Public Property GridTreeFind() As Boolean
        Get
            Return _GridTreeFind
        End Get
        Set(ByVal Value As Boolean)
            _GridTreeFind = Value
        End Set
    End Property
    Private _GridTreeFind As Boolean

    <CategoryAttribute("_Milaria.Dialog"), _
    Description("Tree 조회 레벨 확장을 지정합니다. "), _
    DefaultValue(3)> _
    Public Property GridTreeExpand() As Integer
        Get
            Return _GridTreeExpand
        End Get
        Set(ByVal Value As Integer)
            _GridTreeExpand = Value
        End Set
    End Property
    Private _GridTreeExpand As Integer


    <CategoryAttribute("_Milaria.Dialog"), Description("코드 조회 다이얼로그의 Grid의 Column Tree Color 여부를 지정합니다.")> _
    Public Property GridTreeColor() As Boolean
        Get
            Return _GridTreeColor
        End Get
        Set(ByVal Value As Boolean)
            _GridTreeColor = Value
        End Set
    End Property
    Private _GridTreeColor As Boolean

    <Browsable(False), CategoryAttribute("_Milaria.Dialog"), Description("코드 조회 다이얼로그의 Grid의 Column Visible 여부를 지정합니다.")> _
    Public Property GridColVisible() As Boolean()
        Get
            Return _GridColVisible
        End Get
        Set(ByVal Value As Boolean())
            _GridColVisible = Value
        End Set
    End Property
    Private _GridColVisible As Boolean()

    <Browsable(False), CategoryAttribute("_Milaria.Dialog"), Description("코드 조회 다이얼로그의 Grid의 Column DataType 속성을 지정합니다.")> _
    Public Property GridColDataType() As System.Type()
        Get
            Return _GridColDataType
        End Get
        Set(ByVal Value As System.Type())
            _GridColDataType = Value
        End Set
    End Property
    Private _GridColDataType As System.Type()

    <Browsable(False), CategoryAttribute("_Milaria.Dialog"), Description("코드 조회 다이얼로그의 Grid의 Column Format 속성을 지정합니다.")> _
    Public Property GridColFormat() As String()
        Get
            Return _GridColFormat
        End Get
        Set(ByVal Value As String())
            _GridColFormat = Value
        End Set
    End Property
    Private _GridColFormat As String()

    <CategoryAttribute("_Milaria.Dialog"), Description("코드 조회 다이얼로그의 콤보박스를 지정합니다.")> _
    Public Property CboFindList() As String()
        Get
            Return _cboFindList
        End Get
        Set(ByVal Value As String())
            _cboFindList = Value
        End Set
    End Property
    Private _cboFindList As String()

    <CategoryAttribute("_Milaria.Dialog"), Description("코드 조회 다이얼로그의 콤보박스의 선택 초기값을 지정합니다. 0이면 자동으로 2로 설정됩니다."), _
    DefaultValue(2)> _
    Public Property CboSelect() As Integer
        Get
            Return _nTyGubun
        End Get
        Set(ByVal Value As Integer)
            ' A value may not exceed the number of combo entries. A missing or empty list counts as
            ' 2, e.g. with 3 entries 3 is accepted and 4 throws.
            Dim nComboCnt As Integer
            nComboCnt = 2
            If _cboFindList IsNot Nothing AndAlso _cboFindList.Length > 0 Then
                nComboCnt = _cboFindList.Length
            End If

            If nComboCnt < Value Then
                Throw New System.Exception("설정된 콤보박스의 수보다 클수없습니다.")
            End If

            _nTyGubun = Value
        End Set
    End Property
    ''' <summary>
    ''' Forwarded as CodeFind.nTyGubun on click, except when the combo list has exactly one entry,
    ''' in which case 1 is sent instead.
    ''' </summary>
    Private _nTyGubun As Integer
    ''' <summary>
    ''' Filled through AddParameters, and the same object is handed to CodeFind on every lookup.
    ''' </summary>
    Private _Params As New NewCodeFindParameters


    '@@@@@@@@@@ Control 속성정보
    <CategoryAttribute("_Milaria.Design"), Description("txtFindText의 Width값을 지정합니다."), DefaultValue(70)> _
    Public Property FindTextWidth() As Integer
        Get
            Return txtCD_Code.Width
        End Get
        Set(ByVal Value As Integer)
            txtCD_Code.Width = Value
        End Set
    End Property

    <CategoryAttribute("_Milaria.Design"), Description("txtDescText의 Width값을 지정합니다."), DefaultValue(120)> _
    Public Property DescTextWidth() As Integer
        Get
            Return txtDS_Code.Width
        End Get
        Set(ByVal Value As Integer)
            ' Resizes the whole control so the five laid-out parts fit exactly. For example, code
            ' box 70, spacers 3 and 3, button 20 and a requested 120 give a control width of 216.
            Dim intAllWidth As Integer

            'txtCD_Code, pnlBlank1, btnCD_Code, pnlBlank2, txtDS_Code
            intAllWidth = _
                txtCD_Code.Width + pnlBlank1.Width + btnCD_Code.Width + pnlBlank2.Width + Value

            Me.Width = intAllWidth

            txtDS_Code.Width = Value

        End Set
    End Property
    Private _DescTextVisible As Boolean
    <CategoryAttribute("_Milaria.Design"), Description("txtDescText를 표시할지 여부를 결정합니다."), DefaultValue(True)> _
    Public Property DescTextVisible() As Boolean
        Get
            Return Me._DescTextVisible
        End Get
        Set(ByVal Value As Boolean)
            Me._DescTextVisible = Value
            ' A hidden description box is not written by a lookup, because btnCD_Code_Click checks
            ' its Visible before copying result column 1.
            Me.txtDS_Code.Visible = Value
        End Set
    End Property
    Private _btnSearchVisible As Boolean

    <CategoryAttribute("_Milaria.Design"), DefaultValue(True), Description("조회버튼를 표시할지 여부를 결정합니다.(보이지 않는다면 조회하지 않습니다. 소스상에 FindCode로 접근시 조회가능")> _
    Public Property BtnSearchVisible() As Boolean
        Get
            Return Me._btnSearchVisible
        End Get
        Set(ByVal Value As Boolean)
            Me._btnSearchVisible = Value
            ' Hiding the button also stops the lookup on focus loss, since txtCD_Code_LostFocus
            ' requires the button to be visible. F1 and FindCode still search.
            Me.btnCD_Code.Visible = Value
        End Set
    End Property

    <CategoryAttribute("_Milaria.Design"), DefaultValue(False), Description("컨트롤의 ReadOnly 여부를 결정합니다.")> _
    Public Property Read_Only() As Boolean
        Get
            Return _readOnly
        End Get
        Set(ByVal Value As Boolean)
            _readOnly = Value
            ' Only the code box and button change here. The description box is made read-only in
            ' Load regardless of this setting.
            txtCD_Code.ReadOnly = Value

            btnCD_Code.Enabled = Not Value

            If Value Then
                ' Read-only mode recolours the code box and leaves input-method handling to the
                ' system.
                txtCD_Code.BackColor = Library.MilariaColor.ControlReadonlyColor
                txtCD_Code.ImeMode = Windows.Forms.ImeMode.NoControl
            Else
                txtCD_Code.BackColor = System.Drawing.Color.White
            End If

        End Set
    End Property

    '@@@@@@@@@@ Read/Write 속성정보
    Private _readOnly As Boolean
    Private _FindText As String

    <CategoryAttribute("_Milaria.Data"), Description("txtFindText의 Text값을 지정합니다.")> _
    Public Property FindText() As String
        Get
            ' Reads and writes the inner code box directly. Setting it raises TextChanged, which
            ' also refreshes strFindText.
            Return txtCD_Code.Text
        End Get
        Set(ByVal Value As String)
            txtCD_Code.Text = Value
        End Set
    End Property

    <CategoryAttribute("_Milaria.Data"), Description("txtDescText의 Text값을 지정합니다.")> _
    Public Property DescText() As String
        Get
            Return txtDS_Code.Text
        End Get
        Set(ByVal Value As String)
            txtDS_Code.Text = Value
        End Set
    End Property

    '@@@@@@@@@@ ValidationChk
    <CategoryAttribute("_Milaria.Data"), Description("BeforeClick 전에 Validation을 체크합니다.")> _
    Public Property ValidateBefoeClick() As Boolean
        Get
            ' A BeforeClick handler can set this to False to cancel the lookup. It is not reset
            ' afterwards, so every later lookup stays cancelled until something sets it back to
            ' True.
            Return _ValidateBefoeClick
        End Get
        Set(ByVal Value As Boolean)
            _ValidateBefoeClick = Value
        End Set
    End Property
    Private _ValidateBefoeClick As Boolean = True



    ''' <summary>
    ''' When True it overrides the False that a lookup from FindCode or from focus loss would
    ''' otherwise pass to CodeFind.DialogShowAlways.
    ''' </summary>
    Private _DialogShowAlways As Boolean
    <Description("조회한 값의 존재유무에 상관없이 코드조회 다이얼로그를 화면에 출력할지를 결정"), _
    CategoryAttribute("_Milaria.Action"), DefaultValue(False)> _
    Public Property DialogShowAlways() As Boolean
        Get
            Return _DialogShowAlways
        End Get
        Set(ByVal Value As Boolean)
            _DialogShowAlways = Value
        End Set
    End Property

    Private _LastRow() As String
    Public Property LastRow() As String()
        Get
            Return _LastRow
        End Get
        Set(ByVal Value As String())
            _LastRow = Value
        End Set
    End Property

    '@@@@@@@@@@ Cryptography
    Public CryptCols As New Dictionary(Of Integer, Library.GlobalLibrary.Czz_Enum_CryptographyType)
    Private _EncrytTypeFindText As Library.GlobalLibrary.Czz_Enum_CryptographyType


    <Browsable(False)> _
    Public Property EncrytTypeFindText() As Library.GlobalLibrary.Czz_Enum_CryptographyType
        Get
            Return _EncrytTypeFindText
        End Get
        Set(ByVal Value As Library.GlobalLibrary.Czz_Enum_CryptographyType)
            _EncrytTypeFindText = Value
        End Set
    End Property

    ''' <summary>
    ''' 그리드 헤드 정열 기능
    ''' </summary>
    <Browsable(False)> _
    Public WriteOnly Property GridTextAlignEnum() As TextAlignEnum()
        Set(ByVal value As TextAlignEnum())
            ' Writes straight to CodeFind, so SpName must already be set, or CodeFind is Nothing
            ' and the assignment fails.
            CodeFind.GridTextAlignEnum = value
        End Set
    End Property

    Private _IsUseComboList As Boolean
    <Description("콤보박스 Visible "), CategoryAttribute("_Milaria.Action"), _
         DefaultValue(False)> _
    Public Property IsUseComboList() As Boolean
        Get
            Return _IsUseComboList
        End Get
        Set(ByVal Value As Boolean)
            _IsUseComboList = Value
        End Set
    End Property

    Private _IsUseChkBox As Boolean
    <Description("콤보박스 Visible "), CategoryAttribute("_Milaria.Action"), _
         DefaultValue(False)> _
    Public Property IsUseChkBox() As Boolean
        Get
            Return _IsUseChkBox
        End Get
        Set(ByVal Value As Boolean)
            _IsUseChkBox = Value
        End Set
    End Property


    Private _IsChkBoxValue As Boolean
    <Description("콤보박스 기본값 "), _
         DefaultValue(False), CategoryAttribute("_Milaria.Action")> _
    Public Property IsChkBoxValue() As Boolean
        Get
            Return _IsChkBoxValue
        End Get
        Set(ByVal Value As Boolean)
            _IsChkBoxValue = Value
        End Set
    End Property

    Private _IsUseIndispensable As Boolean
    <Description("조회시 입력값 필수 체크"), CategoryAttribute("_Milaria.Action"), _
         DefaultValue(False)> _
    Public Property IsUseIndispensable() As Boolean
        Get
            Return _IsUseIndispensable
        End Get
        Set(ByVal Value As Boolean)
            _IsUseIndispensable = Value
        End Set
    End Property

    Private _IsUsePanelDate As Boolean
    <DefaultValue(False), CategoryAttribute("_Milaria.Action"), _
     Description("날짜 Fr ~ To 컨트롤 활성화 여부")> _
    Public Property IsUseDate() As Boolean
        Get
            Return _IsUsePanelDate
        End Get
        Set(ByVal Value As Boolean)
            _IsUsePanelDate = Value
        End Set
    End Property


    Private _IsDatePanalXY As Point
    <DefaultValue(False), CategoryAttribute("_Milaria.Action"), _
     Description("날짜 Fr ~ To 컨트롤 위치값 설정")> _
    Public Property IsDatePanalXY() As Point
        Get
            Return _IsDatePanalXY
        End Get
        Set(ByVal Value As Point)
            _IsDatePanalXY = Value
        End Set
    End Property


    Private _FrDate As String
    Public Property FrDate() As String
        Get
            Return _FrDate
        End Get
        Set(ByVal Value As String)
            _FrDate = Value
        End Set
    End Property


    Private _ToDate As String
    Public Property ToDate() As String
        Get
            Return _ToDate
        End Get
        Set(ByVal Value As String)
            _ToDate = Value
        End Set
    End Property


    Private _CboUserDataVisible As Boolean

    Public Property CboUserDataVisible() As Boolean
        Get
            Return _CboUserDataVisible
        End Get
        Set(value As Boolean)
            _CboUserDataVisible = value
        End Set
    End Property

    Private _CboUserDataText As String
    Public Property CboUserDataText() As String
        Get
            Return _CboUserDataText
        End Get
        Set(value As String)
            _CboUserDataText = value
        End Set
    End Property

    Private _CboUserDataValue As String
    Public Property CboUserDataValue() As String
        Get
            Return _CboUserDataValue
        End Get
        Set(value As String)
            _CboUserDataValue = value
        End Set
    End Property

    Private _CboUserDataWidth As Integer
    Public Property CboUserDataWidth() As Integer
        Get
            Return _CboUserDataWidth
        End Get
        Set(value As Integer)
            _CboUserDataWidth = value
        End Set
    End Property

    Private _CboUserDataColumnName As String
    Public Property CboUserDataColumnName() As String
        Get
            Return _CboUserDataColumnName
        End Get
        Set(value As String)
            _CboUserDataColumnName = value
        End Set
    End Property


    Private _LoginWin As String
    Public Property LoginWin() As String
        Get
            Return _LoginWin
        End Get
        Set(ByVal value As String)
            _LoginWin = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The description box is always made read-only at load, so it is filled only by a lookup or
    ''' through DescText.
    ''' </summary>
    Private Sub Czz_Ctl_DBNewCodeFind_Ctl_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            txtDS_Code.BackColor = Library.MilariaColor.ControlReadonlyColor
            txtDS_Code.ReadOnly = True

            btnCD_Code.BackColor = Library.MilariaColor.ButtonColor
        Catch e1 As Exception
            Czz_Ctl_Message.DisplayMsg(e1, "[Czz_Ctl_DBNewCodeFind_Ctl_Load" & ucME, CType(Me.TopLevelControl, Form))
        End Try
    End Sub


    ''' <summary>
    ''' Central lookup routine used by the button, F1, focus loss and both FindCode methods. It
    ''' copies every stored setting onto CodeFind, runs the search, writes the first result row into
    ''' the two boxes and stores the full result. Any exception is shown as a message, and
    ''' AfterClick is then not raised.
    ''' </summary>
    Private Sub btnCD_Code_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCD_Code.Click
        Try

            ' BeforeClick runs before the validation check, so its handlers can decide through
            ' ValidateBefoeClick whether the lookup continues.
            RaiseEvent BeforeClick(CType(sender, System.Object), e)

            If _ValidateBefoeClick = False Then

                Exit Sub

            End If

            ' Nothing is searched until SpName has created CodeFind. This path only shows a
            ' message and leaves ResultData unchanged.
            If CodeFind Is Nothing = True Then

                '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
                Czz_Ctl_Message.DisplayMsg("CodeFind가 설정되지 않았습니다.", MsgBoxType_enum.Critical)
                Exit Sub

            End If

            '@@@@@@@@@@@ Cryptography 설정
            CodeFind.CryptCols = Me.CryptCols
            CodeFind.EncrytTypeFindText = _EncrytTypeFindText


            '@@@@@@@@@@@ Dialog 관련 속성
            CodeFind.DialogTitle = _DialogTitle
            ' Settings are re-copied on every lookup, so changes made after SpName take effect on
            ' the next search without rebuilding CodeFind.
            CodeFind.ControlforDialogPosition = _ControlforDialogPosition
            CodeFind.DialogHeight = _DialogHeight
            CodeFind.DialogWidth = _DialogWidth
            CodeFind.AutoWidth = _AutoWidth
            CodeFind.DialogMaxSize = _DialogMaxSize
            CodeFind.DialogNumberOfDataOnGrid = _DialogNumberOfDataOnGrid
            CodeFind.GridColSize = _GridColSize
            CodeFind.GridColVisible = _GridColVisible
            CodeFind.GridHeadTitle = _GridHeadTitle

            ' Passes the parameter set built by AddParameters.
            CodeFind.Parameters = _Params
            ''@@@@ 사용자 임의의 컬럼
            CodeFind.UserData = _UserData
            ''@@@@ Tree 여부
            CodeFind.GridTreeFind = _GridTreeFind
            CodeFind.GridTreeExpand = _GridTreeExpand
            ''@@@@ Tree 여부
            CodeFind.GridTreeColor = _GridTreeColor

            CodeFind.IsUseComboList = _IsUseComboList
            CodeFind.IsUseIndispensable = _IsUseIndispensable


            CodeFind.IsUseChkBox = _IsUseChkBox
            CodeFind.IsChkBoxValue = _IsChkBoxValue

            ''@@@@ Date
            CodeFind.IsUseDate = _IsUsePanelDate
            CodeFind.FrDate = _FrDate
            CodeFind.ToDate = _ToDate
            CodeFind.IsDatePanalXY = _IsDatePanalXY

            CodeFind.CboUserDataText = _CboUserDataText
            CodeFind.CboUserDataValue = _CboUserDataValue
            CodeFind.CboUserDataVisible = _CboUserDataVisible
            CodeFind.CboUserDataWidth = _CboUserDataWidth
            CodeFind.CboUserDataColumnName = _CboUserDataColumnName

            '@@@@ 그리드 타입
            CodeFind.GridColDataType = _GridColDataType
            ''@@@@ 그리드 포맷
            CodeFind.GridColFormat = _GridColFormat

            '@@@@@@@@@ CTL Height/Width 변경
            CodeFind.DialogHeightSetting = Me.DialogHeightSetting
            ' Forwards whether DialogHeight or DialogWidth was changed after its first assignment.
            CodeFind.DialogWidthSetting = Me.DialogWidthSetting

            CodeFind.CboLineSelect = _cboLineSelect

            ' The dialog's owner is the form that hosts this control.
            CodeFind.Owner = CType(Me.TopLevelControl, Form)
            CodeFind.LoginWin = _LoginWin
            '@@@@@@@@@@@@ 콤보박스
            If _cboFindList Is Nothing Then
                ' A missing or empty list is replaced by the two-entry default. The field keeps it
                ' for later clicks and for CboSelect's range check.
                _cboFindList = New String() {"코드", "명칭"}
            ElseIf _cboFindList.Length < 1 Then
                _cboFindList = New String() {"코드", "명칭"}
            End If
            CodeFind.CboFindList = _cboFindList

            '@@@@@저장된 SP중 IN parameter가 있으면 처리


            If _cboFindList.Length = 1 Then
                ' With a single combo entry, the selected index is forced to 1 whatever CboSelect
                ' holds.
                CodeFind.nTyGubun = 1
            Else
                CodeFind.nTyGubun = _nTyGubun
            End If

            ' Non-blank input is normalised to trimmed upper case before the search. Changing the
            ' text raises TextChanged, so strFindText gets the same value.
            If Len(txtCD_Code.Text.Trim) > 0 Then
                txtCD_Code.Text = txtCD_Code.Text.ToUpper.Trim
            End If

            Dim strResult() As String
            Dim tblResult As DataTable

            ' Both results start empty, so the mode that does not run still leaves a non-Nothing
            ' empty result behind.
            strResult = New String() {}
            tblResult = New DataTable

            ' A lookup from FindCode turns the forced dialog off, but a True DialogShowAlways
            ' property switches it back on. The flag is consumed here, so the next button press
            ' starts fresh.
            If IsFromFindCode = True Then
                CodeFind.DialogShowAlways = False
            End If
            IsFromFindCode = False
            If _DialogShowAlways = True Then
                CodeFind.DialogShowAlways = True
            End If

            ' Single-row mode reads a String array whose element 0 is the code and element 1 the
            ' description.
            If Me.AllowMultiRowSel = False Then
                ' Searches strFindText rather than the box text. The two normally match after the
                ' upper-casing above.
                strResult = CodeFind.FindCode(strFindText.ToUpper.Trim)
                If strResult Is Nothing = False AndAlso strResult.Length > 0 Then
                    ' RowStatusChange(INIT) fires only when the returned code differs from the
                    ' typed text. For example, typed "A1" with result "A1" raises nothing, while
                    ' result "A10" raises INIT.
                    If txtCD_Code.Text <> strResult(0) Then
                        RaiseEvent RowStatusChange(RowStatusEnum.INIT)
                    End If

                    ' When the description box is visible, the result must have at least two
                    ' elements, because element 1 is read next.
                    txtCD_Code.Text = strResult(0)
                    If txtDS_Code.Visible = True Then
                        txtDS_Code.Text = strResult(1)
                    End If
                    ' After a hit, focus moves to the next control in the parent's tab order, but
                    ' only if that control exists and is visible.
                    If Me.Parent.GetNextControl(Me, True) Is Nothing = False Then
                        If Me.Parent.GetNextControl(Me, True).Visible = True Then
                            Me.Parent.GetNextControl(Me, True).Focus()
                        End If
                    End If
                Else
                    'TabPage간 이동 - RowStatus 변경 추가
                    RaiseEvent RowStatusChange(RowStatusEnum.INIT)
                    ' No result clears both boxes and always raises INIT, so listeners reset any
                    ' row state tied to the old code.
                    txtCD_Code.Text = ""
                    txtDS_Code.Text = ""
                End If

            Else
                'SP에서 직접 List로 가져왔을때
                tblResult = CodeFind.FindCodeTable(txtCD_Code.Text.Trim)
                ' Multi-row mode searches the trimmed box text and fills the boxes from columns 0
                ' and 1 of the first row.
                If Not tblResult Is Nothing AndAlso tblResult.Rows.Count > 0 Then
                    If txtCD_Code.Text <> tblResult.Rows(0).Item(0) Then
                        RaiseEvent RowStatusChange(RowStatusEnum.INIT)
                    End If

                    txtCD_Code.Text = tblResult.Rows(0).Item(0)
                    If txtDS_Code.Visible = True Then
                        txtDS_Code.Text = tblResult.Rows(0).Item(1)
                    End If
                    If Me.Parent.GetNextControl(Me, True) Is Nothing = False Then
                        If Me.Parent.GetNextControl(Me, True).Visible = True Then
                            Me.Parent.GetNextControl(Me, True).Focus()
                        End If
                    End If
                Else
                    'TabPage간 이동 - RowStatus 변경 추가
                    RaiseEvent RowStatusChange(RowStatusEnum.INIT)
                    txtCD_Code.Text = ""
                    txtDS_Code.Text = ""
                End If
            End If
            ''@@@@@@@@ Dialog를 뜨게하지 않을 경우를 대비한 조치(Dialog창으로 들어가게 했다들 다시 지우고 나면 문제가 됨)
            CodeFind.DialogShowAlways = True

            ' CodeFind.DialogShowAlways has just been set back to True, so a lookup that
            ' suppressed the dialog cannot affect the next one. Storing both results lets callers
            ' read whichever matches AllowMultiRowSel.
            _ResultData = strResult
            _ResultDataTable = tblResult

            ' Raised only when the lookup ran to completion, not after a cancel, a missing
            ' CodeFind or an exception.
            RaiseEvent AfterClick(CType(sender, System.Object), e)

        Catch e1 As Exception
            Czz_Ctl_Message.DisplayMsg(e1, "[btnCD_Code_Click" & ucME, CType(Me.TopLevelControl, Form))
        End Try
    End Sub

    ''' <summary>
    ''' Entering the code box ends the F1 suppression, so the next edit-and-leave triggers a lookup
    ''' again.
    ''' </summary>
    Private Sub txtCD_Code_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCD_Code.Enter
        '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
        If bAccessKey = True Then
            bAccessKey = False
        End If
    End Sub
    ''' <summary>
    ''' Leaving an edited code box starts a lookup without forcing the dialog, provided the button
    ''' is visible and the edit did not start with F1. Focus is moved to the button first. Clearing
    ''' Modified before the lookup stops a second focus change during the search from starting
    ''' another one.
    ''' </summary>
    Private Sub txtCD_Code_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCD_Code.LostFocus

        Try

            If txtCD_Code.Modified = True And btnCD_Code.Visible = True Then
                btnCD_Code.Focus()
                txtDS_Code.Text = ""
                txtCD_Code.Modified = False

                RaiseEvent RowStatusChange(RowStatusEnum.INIT)

                ' The lookup from focus loss passes False for the forced dialog, unless the
                ' DialogShowAlways property turns it back on inside btnCD_Code_Click.
                CodeFind.DialogShowAlways = False

                ' Skipped after F1, because the F1 key already ran the lookup and set bAccessKey.
                If Not bAccessKey Then
                    btnCD_Code_Click(sender, e)
                End If


            End If

            ' Hosts receive this event after every focus loss, whether or not a lookup ran.
            RaiseEvent txtFindText_LostFocus(CType(sender, System.Object), e)

        Catch e1 As Exception
            Czz_Ctl_Message.DisplayMsg(e1, "[txtCD_Code_LostFocus" & ucME, CType(Me.TopLevelControl, Form))
        End Try
    End Sub


    ''' <summary>
    ''' Same steps as txtCD_Code_LostFocus but without moving focus to the button. It has no Handles
    ''' clause and runs only if attached to an event elsewhere.
    ''' </summary>
    Private Sub DBPGCode_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            If txtCD_Code.Modified = True And btnCD_Code.Visible = True Then
                txtDS_Code.Text = ""
                txtCD_Code.Modified = False

                RaiseEvent RowStatusChange(RowStatusEnum.INIT)
                CodeFind.DialogShowAlways = False
                If Not bAccessKey Then
                    btnCD_Code_Click(sender, e)
                End If

            End If

            RaiseEvent txtFindText_LostFocus(CType(sender, System.Object), e)

        Catch e1 As Exception
            Czz_Ctl_Message.DisplayMsg(e1, "[txtCD_Code_LostFocus" & ucME, CType(Me.TopLevelControl, Form))
        End Try
    End Sub
    ''' <summary>
    ''' Refreshes strFindText on every key release, runs a lookup on F1, and resets the row when the
    ''' box is edited down to empty.
    ''' </summary>
    Private Sub txtCD_Code_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCD_Code.KeyUp
        Try

            strFindText = txtCD_Code.Text

            If e.KeyCode = Keys.F1 Then
                bAccessKey = True

                ' In a read-only box, F1 does not search and falls through to the normal handling
                ' below, while bAccessKey stays set.
                If txtCD_Code.ReadOnly = False Then
                    btnCD_Code_Click(sender, e)
                    Exit Sub
                End If
            End If


            ' Emptying the box by typing clears the description and raises INIT immediately,
            ' without any lookup.
            If txtCD_Code.Modified = True And txtCD_Code.Text = "" Then
                txtDS_Code.Text = ""
                txtCD_Code.Modified = False

                RaiseEvent RowStatusChange(RowStatusEnum.INIT)


            End If

            RaiseEvent txtFindText_KeyUp(CType(sender, System.Object), e)

        Catch e1 As Exception
            Czz_Ctl_Message.DisplayMsg(e1, "[txtCD_Code_KeyUp" & ucME, CType(Me.TopLevelControl, Form))
        End Try
    End Sub
    Private Sub txtCD_Code_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCD_Code.KeyDown
        If e.KeyCode = Keys.Enter Then
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Keeps strFindText in step with programmatic text changes too, such as FindText or a lookup
    ''' result.
    ''' </summary>
    Private Sub txtCD_Code_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCD_Code.TextChanged
        strFindText = txtCD_Code.Text
        RaiseEvent txtFindTextChange(CType(sender, System.Object), e)
    End Sub

    Private Sub txtDS_Code_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDS_Code.TextChanged
        RaiseEvent txtDescTextChange(CType(sender, System.Object), e)
    End Sub

    ''' <summary>
    ''' Runs a lookup on the current text as if the button were pressed, marking it as
    ''' code-initiated so the dialog is not forced unless DialogShowAlways is True.
    ''' </summary>
    Public Sub FindCode()
        IsFromFindCode = True
        btnCD_Code_Click(btnCD_Code, Nothing)
    End Sub

    ''' <summary>
    ''' Puts the given code in the box, searches for it and returns ResultData as an Object. A
    ''' cancelled, skipped or failed lookup returns the previous result, or Nothing if no lookup has
    ''' completed yet.
    ''' </summary>
    Public Function FindCode(ByVal str_CD_Code As String) As Object

        IsFromFindCode = True
        txtCD_Code.Text = str_CD_Code
        strFindText = str_CD_Code

        btnCD_Code_Click(btnCD_Code, Nothing)

        Return _ResultData

    End Function

    ''' <summary>
    ''' Registers up to five named, typed parameters in one call by passing them to _Params.Add.
    ''' </summary>
    Public Sub AddParameters(ByVal pName1 As String, ByVal pType1 As NewCFParamType, _
                             ByVal pName2 As String, ByVal pType2 As NewCFParamType, _
                              ByVal pName3 As String, ByVal pType3 As NewCFParamType, _
                             ByVal pName4 As String, ByVal pType4 As NewCFParamType, _
                             ByVal pName5 As String, ByVal pType5 As NewCFParamType)

        _Params.Add(pName1, pType1, pName2, pType2, pName3, pType3, pName4, pType4, pName5, pType5)
    End Sub

    Public Event txtFindTextChange(ByVal sender As System.Object, ByVal e As EventArgs)

    Public Event txtDescTextChange(ByVal sender As System.Object, ByVal e As EventArgs)

    Public Event txtFindText_LostFocus(ByVal sender As System.Object, ByVal e As EventArgs)

    Public Event txtFindText_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    Public Event AfterClick(ByVal sender As System.Object, ByVal e As EventArgs)

    Public Event BeforeClick(ByVal sender As System.Object, ByVal e As EventArgs)


    ''' <summary>
    ''' Row-state codes carried by RowStatusChange. This control itself only ever raises INIT.
    ''' </summary>
    Public Enum RowStatusEnum As Integer
        INIT = 0 '초기화
        QUERY = 1 '마스터 SP 조회
        QUERYX = 2 '마스터 SP 초기화 조회
        INSERT = 3 '행추가
        UPDATE = 4 '행수정
        DELETE = 5 '행삭제
        SAVE = 6 '일반 SP 저장
        ESAVE = 7 '예외 SP 저장
        EDELETE = 8 '예외 삭제
        EQUERY = 9 '예외 SP 조회
        XINSERT = 10 '행추가(예외)
        XSAVE = 11 '예외 일반 SP 저장 'VER3.2.8
        XSEARCH = 12 '행수정(예외)
    End Enum
    ''' <summary>
    ''' Hosts use this to reset dependent rows. It fires with INIT whenever the code is cleared,
    ''' edited away, not found or replaced by a different code.
    ''' </summary>
    Public Event RowStatusChange(ByVal _RowStatusEnum As RowStatusEnum)

    ''' <summary>
    ''' Hover, press and leave swap the button's background among the search-button images.
    ''' </summary>
    Private Sub btnCD_Code_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCD_Code.MouseEnter
        btnCD_Code.BackgroundImage = My.Resources.버튼_검색_오버
    End Sub

    Private Sub btnCD_Code_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCD_Code.MouseDown
        btnCD_Code.BackgroundImage = My.Resources.버튼_검색_히트
    End Sub

    Private Sub btnCD_Code_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCD_Code.MouseLeave
        btnCD_Code.BackgroundImage = My.Resources.버튼_검색_기본
    End Sub

    ''' <summary>
    ''' Keeps the button image in step with Enabled, which Read_Only toggles.
    ''' </summary>
    Private Sub btnCD_Code_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCD_Code.EnabledChanged
        If btnCD_Code.Enabled Then
            btnCD_Code.BackgroundImage = My.Resources.버튼_검색_기본
        Else
            btnCD_Code.BackgroundImage = My.Resources.버튼_검색_비활성
        End If
    End Sub
End Class
