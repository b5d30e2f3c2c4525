' A WinForms user control pairs a text box with a button that opens a modal CalendarForm, and
' keeps one date in several matching forms: digits only (DateText), with a separator (DateValue),
' year, month and day strings, and a Date (DateType). Typed input is checked by ValidationCheck,
' with help from DeliminateCheck, NoCheck and RetrunOnlyNumeric, and all stored values are cleared
' on empty or invalid input. ValidationCheck runs when the text box is left, when TextInCalendar
' is set and whenever Year, Month or Day is read. btnOpenCalen_Click seeds the dialog from the
' stored date or SetDate, limits it by InitialDate, places it and writes the picked date back.
' DateFormat drives text length and control size through SetFromSettng and Load, and the
' mCalendarTextChange flag lets a picked date still raise CalendarTextChanged.
Imports System.ComponentModel
Imports Milaria.Library

<System.Drawing.ToolboxBitmap(GetType(Czz_Ctl_TextCalendar), "Milaria.Common.Czz_Ctl_TextCalendar.bmp")> _
Partial Public Class Czz_Ctl_TextCalendar
    Inherits System.Windows.Forms.UserControl

#Region "디자인확장-_DateFormat_enum_ 출력할 날짜의 포맷을 결정한다."

    ''' <summary>
    ''' Chooses which date parts are kept. DateText holds 8 digits for YYYY_MM_DD, 6 for YYYY_MM and
    ''' 4 for YYYY, and the shorter formats fix the missing month or day at 1 when a Date is built.
    ''' </summary>
    Public Enum DateFormat_enum
        YYYY_MM_DD
        YYYY_MM
        YYYY
    End Enum

#End Region


