' A Windows Forms user control that pairs a text box with a button that opens a modal
' month-calendar form. It keeps three views of one date in step: the digits-only mDates, the
' delimited mDateValue shown in the box, and the Date in mDateType. Typed text becomes these
' values through ValidationCheck, which runs when the box loses focus, when TextInCalendar is
' assigned, and on every read of Year, Month or Day. A calendar pick in btnOpenCalen_Click fills
' the same fields from the form's selection and writes the formatted text back to the box.
' DateFormat chooses a day, month or year value and Deliminate chooses the separator, so both
' should be set before values are validated or picked.
Option Explicit On 
Option Strict On
Imports Milaria.Library

''' <summary>
''' Czz_Ctl_TextCalendar: 글자를 입력하고 캘런더를 오픈하여 날짜를 선택하면 텍스트박스에 입력하는 컨트롤이다.
''' 포맷은 YYYYMMDD 와  YYYY-MM-DD로 사용할수 있으며 필요에 따라서 추가 제작가능하다.
''' 사용시 주의해야 할 사항은 다음과 같다.
'''   1) TabIndex를 조절해 주어야 한다.(TabIndex는 직접 TextBox에 주어진다.)
'''      Dock를 사용하면 TabIndex가 제대로 먹지 않는다.
'''   2) DateValue로는 선택된 날짜를 가지고 온다. 그 외에도 DateFormat을 이용하여 원하는 포맷을 얻어 낼수 있다.
''' </summary>
<System.Drawing.ToolboxBitmapAttribute(GetType(Czz_Ctl_TextCalendar_old), "Milaria.Common.Czz_Ctl_TextCalendar.bmp")> _
Public Class Czz_Ctl_TextCalendar_old

    ''' <summary>
    ''' 날짜의 포맷을 결정하는 enum. 
    ''' </summary>
    Enum DateFormat_enum
        ''' <summary>
        ''' 일단위 포맷
        ''' </summary>
        YYYY_MM_DD
        ''' <summary>
        ''' 월단위 포맷
        ''' </summary>
        YYYY_MM
        ''' <summary>
        ''' 년단위 포맷
        ''' </summary>
        YYYY
    End Enum

    ''' <summary>
    ''' 날짜의 구분자를 결정하는 enum
    ''' </summary>
    Enum DateFormat_Deliminate_enum
        ''' <summary>
        ''' 아무것도 사용하지 않는다.
        ''' </summary>
        None
        ''' <summary>
        ''' '-'
        ''' </summary>
        Hyphen
        ''' <summary>
        ''' '/'
        ''' </summary>
        Slash
        ''' <summary>
        ''' '.'
        ''' </summary>
        Point
    End Enum

    ''' <summary>
    ''' 출력화면(다이얼로그)의 위치를 결정하는 enum
    ''' </summary>
    Enum DialogPosition_enum
        ''' <summary>
        ''' 마우스포인터의 위치에 출력
        ''' </summary>
        MousePoint
        ''' <summary>
        ''' 버튼의 위치에 출력(기본값)
        ''' </summary>
        FixedPoint
        ''' <summary>
        ''' ControlforDialogPosition에 지정된 값과 같은 위치에 출력
        ''' </summary>
        ManualPoint
    End Enum

    ''' <summary>
    ''' The date granularity. It drives MaxLength, the length checks in DeliminateCheck, how mDates
    ''' is parsed when the calendar opens, and how the calendar form is trimmed.
    ''' </summary>
    Private mDateFormat As DateFormat_enum = DateFormat_enum.YYYY_MM_DD
    ''' <summary>
    ''' Separator inserted between parts by ValidationCheck. None matches no case there and leaves
    ''' the separator empty, so the day format yields eight bare digits.
    ''' </summary>
    Private mDataFormat_Deliminate As DateFormat_Deliminate_enum = DateFormat_Deliminate_enum.Hyphen
    ''' <summary>
    ''' Filled only by ValidationCheck or a calendar pick. btnOpenCalen_Click reads it back with
    ''' fixed Substring offsets, so its length must match mDateFormat: 8, 6 or 4 digits.
    ''' </summary>
    Private mDates As String = "" '입력한 직후 날짜(DateFormat에 영향을 받아 구분자를 제외한 순수 숫자로만 표시한다.)
    Private mDateFont As System.Drawing.Font = New Font("굴림", 10, FontStyle.Regular, GraphicsUnit.Point, 129)
    ''' <summary>
    ''' Exposed read-only through DateValue. ValidationCheck copies it into the text box, and after
    ''' a pick the box is set from it, so after either path it is the text the user sees.
    ''' </summary>
    Private mDateValue As String = "" '입력한 직후 날짜(DateFormat에 지정된 포맷과 동일한 포맷으로 구분자를 포함한 값을 표시한다.)
    Private mOutput As Control = Nothing
    Private mYear As String = ""       '입력된 년도
    Private mMonth As String = ""      '입력된 월
    Private mDay As String = ""        '입력된 일
    ''' <summary>
    ''' Only DataEnabled writes this flag, so DataEnabled reports the last value given to it even if
    ''' CalendarEnabled later changed the button.
    ''' </summary>
    Private mCalendarEnabled As Boolean = True
    ''' <summary>
    ''' Applied to the month calendar's ForeColor each time the dialog opens.
    ''' </summary>
    Private mColor As System.Drawing.Color = Color.Black
    ''' <summary>
    ''' Preselection used only when OpenDateSet is False. It is accepted either as eight digits or
    ''' as three hyphen-separated numbers.
    ''' </summary>
    Private mSetDate As String = ""
    Private mvisible As Boolean = True
    Private mAutoTab As Boolean = False
    ''' <summary>
    ''' ValidationCheck and Clear reset it to Nothing, which for a Date is its default value, so an
    ''' empty control cannot be told apart from that value through DateType alone.
    ''' </summary>
    Private mDateType As Date '버튼클릭해 나타난 달력에서 날짜를 선택한 값이 저장되며 DateValue와 달리 포맷이 없는, 연,월,일로 구성된 날짜.DateType.ToShortDateString을 사용한다.
    Private mCalendarVisible As Boolean = True
    Private mModified As Boolean = False '입력된 값의 변화 유무 확인용
    Private mOpenDateSet As Boolean = True  '열때 지정된 날짜(MinDate)로 설정
    ''' <summary>
    ''' Parsed like mSetDate and applied as the calendar's MinDate each time the dialog opens; an
    ''' empty string skips the limit.
    ''' </summary>
    Private mInitialDate As String = "1753-01-01" 'mOpenDateSet =True시 달력오픈시 초기로 보여질 날짜(열때 마지막으로 속성에 남아있는 날짜가 보인다.)
    ''' <summary>
    ''' ManualPoint is also set implicitly whenever a control is assigned to
    ''' ControlforDialogPosition.
    ''' </summary>
    Private mDialoPosition As DialogPosition_enum = DialogPosition_enum.FixedPoint
    Private mCalTextAlign As System.Windows.Forms.HorizontalAlignment = HorizontalAlignment.Center
    Private mCalendarTextChange As Boolean = False '텍스트가 변경되면 발생되는 이벤트를 발생 시키기 위한 구분자

    Private WithEvents btnShowCalendar As System.Windows.Forms.Button
    ''' <summary>
    ''' Screen-position source for ManualPoint. When it is Nothing, the dialog falls back to the
    ''' cursor position even in ManualPoint mode.
    ''' </summary>
    Private _ControlforDialogPosition As Control

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.ComponentModel.Category("_Milaria.Dialog")> _
    <System.ComponentModel.Description("코드 다이얼로그의 위치의 기준이 되는 컨트럴을 지정합니다. 미지정시 마우스의 위치가 기준이 됩니다.")> _
    Public Property ControlforDialogPosition() As IWin32Window
        Get
            Return _ControlforDialogPosition
        End Get
        Set(ByVal Value As IWin32Window)
            ' Clearing the control does not change mDialoPosition; btnOpenCalen_Click then uses
            ' the cursor position because it tests this field for Nothing.
            If Value Is Nothing Then
                _ControlforDialogPosition = Nothing
            Else
                Dim cont As Control = CType(Value, Control)
                If cont Is Nothing Then
                    Throw New Exception("코드 지정을 위한 값은 UI를 가진 컨트럴을 이어야 합니다.ControlforDialogPosition")
                Else
                    ' Assigning a control switches the mode to ManualPoint. Setting DialogPosition
                    ' afterwards overrides the mode but keeps the stored control.
                    mDialoPosition = DialogPosition_enum.ManualPoint
                    _ControlforDialogPosition = cont
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' TextCalendar 정열을 설정한다.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("TextCalendar 정열을 설정한다..")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Category("_Milaria.동작")> _
    Public Property CalTextAlign() As System.Windows.Forms.HorizontalAlignment
        Get
            CalTextAlign = mCalTextAlign
        End Get
        Set(ByVal Value As System.Windows.Forms.HorizontalAlignment)
            mCalTextAlign = Value
            ' Pushed to the text box straight away, so the box alignment and the stored value stay
            ' equal after every set.
            Me.txtCalendar.TextAlign = mCalTextAlign
        End Set
    End Property
    ''' <summary>
    ''' Open되는 달력의 날짜를 설정한다.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("오픈될때 날짜를 설정한다.")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Category("_Milaria.동작")> _
    Public Property OpenDateSet() As Boolean
        Get
            ' True makes the dialog open on the current value in mDates; False makes it open on
            ' SetDate instead.
            Return mOpenDateSet
        End Get
        Set(ByVal Value As Boolean)
            mOpenDateSet = Value
        End Set
    End Property
    ''' <summary>
    ''' 캘린을 오픈시 폭을 결정한다.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>설정된 DateFormat에 따라 결정되므로 사용하지 않는다.</remarks>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("컨트롤의 너비를 조절한다.")> _
    <System.ComponentModel.Category("_Milaria.동작")> _
    Public Property CalendarWidth() As Integer
        Get
            ' Maps directly onto the control's own Width, with no other layout change in this
            ' class.
            CalendarWidth = Me.Width
        End Get
        Set(ByVal Value As Integer)
            Me.Width = Value
        End Set
    End Property
    ''' <summary>
    ''' DialogPosition을 설정한다.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Category("_Milaria.동작")> _
    <System.ComponentModel.Description("DialogPosition을 설정한다.")> _
    Public Property DialogPosition() As DialogPosition_enum
        Get
            Return mDialoPosition
        End Get
        Set(ByVal Value As DialogPosition_enum)
            ' Changing the mode does not clear ControlforDialogPosition, so switching back to
            ' ManualPoint reuses the last control.
            mDialoPosition = Value
        End Set
    End Property
    ''' <summary>
    ''' 버튼의 FlatStyle을 설정한다.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Category("_Milaria.동작")> _
    <System.ComponentModel.Description("버튼의 FlatStyle을 설정한다.")> _
    Public Property ButtonFlatStyle() As System.Windows.Forms.FlatStyle
        Get
            ButtonFlatStyle = btnOpenCalen.FlatStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.FlatStyle)
            btnOpenCalen.FlatStyle = Value
        End Set
    End Property
    ''' <summary>
    ''' 텍스트박스의 입력값이 변경되었나 확인한다.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("입력이 변경되었는지 확인한다.")> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Category("_GARTAREX")> _
    Public Property Modified() As Boolean
        Get
            ' Set True by txtCalendar_TextChanged on typing or after a calendar pick. It stays
            ' True until a caller assigns False; Clear leaves it unchanged.
            Return mModified
        End Get
        Set(ByVal Value As Boolean)
            mModified = Value
        End Set
    End Property
    ''' <summary>
    ''' 텍스트박스 BackColor를 설정한다.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("텍스트박스 BackColor를 설정한다.")> _
    <System.ComponentModel.Category("_Milaria.디자인")> _
    <System.ComponentModel.Browsable(True)> _
    Public Property TextBackColor() As System.Drawing.Color
        Get
            TextBackColor = Me.txtCalendar.BackColor()
        End Get
        Set(ByVal Value As System.Drawing.Color)
            txtCalendar.BackColor() = Value
        End Set
    End Property
    ''' <summary>
    ''' 버튼 BackColor를 설정한다.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("_Milaria.디자인")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("버튼 BackColor를 설정한다.")> _
    Public Property ButtonBackColor() As System.Drawing.Color
        Get
            ButtonBackColor = btnOpenCalen.BackColor()
        End Get
        Set(ByVal Value As System.Drawing.Color)
            btnOpenCalen.BackColor() = Value
        End Set
    End Property
    ''' <summary>
    ''' DateType을 리턴한다.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("_GARTAREX")> _
    <System.ComponentModel.Description("DateType을 리턴한다.")> _
    <System.ComponentModel.Browsable(False)> _
    Public Property DateType() As Date
        Get
            ' Holds the last validated or picked Date. Assigning it does not update the text box,
            ' mDates or mDateValue.
            Return mDateType
        End Get
        Set(ByVal Value As Date)
            mDateType = Value
        End Set
    End Property
    ''' <summary>
    ''' 캘린더에서 입력가능한 날자를 설정한다.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("_Milaria.날짜")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("허용가능한 날짜의 초기값을 설정한다.")> _
    Public Property InitialDate() As String
        Set(ByVal Value As String)
            ' Text that is not all digits is split on '-' and must have exactly three parts;
            ' otherwise opening the calendar shows a warning and returns without showing the
            ' dialog.
            mInitialDate = Value
        End Set
        Get
            Return mInitialDate
        End Get
    End Property
    ''' <summary>
    ''' 캘린더를 Visible로 만들것인지Postion을 결정한다.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(True)> _
        <System.ComponentModel.Description("YYYY_MM_DD외의 포맷을 설정했을때 카렌다를 보여줄것인지의 여부.")> _
        <System.ComponentModel.Category("_Milaria.동작")> _
        Public Property CalendarVisible() As Boolean
        Get
            ' Only consulted for YYYY and YYYY_MM; the day format always shows the month grid.
            Return mCalendarVisible
        End Get
        Set(ByVal Value As Boolean)
            mCalendarVisible = Value
        End Set
    End Property
    ''' <summary>
    ''' 텍스트박스 값을 설정한다.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("_GARTAREX")> _
        <System.ComponentModel.Browsable(False)> _
        <System.ComponentModel.Description("텍스트박스 값을 설정한다.")> _
        Public Property TextInCalendar() As String
        Get
            TextInCalendar = txtCalendar.Text
        End Get
        Set(ByVal Value As String)
            ' Validation runs right after the assignment. An invalid string shows a warning, and a
            ' valid one is rewritten in delimited form, e.g. '20240305' becomes '2024-03-05' with
            ' the Hyphen separator.
            Me.txtCalendar.Text = Value
            ValidationCheck()
        End Set
    End Property
    ''' <summary>
    ''' Open되는 달력의 날짜를 셋팅한다.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("Open되는 달력의 날짜를 셋팅한다.")> _
    <System.ComponentModel.Category("_Milaria.날짜")> _
    Public Property SetDate() As String
        Get
            Return mSetDate
        End Get
        Set(ByVal Value As String)
            mSetDate = Value
        End Set
    End Property
    ''' <summary>
    ''' 달력 출력 사용유무 설정
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Calendar Button을 Visible 할것인지의 여부")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Category("_Milaria.동작")> _
    Public Property UseCalendar() As Boolean
        Get
            Return btnOpenCalen.Visible
        End Get
        Set(ByVal Value As Boolean)
            ' Hides the button only. F1 in the box still opens the dialog, because
            ' txtCalendar_KeyDown checks Enabled, not Visible.
            btnOpenCalen.Visible = Value
        End Set
    End Property
    ''' <summary>
    ''' 입력된 글자의 색상 설정
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("TextBox에 입력되는 글자색 설정")> _
    <System.ComponentModel.Category("_Milaria.디자인")> _
    Public Property EditColor() As System.Drawing.Color
        Get
            EditColor = txtCalendar.ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            txtCalendar.ForeColor = Value
        End Set
    End Property
    ''' <summary>
    ''' 입력 사용유무, ReadOnly, BackColor, btnOpenCalen.Enabled가 동시에 조절된다.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("TextBox 를 ReadOnly 로 사용할지의 여부")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Category("_Milaria.동작")> _
    Public Property DataEnabled() As Boolean
        Get
            Return mCalendarEnabled
        End Get
        Set(ByVal Value As Boolean)
            ' ReadOnly, back colour and button Enabled change together, so a disabled control
            ' cannot be edited by typing, by the button or by F1.
            If Value = True Then
                Me.txtCalendar.ReadOnly = False
                txtCalendar.BackColor = Color.White
                btnOpenCalen.Enabled = True
                mCalendarEnabled = True
            Else
                Me.txtCalendar.ReadOnly = True
                txtCalendar.BackColor = MilariaColor.ControlReadonlyColor
                btnOpenCalen.Enabled = False
                mCalendarEnabled = False
            End If

        End Set
    End Property
    ''' <summary>
    ''' 텍스트박스 BorderStyle 설정
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("_Milaria.동작")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("TextBox BorderStyle 설정")> _
    Public Property Control3D() As System.Windows.Forms.BorderStyle
        Get
            Control3D = txtCalendar.BorderStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.BorderStyle)
            txtCalendar.BorderStyle = Value
        End Set
    End Property
    ''' <summary>
    ''' btnOpenCalendar Enable/Disable
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Calendar Button의 Enable 여부")> _
    <System.ComponentModel.Category("_Milaria.동작")> _
    <System.ComponentModel.Browsable(True)> _
    Public Property CalendarEnabled() As Boolean
        Get
            Return btnOpenCalen.Enabled
        End Get
        Set(ByVal Value As Boolean)
            ' Changes only the button; DataEnabled's stored flag and the box's ReadOnly state stay
            ' as they were.
            btnOpenCalen.Enabled = Value
        End Set
    End Property
    ''' <summary>
    ''' 탭을 입력할 경우 달력쪽으로 포커스가 이동
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("_Milaria.동작")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Tab Focus를 카렌다에 줄것인지의 여부")> _
    Public Property AutoTab() As Boolean
        Get
            Return btnOpenCalen.TabStop
        End Get
        Set(ByVal Value As Boolean)
            ' Maps straight to the button's TabStop, so with True the Tab key stops on the button
            ' after the box.
            btnOpenCalen.TabStop = Value
        End Set
    End Property
    ''' <summary>
    ''' DateFormat로 출력된 날짜
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property DateValue() As String
        Get
            ' Empty until a successful validation or pick. It is not re-derived here, so it can
            ' lag behind text typed since the last Leave.
            Return mDateValue
        End Get
    End Property
    ''' <summary>
    ''' 반환
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property Year() As String
        Get
            ' Each read re-runs ValidationCheck on the current text, so reading Year can show a
            ' warning box and rewrite the text.
            Return GetYear()
        End Get
    End Property
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property Month() As String
        Get
            ' Re-validates like Year. The month comes back as two digits, e.g. '03', or empty when
            ' validation failed.
            Return GetMonth()
        End Get
    End Property
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property Day() As String
        Get
            ' Re-validates like Year. For YYYY_MM or YYYY the day is '01', because validation
            ' builds the date on the first of the month.
            Return GetDay()
        End Get
    End Property
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property DateText() As String
        Get
            ' Returns the digits-only value without re-validating, unlike Year, Month and Day.
            Return mDates
        End Get
    End Property
    ''' <summary>
    ''' 폰트 사이즈 설정
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("폰트 사이즈 설정")> _
    <System.ComponentModel.Category("_GARTAREX")> _
    Public Property FontSize() As Font
        Get
            Return mDateFont
        End Get
        Set(ByVal Value As Font)
            mDateFont = Value
        End Set
    End Property
    ''' <summary>
    ''' 달력데이터 포맷 설정
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("출력할 날짜의 포맷을 결정한다.")> _
    <System.ComponentModel.Category("_Milaria.날짜")> _
    <System.ComponentModel.Browsable(True)> _
    Public Property DateFormat() As DateFormat_enum
        Get
            Return mDateFormat
        End Get
        Set(ByVal Value As DateFormat_enum)
            mDateFormat = Value
            ' MaxLength here assumes a separator is present; Load later lowers it to 8 or 6 when
            ' Deliminate is None.
            Select Case Value
                Case DateFormat_enum.YYYY_MM_DD
                    Me.txtCalendar.MaxLength = 10
                Case DateFormat_enum.YYYY_MM
                    Me.txtCalendar.MaxLength = 7
                Case Else
                    Me.txtCalendar.MaxLength = 4
            End Select

        End Set
    End Property
    ''' <summary>
    ''' 날짜 구분값 설정
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Category("_Milaria.날짜")> _
    <System.ComponentModel.Description("날짜를 구별하는 구분자를 선택한다.")> _
    Public Property Deliminate() As DateFormat_Deliminate_enum
        Get
            Return mDataFormat_Deliminate
        End Get
        Set(ByVal Value As DateFormat_Deliminate_enum)
            ' Takes effect on the next validation or pick; text already in the box is not
            ' reformatted.
            mDataFormat_Deliminate = Value
        End Set
    End Property
    ''' <summary>
    ''' 달력을 오픈한다.
    ''' </summary>
    ''' <remarks>출력되는 달력은 Focs(비포커스), show(모달리스), dialog(모달)중 dialog를 사용한다.</remarks>
    Public Sub OpenCalendar()
        ' Runs the same path as a button click, including the Before and After events; the handler
        ' does not use the sender.
        btnOpenCalen_Click(Me, New System.EventArgs)
    End Sub
    ''' <summary>
    ''' 다이어로그 닫을때 발생
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("카렌다 입력후에 발생 이벤트")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Category("_GARTAREX")> _
    Public Event AfterCalendarClosed As EventHandler
    ''' <summary>
    ''' 다이어로그 열때 발생
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("카렌다 입력전에 발생 이벤트")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Category("_GARTAREX")> _
    Public Event BeforeCalendarOpen As EventHandler
    ''' <summary>
    ''' 유효성체크전
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("유효성체크전에 발생하는 이벤트")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Category("_GARTAREX")> _
    Public Event BeforeDateValid As EventHandler
    ''' <summary>
    ''' 텍스트 변경시 발생되는 이벤트. Modified, Text 두개에서 모드 발생됨.
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("카렌더 텍스트가 변경되면 발생하는 이벤트")> _
    <System.ComponentModel.Category("_GARTAREX")> _
    <System.ComponentModel.Browsable(True)> _
    Public Event CalendarTextChanged As EventHandler
    ''' <summary>
    ''' 포커스가 벗어나면 발생 이벤트
    ''' </summary>
    ''' <remarks></remarks>
    <System.ComponentModel.Category("_GARTAREX")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("카렌더 포커스가 변경되면 발생하는 이벤트")> _
     Public Event CalendarLostFocus As EventHandler

    Private Sub txtCalendar_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCalendar.Leave
        ' BeforeDateValid fires before validation, so a handler can still change the text.
        ' CalendarLostFocus fires after, when DateValue and DateType reflect the validated value.
        RaiseEvent BeforeDateValid(Me, e)
        ValidationCheck()
        RaiseEvent CalendarLostFocus(Me, e)
    End Sub

    Private Sub Czz_Ctl_TextCalendar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Recomputes MaxLength with the separator in mind, because DateFormat's setter does not
        ' look at Deliminate: 10 or 8 for days, 7 or 6 for months, 4 for years.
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
        btnOpenCalen.BackColor = MilariaColor.ButtonColor
    End Sub

    Private Sub txtCalendar_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCalendar.TextChanged
        ' This fires for user typing, where TextBox.Modified is true, or once after a calendar
        ' pick through mCalendarTextChange. Programmatic Text sets leave Modified false, so
        ' they do not raise CalendarTextChanged. If the picked text equals the current text,
        ' TextChanged does not fire, and the flag is cleared after the picked text is assigned.
        If txtCalendar.Modified = True Or mCalendarTextChange = True Then
            ' mModified and the event follow the same condition, so a programmatic Text set leaves
            ' Modified as it was.
            mModified = True
            RaiseEvent CalendarTextChanged(Me, e)
            mCalendarTextChange = False
        End If
    End Sub

    Private Sub btnOpenCalen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenCalen.Click
        ' Declared outside Try so the Finally block can dispose it however the method leaves.
        Dim frmCalendar As CalendarForm_old = Nothing
        Try
            frmCalendar = New CalendarForm_old 'Call Calendar Project
            Dim screenout() As String = Nothing
            Dim Left As Integer = Nothing
            Dim Top As Integer = Nothing
            Dim Today As Date = Nothing
            Dim ResultDay As Date = Nothing
            ' Raised before any parsing, so handlers may still adjust SetDate, InitialDate or the
            ' current value for this opening.
            RaiseEvent BeforeCalendarOpen(Me, e)
            txtCalendar.Focus()
            '데이터가 있을경우
            If mOpenDateSet = True Then
                ' An empty mDates leaves the calendar on its default selection. The Substring
                ' offsets assume mDates holds the 4, 6 or 8 digits produced under the current
                ' DateFormat; if DateFormat changed after the value was stored, a short string
                ' throws and the outer Catch reports it.
                If mDates <> "" Then
                    If DateFormat = DateFormat_enum.YYYY Then
                        Dim Yeardate As String = mDates.Substring(0, 4)
                        ResultDay = New Date(CType(Yeardate, Integer), 1, 1)
                    ElseIf DateFormat = DateFormat_enum.YYYY_MM Then
                        Dim Yeardate As String = mDates.Substring(0, 4)
                        Dim Monthdate As String = mDates.Substring(4, 2)
                        ResultDay = New Date(CType(Yeardate, Integer), CType(Monthdate, Integer), 1)
                    ElseIf DateFormat = DateFormat_enum.YYYY_MM_DD Then
                        Dim Yeardate As String = mDates.Substring(0, 4)
                        Dim Monthdate As String = mDates.Substring(4, 2)
                        Dim Dayldate As String = mDates.Substring(6, 2)
                        ResultDay = New Date(CType(Yeardate, Integer), CType(Monthdate, Integer), CType(Dayldate, Integer))
                    End If
                    ' SetDate selects the date and TodayDate marks it, so the calendar opens on
                    ' the month holding the current value. For YYYY_MM and YYYY the day used is
                    ' the first.
                    frmCalendar.monthCal.SetDate(ResultDay)
                    frmCalendar.monthCal.TodayDate = ResultDay
                End If
                '초기값 설정
            Else
                If mSetDate <> "" Then
                    ' Eight-digit form, e.g. '20240305'. An all-digit string shorter than eight
                    ' throws in Substring and is reported by the outer Catch.
                    If NoCheck(mSetDate) = True Then
                        Dim Yeardate As String = mSetDate.Substring(0, 4)
                        Dim Monthdate As String = mSetDate.Substring(4, 2)
                        Dim Dayldate As String = mSetDate.Substring(6, 2)
                        Today = New Date(CType(Yeardate, Integer), CType(Monthdate, Integer), CType(Dayldate, Integer))
                    Else
                        ' Hyphen form, e.g. '2024-3-5'. Parts need not be padded, since each is
                        ' converted to an Integer.
                        screenout = mSetDate.Split(CType("-"c, Char))
                        If screenout.Length <> 3 Then
                            Call Czz_Ctl_Message.DisplayMsg("날짜가 올바르지 않습니다.", MsgBoxType_enum.OKOnly, MessageType_enum.Warning)
                            ' Exit Sub inside Try still runs Finally, so the form is disposed, but
                            ' AfterCalendarClosed is not raised on this path.
                            Exit Sub
                        End If
                        Today = New Date(CType(screenout(0), Integer), CType(screenout(1), Integer), CType(screenout(2), Integer))
                    End If
                    frmCalendar.monthCal.SetDate(Today)
                    frmCalendar.monthCal.TodayDate = Today
                    Today = Nothing
                End If
            End If
            '입력가능한 날짜설정
            If mInitialDate <> "" Then
                If NoCheck(mInitialDate) = True Then
                    Dim Yeardate As String = mInitialDate.Substring(0, 4)
                    Dim Monthdate As String = mInitialDate.Substring(4, 2)
                    Dim Dayldate As String = mInitialDate.Substring(6, 2)
                    Today = New Date(CType(Yeardate, Integer), CType(Monthdate, Integer), CType(Dayldate, Integer))
                Else
                    screenout = mInitialDate.Split(CType("-"c, Char))
                    If screenout.Length <> 3 Then
                        Call Czz_Ctl_Message.DisplayMsg("날짜가 올바르지 않습니다.", MsgBoxType_enum.OKOnly, MessageType_enum.Warning)
                        Exit Sub
                    End If
                    Today = New Date(CType(screenout(0), Integer), CType(screenout(1), Integer), CType(screenout(2), Integer))
                End If
                frmCalendar.monthCal.MinDate = Today
                Today = Nothing
            End If

            'FrmCalendar의 사이즈 조절
            Select Case mDateFormat
                ' Both coarse formats shrink the form to 163 by 90; YYYY_MM_DD keeps the form's
                ' own size.
                Case DateFormat_enum.YYYY
                    frmCalendar.Size = New Size(163, 90)
                Case DateFormat_enum.YYYY_MM
                    frmCalendar.Size = New Size(163, 90)
                Case DateFormat_enum.YYYY_MM_DD
            End Select

            ' With CalendarVisible False, the coarse formats hide the month grid and leave only
            ' the form's other controls.
            If mCalendarVisible = False And mDateFormat <> DateFormat_enum.YYYY_MM_DD Then
                frmCalendar.monthCal.Visible = False
                frmCalendar.monthCal.Visible = False
            End If
            '출력화면 라벨 사이즈, 위치
            If mDateFormat = DateFormat_enum.YYYY Then
                ' For years the label is narrowed and moved and the month buttons are hidden; the
                ' year buttons are then placed where the month buttons were.
                frmCalendar.lblDisplay.Location = New Point(56, frmCalendar.lblDisplay.Location.Y)
                frmCalendar.lblDisplay.Size = New Size(45, 16)
                frmCalendar.btnBeforeMonth.Visible = False
                frmCalendar.btnNextMonth.Visible = False
            End If
            If mDateFormat = DateFormat_enum.YYYY_MM Then
                ' For both coarse formats the day grid is disabled and given the control
                ' background colour, tabMonth is hidden, and pnlTail is docked to the top.
                frmCalendar.monthCal.Enabled = False
                frmCalendar.monthCal.BackColor = SystemColors.Control
                frmCalendar.tabMonth.Visible = False
                frmCalendar.pnlTail.Dock = DockStyle.Top
            ElseIf mDateFormat = DateFormat_enum.YYYY Then
                frmCalendar.monthCal.Enabled = False
                frmCalendar.lblDisplay.Font = New System.Drawing.Font("굴림", 10, FontStyle.Bold, GraphicsUnit.Point, CType(129, Byte))
                frmCalendar.monthCal.BackColor = SystemColors.Control
                frmCalendar.btnBeforeMonth.Enabled = False
                frmCalendar.btnNextMonth.Enabled = False
                frmCalendar.btnBeforeYear.Location = frmCalendar.btnBeforeMonth.Location
                frmCalendar.btnNextYear.Location = frmCalendar.btnNextMonth.Location
                frmCalendar.tabMonth.Visible = False
                frmCalendar.pnlTail.Dock = DockStyle.Top
            End If
            frmCalendar.monthCal.ForeColor = mColor
            '출력화면에 출력될 날짜 설정(년도-월)
            Dim screenout2 As String = "" '월 설정시 월이 2자리로 되어야 하는데 자리를 맞추기 위한 구분자
            Dim screenMonth As String = ""
            ' The label shows the year and zero-padded month of the current selection, e.g. year
            ' 2024 and month 3 give '2024-03'.
            screenout2 = frmCalendar.monthCal.SelectionStart.Year.ToString
            screenMonth = frmCalendar.monthCal.SelectionStart.Month.ToString
            If screenMonth.Length = 1 Then
                screenMonth = "0" & screenMonth
            End If
            frmCalendar.lblDisplay.Text = screenout2 & "-" & screenMonth
            'Calendar Position설정
            If mDialoPosition = DialogPosition_enum.FixedPoint Then
                ' FixedPoint anchors the dialog at the button's screen position.
                Dim pt As Point = UILibrary.ControlPositionatScreen(btnOpenCalen)
                Left = pt.X
                Top = pt.Y
            ElseIf mDialoPosition = DialogPosition_enum.MousePoint OrElse _ControlforDialogPosition Is Nothing Then
                Left = Cursor.Position.X
                Top = Cursor.Position.Y
            Else
                Dim pt As Point = Nothing
                pt = UILibrary.ControlPositionatScreen(_ControlforDialogPosition)
                Left = pt.X
                Top = pt.Y
            End If
            'Calendar화면 Size설정
            Dim tmp As Rectangle = UILibrary.GetScreenSize
            ' checkcol and checkrow are the space left to the right of and below the dialog, after
            ' margins of 2 and 27 pixels. E.g. screen width 1920, dialog width 200, Left 1800
            ' gives checkcol = 1920 - 2000 - 2 = -82, so the dialog moves to Left 1718.
            Dim checkcol As Integer = tmp.Width - (frmCalendar.Width + Left) - 2
            Dim checkrow As Integer = tmp.Height - (frmCalendar.Height + Top) - 27
            ' Fits both ways: the dialog is placed at the chosen point unchanged.
            If checkcol > 0 And checkrow > 0 Then
                'Call Screen Size의 오른쪽과 같아 다이어로그 폼의 색이 다르게 나온다.
                frmCalendar.SetBounds(Left, Top, frmCalendar.Width, frmCalendar.Height)
            End If
            If checkcol < 0 Then
                ' Shifts left by the overflow, clamps at 0, and keeps the new Left so the vertical
                ' correction below uses it.
                checkcol = Left + checkcol
                If checkcol < 0 Then
                    checkcol = 0
                End If
                frmCalendar.SetBounds(checkcol, Top, frmCalendar.Width, frmCalendar.Height)
                Left = checkcol
            End If
            If checkrow < 0 Then
                ' Same for the bottom. E.g. screen height 1080, dialog height 300, Top 900 gives
                ' checkrow = 1080 - 1200 - 27 = -147, so Top becomes 753.
                checkrow = Top + checkrow
                If checkrow < 0 Then checkrow = 0
                frmCalendar.SetBounds(Left, checkrow, frmCalendar.Width, frmCalendar.Height)
            End If
            ' ShowDialog blocks until the form closes. Only an OK result changes the stored value;
            ' any other result leaves the text and fields untouched.
            If frmCalendar.ShowDialog(Me) = DialogResult.OK Then
                ' Set before the text is assigned, so txtCalendar_TextChanged treats the
                ' programmatic change like a user edit and raises CalendarTextChanged.
                mCalendarTextChange = True
                mYear = frmCalendar.monthCal.SelectionStart.Year.ToString
                mMonth = frmCalendar.monthCal.SelectionStart.Month.ToString
                If mMonth.Length = 1 Then
                    mMonth = "0" & mMonth
                End If
                mDay = frmCalendar.monthCal.SelectionStart.Day.ToString
                If mDay.Length = 1 Then
                    mDay = "0" & mDay
                End If
                '텍스트 포맷 만들어준다.
                If mDateFormat = DateFormat_enum.YYYY_MM_DD Then
                    ' Only the day format colours the text: blue for Saturday, red for Sunday, the
                    ' normal window-text colour otherwise. The coarse formats keep the existing
                    ' colour.
                    If frmCalendar.monthCal.SelectionStart.DayOfWeek = DayOfWeek.Saturday Then
                        txtCalendar.ForeColor = Color.Blue
                    ElseIf frmCalendar.monthCal.SelectionStart.DayOfWeek = DayOfWeek.Sunday Then
                        txtCalendar.ForeColor = Color.Red
                    Else
                        txtCalendar.ForeColor = SystemColors.WindowText
                    End If
                    ' Built from padded parts, in the same shape ValidationCheck produces, so
                    ' reopening the dialog finds the same Substring offsets.
                    mDates = mYear & mMonth & mDay
                ElseIf mDateFormat = DateFormat_enum.YYYY_MM Then
                    mDates = mYear & mMonth
                ElseIf mDateFormat = DateFormat_enum.YYYY Then
                    mDates = mYear
                End If
                mDateType = frmCalendar.monthCal.SelectionStart
                Dim mFormat As New DataFormatEum
                ' FormatProcess receives the form and mDateValue, with the separator and format
                ' converted to strings; the box then shows whatever mDateValue holds after the
                ' call.
                mFormat.FormatProcess(frmCalendar, mDateValue, CType(mDataFormat_Deliminate, String), CType(mDateFormat, String))
                txtCalendar.Text = mDateValue
                mCalendarTextChange = False
            End If
            txtCalendar.Focus()
            frmCalendar.Dispose()
        Catch ex As Exception
            ' Any failure while parsing dates or showing the dialog is reported through the
            ' message control rather than propagated.
            Call Czz_Ctl_Message.DisplayMsg(ex)
        Finally
            If frmCalendar IsNot Nothing Then frmCalendar.Dispose()
        End Try
        ' Reached after the Try unless an Exit Sub left earlier, so it fires both after a pick and
        ' after a reported error.
        RaiseEvent AfterCalendarClosed(Me, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' 텍스트박스의 모든 값 초기화 및 설정값들을 초기화한다.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Clear()
        ' Resets every derived field to match the empty box. mModified is not touched, so Modified
        ' keeps its value.
        txtCalendar.Clear()
        mYear = ""
        mMonth = ""
        mDay = ""
        mDates = ""
        mDateValue = ""
        mDateType = Nothing
    End Sub
    ''' <summary>
    ''' Format타입에 맞추어 출력한다.(출력만 내보낸다.)
    ''' </summary>
    ''' <param name="_date">출력할 날짜</param>
    ''' <returns>변환된 포맷</returns>
    ''' <remarks></remarks>
    Public Function ConvertToFormat(ByVal _date As String) As String
        ' Expects hyphen-separated input such as '2024-03-05'. For YYYY_MM, a string with no
        ' hyphen has a single part, and aa(1) throws IndexOutOfRangeException.
        Dim aa() As String = _date.Split(CType("-"c, Char))
        If mDateFormat = DateFormat_enum.YYYY_MM_DD Then
            Return _date
        ElseIf mDateFormat = DateFormat_enum.YYYY_MM Then
            Return aa(0) & "-" & aa(1)
        ElseIf mDateFormat = DateFormat_enum.YYYY Then
            ' The year branch also selects the box text and focuses it, a side effect the other
            ' branches do not have.
            txtCalendar.SelectAll()
            txtCalendar.Focus()
            Return aa(0)
        Else
            ' Reached only when mDateFormat holds a value outside the three enum members.
            Throw New Exception("DateFormat이 지정되지 않았습니다.")
        End If
    End Function
    ''' <summary>
    ''' 텍스트박스에 문자가 입력되었을 경우 숫자만 입력될수 있게한다.
    ''' </summary>
    ''' <param name="pData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function RetrunOnlyNumeric(ByVal pData As String) As String
        Dim as1 As Integer
        Dim as2 As String = ""
        ' Keeps only the characters that Char.IsNumber accepts, e.g. '2024-03-05' gives
        ' '20240305'; an empty input gives an empty result.
        For as1 = 0 To pData.Length - 1
            If Char.IsNumber(pData.Chars(as1)) = True Then
                as2 &= pData.Chars(as1)
            End If
        Next
        Return as2
    End Function
    ''' <summary>
    ''' 날짜에따른 변환.(변경:YYYY_MM_DD, Format:YYYY_MM인경우)
    ''' </summary>
    ''' <remarks></remarks>
    Private Function DeliminateCheck() As Boolean
        ' Returns True when the length is wrong, after showing a message and reselecting the text.
        ' When all checks pass it falls off the end and returns False, the Boolean default.
        ' All-digit text must be 8 or 6 characters and any other text 10 or 7, so the separator
        ' character itself is not checked here.
        If mDateFormat = DateFormat_enum.YYYY_MM_DD Then
            If NoCheck(txtCalendar.Text) = True Then
                If txtCalendar.Text.Length <> 8 Then
                    Czz_Ctl_Message.DisplayMsg("년월일(YYYYMMDD) 형식으로 입력되어야 합니다.!")
                    txtCalendar.SelectAll()
                    txtCalendar.Focus()
                    Return True
                End If
            ElseIf txtCalendar.Text.Length <> 10 Then
                Czz_Ctl_Message.DisplayMsg("년월일(YYYY_MM_DD) 형식으로 입력되어야 합니다.!")
                txtCalendar.SelectAll()
                txtCalendar.Focus()
                Return True
            End If
        ElseIf mDateFormat = DateFormat_enum.YYYY_MM Then
            If NoCheck(txtCalendar.Text) = True Then
                If txtCalendar.Text.Length <> 6 Then
                    Czz_Ctl_Message.DisplayMsg("년월(YYYYMM) 형식으로 입력되어야 합니다.!")
                    txtCalendar.SelectAll()
                    txtCalendar.Focus()
                    Return True
                End If
            ElseIf txtCalendar.Text.Length <> 7 Then
                Czz_Ctl_Message.DisplayMsg("년월(YYYY_MM) 형식으로 입력되어야 합니다.!")
                txtCalendar.SelectAll()
                txtCalendar.Focus()
                Return True
            End If
        ElseIf mDateFormat = DateFormat_enum.YYYY Then
            ' The year check ignores NoCheck: any four characters pass here, and non-digits are
            ' rejected later when too few digits remain for Substring.
            If txtCalendar.Text.Length <> 4 Then
                Czz_Ctl_Message.DisplayMsg("년도(YYYY) 형식으로 입력되어야 합니다.!")
                txtCalendar.SelectAll()
                txtCalendar.Focus()
                Return True
            End If
        End If
    End Function
    ''' <summary>
    ''' 입력된 날짜를 검사하여 년,월,일과 DateText, DateValue, DateType을 설정하고 구분자 포맷으로 표시한다.
    ''' </summary>
    Private Sub ValidationCheck()
        Dim strNumber As String
        Dim dtCheck As Date
        Dim strDeliminate As String = ""

        ' Everything is cleared first, so an empty or invalid entry leaves DateText, DateValue,
        ' Year, Month, Day and DateType empty.
        mYear = "" : mMonth = "" : mDay = "" : mDates = "" : mDateValue = "" : mDateType = Nothing

        '빈값은 검사하지 않는다.
        If txtCalendar.Text.Trim() = "" Then Exit Sub

        '길이/구분자 체크
        If DeliminateCheck() = True Then Exit Sub

        ' Non-digits are dropped, so '2024/03/05' and '2024.03.05' both give '20240305'. Text like
        ' '2024--3-05' passes the length check but yields only seven digits, and Substring(6, 2)
        ' throws into the Catch below.
        strNumber = RetrunOnlyNumeric(txtCalendar.Text)
        Try
            If mDateFormat = DateFormat_enum.YYYY_MM_DD Then
                ' The Date constructor rejects out-of-range parts, such as month 13 or '20240231',
                ' which also land in the Catch.
                dtCheck = New Date(CInt(strNumber.Substring(0, 4)), CInt(strNumber.Substring(4, 2)), CInt(strNumber.Substring(6, 2)))
            ElseIf mDateFormat = DateFormat_enum.YYYY_MM Then
                dtCheck = New Date(CInt(strNumber.Substring(0, 4)), CInt(strNumber.Substring(4, 2)), 1)
            Else
                dtCheck = New Date(CInt(strNumber.Substring(0, 4)), 1, 1)
            End If
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg("날짜가 올바르지 않습니다.", MsgBoxType_enum.OKOnly, MessageType_enum.Warning)
            txtCalendar.SelectAll()
            txtCalendar.Focus()
            Exit Sub
        End Try

        ' The parts are re-formatted from the Date, so their padding no longer depends on how the
        ' user typed them.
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

        ' E.g. text '20240305' with Hyphen gives mDates '20240305' and mDateValue '2024-03-05'.
        ' With YYYY_MM and Slash, '202403' gives '2024/03'. A year value never gets a separator.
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

    ''' <summary>
    ''' True when every character counts as numeric. An empty string also returns True, because both
    ''' counts are 0.
    ''' </summary>
    Private Function NoCheck(ByVal caltext As String) As Boolean
        Dim as1 As Integer = 0
        Dim as2 As Integer = 0
        For as1 = 0 To caltext.Length - 1
            If Char.IsNumber(caltext.Chars(as1)) = True Then
                as2 += 1
            End If
        Next
        If as2 = caltext.Length Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Validating before returning keeps the part in step with the current text rather than with
    ''' the last Leave.
    ''' </summary>
    Private Function GetYear() As String
        ValidationCheck()
        Return mYear
    End Function
    Private Function GetMonth() As String
        ValidationCheck()
        Return mMonth
    End Function
    Private Function GetDay() As String
        ValidationCheck()
        Return mDay
    End Function

    Private Sub txtCalendar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCalendar.KeyDown
        Select Case e.KeyCode
            ' F1 opens the dialog only while the button is enabled, so DataEnabled False or
            ' CalendarEnabled False also blocks the key.
            Case Keys.F1
                If btnOpenCalen.Enabled = True Then
                    btnOpenCalen_Click(btnOpenCalen, New EventArgs)
                End If
        End Select
    End Sub
End Class