#Region "디자인확장-_DateFormat_Deliminate_enum_ 날짜를 구별하는 구분자를 선택한다."

    ''' <summary>
    ''' Sets the separator in DateValue. None joins the parts directly, and Hyphen, Slash and Point
    ''' use "-", "/" and "." in turn. Typed text may use any non-digit separator, because validation
    ''' strips every non-digit before parsing.
    ''' </summary>
    Public Enum DateFormat_Deliminate_enum
        None
        Hyphen
        Slash
        Point
    End Enum

#End Region

#Region "디자인확장-_DialogPosition_enum_ Dialog의 위치를 설정한다."

    ''' <summary>
    ''' Sets where the dialog opens. FixedPoint opens it at the button's screen position, MousePoint
    ''' at the cursor, and ManualPoint at the control given through ControlforDialogPosition.
    ''' </summary>
    Public Enum DialogPosition_enum
        MousePoint
        FixedPoint
        ManualPoint
    End Enum

#End Region

#Region "멤버변수"
    ''' <summary>
    ''' The default format is a full date with a hyphen separator, which fits the 10-character text
    ''' box that SetFromSettng lays out.
    ''' </summary>
    Private mDateFormat As DateFormat_enum = DateFormat_enum.YYYY_MM_DD
    Private mDataFormat_Deliminate As DateFormat_Deliminate_enum = DateFormat_Deliminate_enum.Hyphen
    ''' <summary>
    ''' Holds the digits-only date for the current format. btnOpenCalen_Click slices it at fixed
    ''' positions, so it must be empty or hold exactly 8, 6 or 4 digits.
    ''' </summary>
    Private mDates As String = ""
    Private mDateFont As Font = New System.Drawing.Font("돋움", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(129, Byte))
    ''' <summary>
    ''' Holds the same date joined with the chosen separator, which is what the text box shows after
    ''' validation or a pick.
    ''' </summary>
    Private mDateValue As String = ""
    Private mOutput As Control = Nothing
    Private mYear As String = ""
    Private mMonth As String = ""
    Private mDay As String = ""
    Private mCalendarEnabled As Boolean = True
    Private mColor As Color = Color.Black
    Private mSetDate As String = ""
    Private mvisible As Boolean = True
    Private mAutoTab As Boolean = False
    Private mDateType As Date
    Private mCalendarVisible As Boolean = True
    Private mModified As Boolean = False
    Private mOpenDateSet As Boolean = True
    ''' <summary>
    ''' Becomes the dialog's MinDate. It may be 8 digits or three hyphen-separated parts, and an
    ''' empty value leaves the dialog's own minimum in place.
    ''' </summary>
    Private mInitialDate As String = "1753-01-01"
    Private mDialoPosition As DialogPosition_enum = DialogPosition_enum.FixedPoint
    Private mCalTextAlign As HorizontalAlignment = HorizontalAlignment.Center
    Private mtextVisible As Boolean = True
    ''' <summary>
    ''' Set only around the text assignment after a dialog pick, so txtCalendar_TextChanged treats
    ''' that code change like user input.
    ''' </summary>
    Private mCalendarTextChange As Boolean = False
    Private _ControlforDialogPosition As System.Windows.Forms.Control
#End Region


#Region "디자이너확장-_ControlforDialogPosition_따라 다니는 Dialog의 위치를 설정한다."
    <Description("코드 다이얼로그의 위치의 기준이 되는 컨트럴을 지정합니다. 미지정시 마우스의 위치가 기준이 됩니다."), _
Category("_Milaria.Dialog")> _
    Public Property ControlforDialogPosition() As System.Windows.Forms.IWin32Window
        Get
            Return _ControlforDialogPosition
        End Get
        Set(ByVal Value As System.Windows.Forms.IWin32Window)
            ' Nothing switches to MousePoint, and any other window becomes the reference and
            ' switches to ManualPoint. Setting DialogPosition afterwards can override that mode.
            If Value Is Nothing Then
                _ControlforDialogPosition = Nothing
                mDialoPosition = DialogPosition_enum.MousePoint
            Else
                Dim objctrl As System.Windows.Forms.Control
                objctrl = Value
                If objctrl Is Nothing Then
                    Throw New Exception("코드 지정을 위한 값은 UI를 가진 컨트럴을 이어야 합니다.ControlforDialogPosition")
                Else
                    mDialoPosition = DialogPosition_enum.ManualPoint
                    _ControlforDialogPosition = objctrl
                End If
            End If
        End Set
    End Property
#End Region

    Private _UseCalendar As Boolean = True
    Private _btxtForeColor As Boolean = False

#Region "디자이너확장 -_TextVisible_ TextCalendar 숨기기."
    <Category("_Milaria.동작"), _
     Browsable(True), _
     Description("TextCalendar 숨기기.")> _
    Public Property TextVisible() As Boolean
        Get
            Return mtextVisible
        End Get
        Set(ByVal Value As Boolean)
            mtextVisible = Value
            txtCalendar.Visible = mtextVisible
            ' Re-lays out the control. With the text hidden only the 39 by 21 button remains, and
            ' showing it again restores the layout for the current DateFormat.
            SetFromSettng()
        End Set
    End Property
#End Region

#Region "디자이너확장-_CalTextAlign_ TextCalendar 정열을 설정한다.."
    <Browsable(True), _
     Description("TextCalendar 정열을 설정한다.."), _
     Category("_Milaria.동작")> _
    Public Property CalTextAlign() As HorizontalAlignment
        Get
            Return mCalTextAlign
        End Get
        Set(ByVal Value As HorizontalAlignment)
            mCalTextAlign = Value
            txtCalendar.TextAlign = mCalTextAlign
        End Set
    End Property
#End Region

#Region "디자이너확장-_OpenDateSet_ 오픈될때 날짜를 설정한다."
    <Browsable(True), _
     Description("오픈될때 날짜를 설정한다."), _
     Category("_Milaria.동작")> _
    Public Property OpenDateSet() As Boolean
        Get
            ' When True the dialog opens on the date already entered (mDates). When False it opens
            ' on SetDate instead.
            Return mOpenDateSet
        End Get
        Set(ByVal Value As Boolean)
            mOpenDateSet = Value
        End Set
    End Property
#End Region

#Region "디자이너확장-_CalendarWidth_ Calendar의 길이를 조절한다."
    <Browsable(False), _
      Description("컨트롤의 너비를 조절한다."), _
      Category("_Milaria.동작")> _
     Public Property CalendarWidth() As Integer
        Get
            ' Reads and writes the whole control's Width, not the text box's.
            Return Me.Width
        End Get
        Set(ByVal Value As Integer)
            Me.Width = Value
        End Set
    End Property
#End Region

#Region "디자이너확장-_DialogPosition_ DialogPosition을 설정한다."
    <Browsable(True), _
     Description("DialogPosition을 설정한다."), _
     Category("_Milaria.동작")> _
    Public Property DialogPosition() As DialogPosition_enum
        Get
            Return mDialoPosition
        End Get
        Set(ByVal Value As DialogPosition_enum)
            mDialoPosition = Value
        End Set
    End Property
#End Region

#Region "디자이너확장-_Modified_ 입력이 변경되었는지 확인한다."
    <Browsable(False), _
        Description("입력이 변경되었는지 확인한다."), _
        Category("_GARTAREX")> _
     Public Property Modified() As Boolean
        Get
            ' Set True by txtCalendar_TextChanged after a user edit or a dialog pick. Within this
            ' control only this setter puts it back to False.
            Return mModified
        End Get
        Set(ByVal Value As Boolean)
            mModified = Value
        End Set
    End Property
#End Region

#Region "디자이너확장-_TextBackColor_ TextBox의 BackColor를 설정한다."
    <Category("_Milaria.디자인"), _
         Browsable(True), _
         Description("텍스트박스 BackColor를 설정한다.")> _
    Public Property TextBackColor() As Color
        Get
            Return txtCalendar.BackColor
        End Get
        Set(ByVal Value As Color)
            ' DataEnabled replaces this colour with white or the library's read-only colour each
            ' time it is set.
            txtCalendar.BackColor = Value
        End Set
    End Property
#End Region

#Region "디자이너확장-_ButtonBackColor_ Button의 BackColor를 설정한다."
    <Browsable(True), _
     Description("버튼 BackColor를 설정한다."), _
     Category("_Milaria.디자인")> _
    Public Property ButtonBackColor() As Color
        Get
            Return btnOpenCalen.BackColor
        End Get
        Set(ByVal Value As Color)
            btnOpenCalen.BackColor = Value
        End Set
    End Property
#End Region

#Region "디자이너확장-_DateType_ DateType을 리턴한다."
    <Browsable(False), _
     Description("DateType을 리턴한다."), _
     Category("_GARTAREX")> _
    Public Property DateType() As Date
        Get
            Return mDateType
        End Get
        Set(ByVal Value As Date)
            mDateType = Value
        End Set
    End Property
#End Region

#Region "디자이너확장-_InitialDate_ 허용가능한 날짜의 초기값을 설정한다."
    <Browsable(True), _
    Description("허용가능한 날짜의 초기값을 설정한다."), _
    Category("_Milaria.날짜")> _
   Public Property InitialDate() As String
        Get
            Return mInitialDate
        End Get
        Set(ByVal Value As String)
            ' Stored as given and parsed only when the dialog opens. A value that is not 8 digits
            ' or three hyphen parts shows a warning, and the dialog is not shown.
            mInitialDate = Value
        End Set
    End Property
#End Region

#Region "디자이너확장-_CalendarVisible_ DateFormat이 년월일이 아닐경우 달력버튼을 보여줄것인가"
    <Browsable(True), _
     Description("YYYY_MM_DD외의 포맷을 설정했을때 카렌다를 보여줄것인지의 여부."), _
     Category("_Milaria.동작")> _
    Public Property CalendarVisible() As Boolean
        Get
            Return mCalendarVisible
        End Get
        Set(ByVal Value As Boolean)
            mCalendarVisible = Value
        End Set
    End Property
#End Region

#Region "디자이너확장-_TextInCalendar_ Calendar TextBox에 들어가는 값"
    <Browsable(False), _
     Description("텍스트박스 값을 설정한다."), _
     Category("_GARTAREX")> _
    Public Property TextInCalendar() As String
        Get
            Return txtCalendar.Text
        End Get
        Set(ByVal Value As String)
            ' The text is validated at once. An invalid value shows a warning and clears every
            ' stored date part, while a valid one is redisplayed with the current separator.
            txtCalendar.Text = Value
            Call ValidationCheck()
        End Set
    End Property
#End Region

#Region "디자인확장-_SetDate_ 기본 날짜값을 설정.[yyyy_mm_dd,yyyymmdd]"
    <Browsable(False), _
     Description("Open되는 달력의 날짜를 셋팅한다."), _
     Category("_Milaria.날짜")> _
    Public Property SetDate() As String
        Get
            Return mSetDate
        End Get
        Set(ByVal value As String)
            ' Read only when OpenDateSet is False. It takes 8 digits or three hyphen-separated
            ' parts, checked when the dialog opens.
            mSetDate = value
        End Set
    End Property
#End Region

#Region "디자이너확장-_UseCalendar_ Calendar 사용여부를 Visible할것인가"
    <Browsable(True), _
     Description("Calendar Button을 Visible 할것인지의 여부"), _
     Category("_Milaria.동작")> _
    Public Property UseCalendar() As Boolean
        Get
            Return _UseCalendar
        End Get
        Set(ByVal Value As Boolean)
            _UseCalendar = Value
            ' Hides the button only. F1 in the text box still opens the calendar while the button
            ' stays enabled.
            btnOpenCalen.Visible = Value
        End Set
    End Property
#End Region

#Region "디자인확장-_EditColor_ Text의 색상을 설정한다."
    <Browsable(True), _
     Description("TextBox에 입력되는 글자색 설정"), _
     Category("_Milaria.디자인")> _
    Public Property EditColor() As System.Drawing.Color
        Get
            Return txtCalendar.ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            ' A pick in YYYY_MM_DD format sets ForeColor again (weekend colour or WindowText),
            ' replacing the value set here.
            txtCalendar.ForeColor = Value
        End Set
    End Property
#End Region

#Region "디자이너확장-_btxtForeColor_ 토요일, 일요일 선택시 글자색을 바꿀것인지의 여부"
    <Description("코드 다이얼로그의 위치의 기준이 되는 컨트럴을 지정합니다. 미지정시 마우스의 위치가 기준이 됩니다."), _
    Category("_Milaria.Dialog")> _
    Public Property btxtForeColor() As Boolean
        Get
            Return _btxtForeColor
        End Get
        Set(ByVal Value As Boolean)
            ' With True, a Saturday pick turns the text blue and a Sunday pick red. This applies
            ' only in YYYY_MM_DD format.
            _btxtForeColor = Value
        End Set
    End Property
#End Region

#Region "디자이너확장-_DataEnabled_ TextBox에 변경을 막을 것 인지의 여부"
    <Browsable(True), _
     Description("TextBox 를 ReadOnly 로 사용할지의 여부"), _
     Category("_Milaria.동작")> _
    Public Property DataEnabled() As Boolean
        Get
            Return mCalendarEnabled
        End Get
        Set(ByVal Value As Boolean)
            ' True makes the text editable on white and enables the button. False makes the text
            ' read-only in the library's read-only colour and disables the button, which also
            ' blocks F1.
            If Value = True Then
                txtCalendar.ReadOnly = False
                txtCalendar.BackColor = Color.White
                btnOpenCalen.Enabled = True
                mCalendarEnabled = True
            Else
                txtCalendar.ReadOnly = True
                txtCalendar.BackColor = Milaria.Library.MilariaColor.ControlReadonlyColor
                btnOpenCalen.Enabled = False
                mCalendarEnabled = False
            End If
        End Set
    End Property
#End Region

#Region "디자이너확장-_Control3D_ TextBox에 입력되는 Border 설정"
    <Browsable(True), _
     Description("TextBox BorderStyle 설정"), _
     Category("_Milaria.동작")> _
    Public Property Control3D() As System.Windows.Forms.BorderStyle
        Get
            Return txtCalendar.BorderStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.BorderStyle)
            txtCalendar.BorderStyle = Value
        End Set
    End Property
#End Region

#Region "디자이너확장-_CalendarEnabled_ CalendarButton Enable 여부"
    <Browsable(True), _
     Description("Calendar Button의 Enable 여부"), _
     Category("_Milaria.동작")> _
    Public Property CalendarEnabled() As Boolean
        Get
            Return btnOpenCalen.Enabled
        End Get
        Set(ByVal Value As Boolean)
            ' Shares the button's Enabled with DataEnabled, so whichever is set last decides.
            btnOpenCalen.Enabled = Value
        End Set
    End Property
#End Region

#Region "디자인확장-_AutoTab_ Tab Focus를 카렌다에 줄것인지의 여부"
    <Browsable(True), _
    Description("Tab Focus를 카렌다에 줄것인지의 여부"), _
    Category("_Milaria.동작")> _
   Public Property AutoTab() As Boolean
        Get
            Return btnOpenCalen.TabStop
        End Get
        Set(ByVal Value As Boolean)
            ' Maps to the button's TabStop, which decides whether Tab focus stops on the calendar
            ' button.
            btnOpenCalen.TabStop = Value
        End Set
    End Property

#End Region
#Region "디자인확장-_DateValue_ Calendar에 입력된 값을 리턴"
    <Browsable(False)> _
    Public ReadOnly Property DateValue() As String
        Get
            ' Holds the separated form, for example "2024-03-05" with Hyphen. Only
            ' ValidationCheck, a dialog pick or Clear change it.
            Return mDateValue
        End Get
    End Property
#End Region

#Region "디자인확장-_Year_ Calendar에 입력된 년을 리턴"
    <Browsable(False)> _
    Public ReadOnly Property Year() As String
        Get
            ' Each read runs ValidationCheck first. On invalid text, reading Year, Month or Day
            ' can show a warning, clear the text or move focus.
            Return Me.GetYear()
        End Get
    End Property
#End Region

#Region "디자인확장-_Month_ Calendar에 입력된 월을 리턴"
    <Browsable(False)> _
    Public ReadOnly Property Month() As String
        Get
            Return Me.GetMonth()
        End Get
    End Property
#End Region

#Region "디자인확장-_Day_  Calendar에 입력된 일을 리턴"
    <Browsable(False)> _
    Public ReadOnly Property Day() As String
        Get
            Return Me.GetDay()
        End Get
    End Property
#End Region

#Region "디자인확장-_DateText_  Calendar에 입력된 문자열을 리턴[yyyymmdd,yyyymm,yyyy]"
    <Browsable(False)> _
    Public ReadOnly Property DateText() As String
        Get
            ' Holds 8, 6 or 4 digits according to DateFormat, or is empty after Clear or a failed
            ' check.
            Return mDates
        End Get
    End Property
#End Region

#Region "디자인확장-_FontSize_ 폰트 사이즈 설정"
    <Browsable(False), _
     Description("폰트 사이즈 설정"), _
     Category("_GARTAREX")> _
    Public Property FontSize() As Font
        Get
            Return mDateFont
        End Get
        Set(ByVal Value As Font)
            ' FontSize and DateFont read and write the same field.
            mDateFont = Value
        End Set
    End Property
    Public Property DateFont() As Font
        Get
            Return mDateFont
        End Get
        Set(ByVal Value As Font)
            mDateFont = Value
        End Set
    End Property
#End Region

#Region "디자인확장-_DateFormat_ 출력할 날짜의 포맷을 결정한다."
    <Browsable(True), _
     Description("출력할 날짜의 포맷을 결정한다."), _
     Category("_Milaria.날짜")> _
    Public Property DateFormat() As DateFormat_enum
        Get
            Return mDateFormat
        End Get
        Set(ByVal Value As DateFormat_enum)
            Me.mDateFormat = Value
            ' The layout changes at once. Stored date values keep their old shape until the next
            ' validation or pick.
            Call SetFromSettng()
        End Set
    End Property
#End Region

#Region "디자인확장-_Deliminate_ 날짜를 구별하는 구분자를 선택한다."
    <Browsable(True), _
     Description("날짜를 구별하는 구분자를 선택한다."), _
     Category("_Milaria.날짜")> _
    Public Property Deliminate() As DateFormat_Deliminate_enum
        Get
            Return mDataFormat_Deliminate
        End Get
        Set(ByVal Value As DateFormat_Deliminate_enum)
            ' Only stored here. The new separator shows after the next validation or pick, and
            ' Load uses it to choose MaxLength.
            Me.mDataFormat_Deliminate = Value
        End Set
    End Property
#End Region

#Region "디자인확장-_Output_ 출력할 폼을 결정하다."
    <Browsable(False)> _
    Public Property Output() As Control
        Get
            Return Me.mOutput
        End Get
        Set(ByVal Value As Control)
            Me.mOutput = Value
        End Set
    End Property
#End Region

#Region "디자인확장-_FontColor_ FontColor를 셋팅"
    <Browsable(True), _
     Description("폰트 컬러설정"), _
     Category("_Milaria.디자인")> _
    Public Property FontColor() As Color
        Get
            Return mColor
        End Get
        Set(ByVal Value As Color)
            Me.mColor = Value
        End Set
    End Property
#End Region

#Region "디자인확장-_OpenCalendar_ 달력을 연다"
    Public Sub OpenCalendar()
        ' Calls the click handler directly, so the dialog opens even when the button is disabled
        ' or hidden.
        btnOpenCalen_Click(Me, New System.EventArgs)
    End Sub
#End Region

#Region "이벤트-_AfterCalendarClosed_ Calendar를 닫은 후"
    ''' <summary>
    ''' Raised after each opening, whether the user pressed OK, cancelled or an error was caught. It
    ''' is not raised when a malformed SetDate or InitialDate makes the handler return early.
    ''' </summary>
    <Description("카렌다 입력후에 발생 이벤트"), _
     Category("_GARTAREX"), Browsable(True)> Public Event AfterCalendarClosed As System.EventHandler
#End Region

#Region "이벤트-_BeforeCalendarOpen_ Calendar를 열기 전"
    ''' <summary>
    ''' Raised before the dialog is set up, so a handler can still change SetDate, InitialDate or
    ''' the position settings for this opening.
    ''' </summary>
    <Browsable(True), _
     Description("카렌다 입력전에 발생 이벤트"), _
     Category("_GARTAREX")> Public Event BeforeCalendarOpen As System.EventHandler
#End Region

#Region "이벤트-_BeforeDateValid_ 데이터 유호성검증 전에"
    <Browsable(True), _
     Description("유효성체크전에 발생하는 이벤트"), _
     Category("_GARTAREX")> Public Event BeforeDateValid As System.EventHandler
#End Region

#Region "이벤트-_CalendarTextChanged_ 텍스트가 변경되면 발생하는 이벤트"
    <Browsable(True), _
    Description("카렌더 텍스트가 변경되면 발생하는 이벤트"), _
    Category("_GARTAREX")> Public Event CalendarTextChanged As System.EventHandler
#End Region

#Region "이벤트-_CalendarLostFocus_ 포커스를 잃을때 발생하는 이벤트"
    <Browsable(True), _
     Description("카렌더 포커스가 변경되면 발생하는 이벤트"), _
     Category("_GARTAREX")> Public Event CalendarLostFocus As System.EventHandler
#End Region

#Region "이벤트-_Leave_ 포커스를 잃을 때 발생"
    Private Sub txtCalendar_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCalendar.Leave
        ' BeforeDateValid comes first, so a handler can change the text before it is checked.
        RaiseEvent BeforeDateValid(Me, e)
        ValidationCheck()
    End Sub
#End Region

#Region "이벤트-_Load_  Load시 발생"
    ''' <summary>
    ''' Here MaxLength also depends on the separator: a full date allows 8 characters with None and
    ''' 10 otherwise. This replaces the separator-blind length that SetFromSettng set from earlier
    ''' property assignments.
    ''' </summary>
    Private Sub Czz_Ctl_TextCalendar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If mDateFormat = DateFormat_enum.YYYY_MM_DD Then

            If mDataFormat_Deliminate = DateFormat_Deliminate_enum.None Then
                txtCalendar.MaxLength = 8
            Else
                txtCalendar.MaxLength = 10
            End If

        ElseIf mDateFormat = DateFormat_enum.YYYY_MM Then

            If mDataFormat_Deliminate = DateFormat_Deliminate_enum.None Then
                txtCalendar.MaxLength = 6
            Else
                txtCalendar.MaxLength = 7
            End If

        ElseIf mDateFormat = DateFormat_enum.YYYY Then
            txtCalendar.MaxLength = 4
        End If

        ' Overwrites any ButtonBackColor assigned before Load.
        btnOpenCalen.BackColor = Milaria.Library.MilariaColor.ButtonColor
    End Sub
#End Region

#Region "이벤트-_TextChanged_ 변경에 대한 처리"
    Private Sub txtCalendar_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCalendar.TextChanged
        ' Setting Text from code resets TextBox.Modified, so a code assignment raises
        ' CalendarTextChanged only while mCalendarTextChange is set. The flag is cleared after the
        ' picked text is assigned. If the picked text equals the current text, no TextChanged
        ' occurs and no event is raised.
        If txtCalendar.Modified = True Or mCalendarTextChange = True Then
            ' Along with the change flag and event, this restores the button's default image.
            mModified = True
            RaiseEvent CalendarTextChanged(Me, e)
            mCalendarTextChange = False
            btnOpenCalen.BackgroundImage = My.Resources.버튼_캘린더_기본
        End If
    End Sub
#End Region

#Region "이벤트-_btnOpenCalen_Click_ Calendar 버튼으로 달력 열기"
    ''' <summary>
    ''' Creates a CalendarForm, sets its start date and minimum, places it and shows it modally. On
    ''' OK it writes the pick into every date field and the text box. Errors are shown as messages,
    ''' and the Finally block disposes the dialog.
    ''' </summary>
    Private Sub btnOpenCalen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenCalen.Click

        Dim dlgCalendar As Milaria.Common.CalendarForm = Nothing
        Try
            dlgCalendar = New Milaria.Common.CalendarForm
            Dim setDates() As String = Nothing
            Dim x, y As Integer
            Dim cRec As System.Drawing.Rectangle
            Dim initDate, dtSetDate As New Date
            Dim yyyy, mm, dd As String
            Dim strYear, strMonth, strDay As String
            Dim formatYear, formatMonth, formatDay As String
            Dim IntConvStr As DataFormatNewEum
            Dim pt As System.Drawing.Point
            Dim ptset As System.Drawing.Point

            x = 0
            y = 0


            RaiseEvent BeforeCalendarOpen(Me, e)
            txtCalendar.Focus()

            If mOpenDateSet = True Then
                ' mDates is digits only, so fixed positions work: 4 digits of year, then 2 of
                ' month and 2 of day. When mDates is empty the dialog keeps its own start date.
                If mDates <> "" Then
                    If DateFormat = DateFormat_enum.YYYY Then
                        strYear = mDates.Substring(0, 4)
                        dtSetDate = New Date(CInt(strYear), 1, 1)
                    ElseIf DateFormat = DateFormat_enum.YYYY_MM Then
                        formatYear = mDates.Substring(0, 4)
                        formatMonth = mDates.Substring(4, 2)
                        dtSetDate = New Date(CInt(formatYear), CInt(formatMonth), 1)
                    ElseIf DateFormat = DateFormat_enum.YYYY_MM_DD Then
                        yyyy = mDates.Substring(0, 4)
                        mm = mDates.Substring(4, 2)
                        dd = mDates.Substring(6, 2)
                        dtSetDate = New Date(CInt(yyyy), CInt(mm), CInt(dd))
                    End If

                    dlgCalendar.SetDate(dtSetDate)
                End If
            Else

                ' mSetDate is either all digits, sliced as yyyymmdd, or hyphen-separated. For
                ' example, "2024-3-5" gives three parts and is accepted, while "2024/03/05" gives
                ' one part and stops with a warning.
                If mSetDate <> "" Then

                    If NoCheck(mSetDate) = True Then
                        formatYear = mSetDate.Substring(0, 4)
                        formatMonth = mSetDate.Substring(4, 2)
                        formatDay = mSetDate.Substring(6, 2)
                        dtSetDate = New Date(CInt(formatYear), CInt(formatMonth), CInt(formatDay))
                    Else
                        setDates = mSetDate.Split("-")

                        If setDates.Length <> 3 Then
                            Czz_Ctl_Message.DisplayMsg("날짜가 올바르지 않습니다.", MsgBoxType_enum.Msg_Warning, MessageType_enum.Msg_DateError, Me.TopLevelControl)
                            ' Leaving inside Try still runs Finally, which disposes the dialog,
                            ' but skips AfterCalendarClosed below.
                            Exit Sub
                        End If
                        dtSetDate = New Date(setDates(0), setDates(1), setDates(2))
                    End If
                    dlgCalendar.SetDate(dtSetDate)
                    dtSetDate = Nothing

                End If
            End If

            If mInitialDate <> "" Then

                '디자인타임에서 InitialDate의 날자를 설정가능하게한다. 
                If NoCheck(mInitialDate) = True Then
                    strYear = mInitialDate.Substring(0, 4)
                    strMonth = mInitialDate.Substring(4, 2)
                    strDay = mInitialDate.Substring(6, 2)
                    initDate = New Date(CInt(strYear), CInt(strMonth), CInt(strDay))
                Else
                    setDates = mInitialDate.Split("-")
                    If setDates.Length <> 3 Then
                        Czz_Ctl_Message.DisplayMsg("날짜가 올바르지 않습니다.", MsgBoxType_enum.Msg_Warning, MessageType_enum.Msg_DateError, Me.TopLevelControl)
                        Exit Sub
                    End If
                    initDate = New Date(setDates(0), setDates(1), setDates(2))
                End If

                ' The parsed InitialDate becomes the earliest date the dialog offers.
                dlgCalendar.MinDate = initDate
                initDate = Nothing
            End If

            dlgCalendar.setCalSetting(mDateFormat)

            ' ManualPoint reads _ControlforDialogPosition. Selecting ManualPoint through
            ' DialogPosition does not set that control, so without one the mouse position is used.
            If mDialoPosition = DialogPosition_enum.FixedPoint Then
                ' Uses the button's screen position, so the dialog opens at the button.
                pt = UILibrary.ControlPositionatScreen(btnOpenCalen)
                x = pt.X
                y = pt.Y

            ElseIf mDialoPosition = DialogPosition_enum.MousePoint OrElse _ControlforDialogPosition Is Nothing Then
                ' Also reached for ManualPoint when no reference control is set.
                x = System.Windows.Forms.Cursor.Position.X
                y = System.Windows.Forms.Cursor.Position.Y
            Else

                ptset = New Point
                ' Opens the dialog at the screen position of the reference control.
                ptset = UILibrary.ControlPositionatScreen(_ControlforDialogPosition)
                x = ptset.X
                y = ptset.Y

            End If

            dlgCalendar.Location = New Point(x, y)

            ' The dialog's bounds are replaced by the rectangle UILibrary.GetScreenFullSize
            ' returns for it, after Location has been set.
            cRec = UILibrary.GetScreenFullSize(dlgCalendar)
            dlgCalendar.Bounds = cRec

            If dlgCalendar.ShowDialog(Me) = DialogResult.OK Then
                ' The flag makes the text assignment below raise CalendarTextChanged although it
                ' comes from code. It is cleared after the assignment in case no TextChanged
                ' occurs.
                mCalendarTextChange = True
                '년,월,일 추출후 월과 일이 한자리면 앞에 0을 더해준다.
                mYear = dlgCalendar.SelectionStart.Year.ToString()
                mMonth = dlgCalendar.SelectionStart.Month.ToString()

                ' Pads single digits, so month 3 becomes "03" and day 7 becomes "07", giving
                ' mDates fixed-width parts.
                If mMonth.Length = 1 Then
                    mMonth = "0" & mMonth
                End If

                mDay = dlgCalendar.SelectionStart.Day.ToString()

                If mDay.Length = 1 Then
                    mDay = "0" & mDay
                End If


                ' Weekend colouring applies only to full dates. For YYYY_MM and YYYY the text
                ' colour is left as it was.
                If mDateFormat = DateFormat_enum.YYYY_MM_DD Then
                    If _btxtForeColor = True Then
                        If dlgCalendar.SelectionStart.DayOfWeek = DayOfWeek.Saturday Then
                            txtCalendar.ForeColor = Color.Blue
                        ElseIf dlgCalendar.SelectionStart.DayOfWeek = DayOfWeek.Sunday Then
                            txtCalendar.ForeColor = Color.Red
                        Else : txtCalendar.ForeColor = SystemColors.WindowText
                        End If
                    Else
                        txtCalendar.ForeColor = SystemColors.WindowText
                    End If
                    ' With parts 2024, 03 and 05 this gives "20240305". YYYY_MM would keep
                    ' "202403" and YYYY "2024".
                    mDates = mYear & mMonth & mDay
                ElseIf mDateFormat = DateFormat_enum.YYYY_MM Then
                    mDates = mYear & mMonth
                ElseIf mDateFormat = DateFormat_enum.YYYY Then
                    mDates = mYear
                End If

                ' DateType keeps the full selected Date, including month and day, even in YYYY or
                ' YYYY_MM format.
                mDateType = dlgCalendar.SelectionStart
                IntConvStr = New DataFormatNewEum
                IntConvStr.FormatProcess(dlgCalendar, mDateValue, mDataFormat_Deliminate, mDateFormat)
                ' This assignment fires txtCalendar_TextChanged, which sees the flag and raises
                ' CalendarTextChanged.
                txtCalendar.Text = mDateValue
                mCalendarTextChange = False

            End If

            txtCalendar.Focus()
            dlgCalendar.Dispose()
        Catch ex As Exception
            ' Parse or dialog errors are shown here, and execution still goes on to
            ' AfterCalendarClosed.
            Czz_Ctl_Message.DisplayMsg(ex, Me.TopLevelControl)
        Finally
            If dlgCalendar IsNot Nothing Then dlgCalendar.Dispose()
        End Try
        RaiseEvent AfterCalendarClosed(Me, New System.EventArgs())
    End Sub
#End Region

#Region "_SetFromSettng_  셋팅후 컨트럴들의 위치변경"
    ''' <summary>
    ''' Lays out the parts for the current format and text visibility. The button is 39 wide in
    ''' every layout: 111 - 72 for full dates, 96 - 57 for year-month and 81 - 42 for year only,
    ''' with a one-pixel gap after the text box. MaxLength is set to 10, 7 or 4 whatever the
    ''' separator.
    ''' </summary>
    Private Sub SetFromSettng()

        If mtextVisible = False Then
            btnOpenCalen.Location = New Point(0, 0)
            Me.Size = New System.Drawing.Size(39, 21)
        Else
            If mDateFormat = DateFormat_enum.YYYY_MM_DD Then

                'txtCalendar의 MaxLength 를 10으로 설정
                txtCalendar.MaxLength = 10
                'txtCalendar의 Size를 71, 21로 재설정
                txtCalendar.Size = New System.Drawing.Size(71, 21)

                'btnOpenCalen 위치설정
                btnOpenCalen.Location = New Point(72, 0)
                '컨트롤 Size를 111, 21로 재설정
                Me.Size = New System.Drawing.Size(111, 21)

            ElseIf mDateFormat = DateFormat_enum.YYYY_MM Then

                'txtCalendar의 MaxLength 를 7으로 설정
                txtCalendar.MaxLength = 7
                'txtCalendar의 Size를 56, 21로 재설정
                txtCalendar.Size = New System.Drawing.Size(56, 21)
                Me.Size = New System.Drawing.Size(96, 21)
                'btnOpenCalen 위치설정
                btnOpenCalen.Location = New Point(57, 0)

            Else
                'txtCalendar의 MaxLength 를 4으로 설정
                txtCalendar.MaxLength = 4
                'txtCalendar의 Size를 41, 21로 재설정
                txtCalendar.Size = New System.Drawing.Size(41, 21)
                Me.Size = New System.Drawing.Size(81, 21)

                'btnOpenCalen 위치설정
                btnOpenCalen.Location = New Point(42, 0)

            End If
        End If
    End Sub
#End Region

#Region "_Clear_ Calendar에 입력된 값을 Clear"
    ''' <summary>
    ''' This does not reset Modified. The text is cleared from code, so CalendarTextChanged does
    ''' not fire.
    ''' </summary>
    Public Sub Clear()
        ' Clearing from code runs TextChanged, but with Modified False and the flag unset no event
        ' is raised.
        txtCalendar.Clear()
        mYear = ""
        mMonth = ""
        mDay = ""
        mDates = ""
        mDateValue = ""
        ' Assigning Nothing to a Date gives its default value, not a null.
        mDateType = Nothing
    End Sub
#End Region

#Region "_ConvertToFormat_ 날짜 포맷에 맞춰서 변환"
    ''' <summary>
    ''' Splits on hyphens. YYYY_MM_DD returns the input unchanged, YYYY_MM rejoins the first two
    ''' parts ("2024-03-05" becomes "2024-03"), and YYYY returns the first part. For YYYY_MM the
    ''' input needs at least one hyphen, or datas(1) is out of range.
    ''' </summary>
    Public Function ConvertToFormat(ByVal _date As String) As String
        Dim datas() As String
        datas = _date.Split("-")

        If mDateFormat = DateFormat_enum.YYYY_MM_DD Then
            Return _date
        ElseIf mDateFormat = DateFormat_enum.YYYY_MM Then
            Return datas(0) & "-" & datas(1)
        ElseIf mDateFormat = DateFormat_enum.YYYY Then
            ' In the YYYY case the text box content is also selected and focused.
            txtCalendar.SelectAll()
            txtCalendar.Focus()
            Return datas(0)
        End If

        ' Reached only when mDateFormat holds a value outside the three named members.
        Throw New Exception("DateFormat이 지정되지 않았습니다.")
    End Function
#End Region

#Region "Private 영역"

#Region "_RetrunOnlyNumeric_ Delimiter 를 제거하고 Return"
    ''' <summary>
    ''' Keeps the characters Char.IsNumber accepts, so "2024.03.05" becomes "20240305". Empty input
    ''' gives an empty result.
    ''' </summary>
    Private Function RetrunOnlyNumeric(ByVal pData As String) As String
        Dim RetVal As String

        RetVal = ""
        For ntmp As Integer = 0 To pData.Length - 1
            If Char.IsNumber(pData.Chars(ntmp)) = True Then
                RetVal = RetVal & pData.Chars(ntmp)
            End If
        Next
        Return RetVal

    End Function
#End Region

#Region "_DeliminateCheck_ Delimiter 유호성 체크"
    ''' <summary>
    ''' When the length is wrong it shows a message, clears the text, focuses it and returns True.
    ''' All-digit text must have 8 or 6 characters and other text 10 or 7, and the separators
    ''' themselves are not checked. When no branch fails the function ends without Return and yields
    ''' False.
    ''' </summary>
    Private Function DeliminateCheck() As Boolean
        If mDateFormat = DateFormat_enum.YYYY_MM_DD Then
            If NoCheck(txtCalendar.Text) = True Then
                If txtCalendar.Text.Length <> 8 Then
                    Czz_Ctl_Message.DisplayMsg("년월일(YYYYMMDD) 형식으로 입력되어야 합니다.!")
                    txtCalendar.Text = ""
                    txtCalendar.Focus()
                    Return True
                End If
            Else
                If txtCalendar.Text.Length <> 10 Then
                    Czz_Ctl_Message.DisplayMsg("년월일(YYYY_MM_DD) 형식으로 입력되어야 합니다.!")
                    txtCalendar.Text = ""
                    txtCalendar.Focus()
                    Return True
                End If
            End If
        ElseIf mDateFormat = DateFormat_enum.YYYY_MM Then
            If NoCheck(txtCalendar.Text) = True Then
                If txtCalendar.Text.Length <> 6 Then
                    Czz_Ctl_Message.DisplayMsg("년월(YYYYMM) 형식으로 입력되어야 합니다.!")
                    txtCalendar.Text = ""
                    txtCalendar.Focus()
                    Return True
                End If
            Else
                If txtCalendar.Text.Length <> 7 Then
                    Czz_Ctl_Message.DisplayMsg("년월(YYYY_MM) 형식으로 입력되어야 합니다.!")
                    txtCalendar.Text = ""
                    txtCalendar.Focus()
                    Return True
                End If
            End If
        ElseIf mDateFormat = DateFormat_enum.YYYY Then
            ' For YYYY only the length is checked, so "20a4" passes here and fails later when
            ' parsed.
            If txtCalendar.Text.Length <> 4 Then
                Czz_Ctl_Message.DisplayMsg("년도(YYYY) 형식으로 입력되어야 합니다.!")
                txtCalendar.Text = ""
                txtCalendar.Focus()
                Return True
            End If
        End If
    End Function
#End Region

#Region "_ValidationCheck_ 입력된 날짜 유효성 체크"
    ''' <summary>
    ''' 입력된 날짜를 검사하여 년,월,일과 DateText, DateValue, DateType을 설정하고 구분자 포맷으로 표시한다.
    ''' </summary>
    Private Sub ValidationCheck()
        ' Runs on Leave, on every TextInCalendar set and on every Year, Month or Day read. Every
        ' failure path ends in Clear, so no stale parts remain.
        Dim strNumber As String
        Dim dtCheck As Date
        Dim strDeliminate As String = ""

        '빈값이면 초기화
        If txtCalendar.Text.Trim() = "" Then
            ' Whitespace-only text counts as empty and clears everything without a message.
            Clear()
            Exit Sub
        End If

        '길이/구분자 체크
        If DeliminateCheck() = True Then
            Clear()
            Exit Sub
        End If

        ' Separators are stripped here, so "2024.03.05" passes with Hyphen chosen and is
        ' redisplayed as "2024-03-05".
        strNumber = RetrunOnlyNumeric(txtCalendar.Text)
        Try
            If mDateFormat = DateFormat_enum.YYYY_MM_DD Then
                ' Out-of-range parts, such as month 13 or day 31 in a 30-day month, throw and land
                ' in the Catch. So do too few digits, for example letters in a 10-character text.
                dtCheck = New Date(CInt(strNumber.Substring(0, 4)), CInt(strNumber.Substring(4, 2)), CInt(strNumber.Substring(6, 2)))
            ElseIf mDateFormat = DateFormat_enum.YYYY_MM Then
                dtCheck = New Date(CInt(strNumber.Substring(0, 4)), CInt(strNumber.Substring(4, 2)), 1)
            Else
                dtCheck = New Date(CInt(strNumber.Substring(0, 4)), 1, 1)
            End If
        Catch ex As Exception
            ' Shows a warning, clears every stored part and keeps focus in the text box.
            Czz_Ctl_Message.DisplayMsg("날짜가 올바르지 않습니다.", MsgBoxType_enum.Msg_Warning, MessageType_enum.Msg_DateError, Me.TopLevelControl)
            Clear()
            txtCalendar.Focus()
            Exit Sub
        End Try

        ' Padding keeps fixed widths, so month 3 becomes "03".
        mYear = dtCheck.Year.ToString("0000")
        mMonth = dtCheck.Month.ToString("00")
        mDay = dtCheck.Day.ToString("00")
        mDateType = dtCheck

        Select Case mDataFormat_Deliminate
            Case DateFormat_Deliminate_enum.Hyphen
                strDeliminate = "-"
            Case DateFormat_Deliminate_enum.Slash
                strDeliminate = "/"
            Case DateFormat_Deliminate_enum.Point
                strDeliminate = "."
        End Select

        ' The text is rewritten only when it differs from mDateValue, so text already in that form
        ' causes no extra TextChanged. A rewrite from code leaves Modified False and raises no
        ' CalendarTextChanged.
        If mDateFormat = DateFormat_enum.YYYY_MM_DD Then
            mDates = mYear & mMonth & mDay
            mDateValue = mYear & strDeliminate & mMonth & strDeliminate & mDay
        ElseIf mDateFormat = DateFormat_enum.YYYY_MM Then
            mDates = mYear & mMonth
            mDateValue = mYear & strDeliminate & mMonth
        Else
            mDates = mYear
            mDateValue = mYear
        End If

        '구분자 포맷으로 표시
        If txtCalendar.Text <> mDateValue Then txtCalendar.Text = mDateValue
    End Sub
#End Region

#Region "_NoCheck_ Date Error Check"
    ''' <summary>
    ''' Returns True when every character is a digit. An empty string also returns True, because
    ''' zero digits equals zero length.
    ''' </summary>
    Private Function NoCheck(ByVal caltext As String) As Boolean
        Dim count As Integer = 0
        Dim countnumber As Integer = 0

        For i As Integer = 0 To caltext.Length - 1
            If Char.IsNumber(caltext.Chars(i)) = True Then
                countnumber = countnumber + 1
            End If
        Next
        If countnumber = caltext.Length Then
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#Region "_GetYear_ CalYear"
    Private Function GetYear() As String
        ' Validating before returning keeps each part in step with the current text, including
        ' ValidationCheck's message and clearing side effects.
        Call ValidationCheck()
        Return mYear
    End Function
#End Region

#Region "_GetMonth_ CalMonth"
    Private Function GetMonth() As String
        Call ValidationCheck()
        Return mMonth
    End Function
#End Region

#Region "_GetDay_ CalDay"
    Private Function GetDay() As String
        Call ValidationCheck()
        Return mDay
    End Function
#End Region

#End Region

#Region "_txtCalendar_KeyDown_ 키입력 F1 를 누르면 달력을 연다"
    Private Sub txtCalendar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCalendar.KeyDown
        If e.KeyCode = Keys.F1 Then
            ' F1 opens the calendar only while the button is enabled, whether or not it is
            ' visible.
            If btnOpenCalen.Enabled Then btnOpenCalen_Click(btnOpenCalen, New System.EventArgs)
        End If
    End Sub
#End Region

#Region "btnOpenCalen 이미지"

    ''' <summary>
    ''' The button shows the hover image on enter and press, another image on release, and the
    ''' default image on leave and after each counted text change.
    ''' </summary>
    Private Sub btnOpenCalen_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOpenCalen.MouseUp
        btnOpenCalen.BackgroundImage = My.Resources.버튼_캘린더_오버
    End Sub

    Private Sub btnOpenCalen_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenCalen.MouseLeave
        btnOpenCalen.BackgroundImage = My.Resources.버튼_캘린더_기본
    End Sub

    Private Sub btnOpenCalen_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenCalen.MouseEnter
        btnOpenCalen.BackgroundImage = My.Resources.버튼_캘린더_히트
    End Sub

    Private Sub btnOpenCalen_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOpenCalen.MouseDown
        btnOpenCalen.BackgroundImage = My.Resources.버튼_캘린더_히트
    End Sub

#End Region

    Private Sub txtCalendar_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCalendar.LostFocus
        ' Raised on every focus loss, separately from Leave, which is where validation runs.
        RaiseEvent CalendarLostFocus(Me, e)
    End Sub

    ''' <summary>
    ''' The drop-shadow window class style, which CreateParams ORs into ClassStyle.
    ''' </summary>
    Public CS_DROPSHADOW As Integer = &H20000

    ''' <summary>
    ''' CreateParams is read when the window handle is created, so a later change to CS_DROPSHADOW
    ''' takes effect only if the handle is recreated.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim cp As System.Windows.Forms.CreateParams = MyBase.CreateParams
            cp.ClassStyle = cp.ClassStyle Or CS_DROPSHADOW
            Return cp
        End Get
    End Property

End Class
