' Provides a date entry control made of a text box and a button that opens a modal calendar form.
' When the user leaves the text box, the text is reduced to its digits and turned into a Date. It
' is then written back with the chosen delimiter, and the year, month, day, digit-only and
' delimited fields are all refilled together. A date picked in the popup fills the same fields and
' the text box, and a flag makes that count as a user edit, so Modified and CalendarTextChanged
' follow. The popup's start date, minimum date and screen position come from the OpenDateSet,
' SetDate, InitialDate and DialogPosition settings.
Imports Milaria.Library
Imports Milaria.Library.MilariaColor
Imports System.Windows.Forms

''' <summary>
''' The toolbox bitmap is looked up as an embedded resource beside this type. The control pairs the
''' txtCalendar text box with the btnOpenCalen button.
''' </summary>
<System.Drawing.ToolboxBitmap(GetType(Czz_Ctl_NewCalendar), "Milaria.Common.Czz_Ctl_TextCalendar.bmp")> _
Public Class Czz_Ctl_NewCalendar

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

#Region "Internal Enum"
    ''' <summary>
    ''' Chooses how many date parts are kept: year, month and day; year and month; or year only.
    ''' </summary>
    Public Enum DateFormat_enum
        YYYY_MM_DD
        YYYY_MM
        YYYY
        ''' <summary>
        ''' Normal is an alias with the same value as YYYY_MM_DD, so the two compare equal
        ''' everywhere below.
        ''' </summary>
        Normal = YYYY_MM_DD         '년월일
    End Enum
    ''' <summary>
    ''' Chooses the character placed between date parts in DateValue and in the displayed text; None
    ''' joins the parts with nothing between them.
    ''' </summary>
    Public Enum DateFormat_Deliminate_enum
        None
        Hyphen
        Slash
        Point
    End Enum

    Public Enum DialogPosition_enum
        MousePoint
        FixedPoint
        ManualPoint
        ''' <summary>
        ''' LeftDown shares FixedPoint's value, so both place the popup at the button's screen
        ''' position.
        ''' </summary>
        LeftDown = FixedPoint       '버튼의 왼쪽 아래
    End Enum
#End Region

#Region "InternalVariable"
    ''' <summary>
    ''' Together with the delimiter, this drives MaxLength, the length rule in DeliminateCheck, how
    ''' text is parsed in ValidationCheck and how the picked date is stored.
    ''' </summary>
    Dim mDateFormat As DateFormat_enum = DateFormat_enum.YYYY_MM_DD
    Dim mDataFormat_Deliminate As DateFormat_Deliminate_enum = DateFormat_Deliminate_enum.Hyphen
    ''' <summary>
    ''' Digit-only form of the current date, such as "20240305" for year-month-day or "202403" for
    ''' year-month; the click handler parses it back by fixed positions to reopen the popup on that
    ''' date.
    ''' </summary>
    Dim mDates As String = ""
    Dim mDateFont As New System.Drawing.Font("굴림", 10, FontStyle.Regular, GraphicsUnit.Point, CType(129, Byte))
    ''' <summary>
    ''' Delimited form shown in the text box, such as "2024-03-05" with Hyphen or "20240305" with
    ''' None.
    ''' </summary>
    Dim mDateValue As String = ""
    Dim mOutput As Control = Nothing
    Dim mYear As String = ""
    Dim mMonth As String = ""
    Dim mDay As String = ""
    Dim mCalendarEnabled As Boolean = True
    Dim mColor As System.Drawing.Color = System.Drawing.Color.Black
    Dim mSetDate As String = ""
    Dim mvisible As Boolean = True
    Dim mAutoTab As Boolean = False
    ''' <summary>
    ''' Holds the parsed Date, or Nothing (the default Date) while the text is empty or invalid.
    ''' </summary>
    Dim mDateType As Date
    Dim mCalendarVisible As Boolean = True
    Dim mModified As Boolean = False
    Dim mOpenDateSet As Boolean = True
    ''' <summary>
    ''' Used as the popup's MinDate. It must be either eight digits YYYYMMDD or three
    ''' hyphen-separated parts, otherwise the popup is not opened.
    ''' </summary>
    Dim mInitialDate As String = "1753-01-01"
    Dim mDialoPosition As DialogPosition_enum = DialogPosition_enum.FixedPoint
    Dim mCalTextAlign As HorizontalAlignment = HorizontalAlignment.Center
    ''' <summary>
    ''' Set only while a date picked in the popup is written to the text box, so TextChanged treats
    ''' that code assignment as an edit.
    ''' </summary>
    Dim mCalendarTextChange As Boolean = False
    Private _ControlforDialogPosition As Control
#End Region

#Region "Property"
    <System.ComponentModel.Category("_Milaria.Dialog")> _
    <System.ComponentModel.Description("코드 다이얼로그의 위치의 기준이 되는 컨트럴을 지정합니다. 미지정시 마우스의 위치가 기준이 됩니다.")> _
    Public Property ControlforDialogPosition() As IWin32Window
        Get
            Return _ControlforDialogPosition
        End Get
        Set(ByVal value As IWin32Window)
            ' Nothing clears the reference but leaves DialogPosition as it was; a ManualPoint with
            ' no control then falls back to the mouse position when the popup opens.
            If value Is Nothing Then
                _ControlforDialogPosition = Nothing
            Else
                Dim control As Control = CType(value, Control)
                If control Is Nothing Then
                    Throw New Exception("코드 지정을 위한 값은 UI를 가진 컨트럴을 이어야 합니다.ControlforDialogPosition")
                Else
                    ' Assigning a control switches positioning to ManualPoint, so setting
                    ' DialogPosition afterwards can override it.
                    mDialoPosition = DialogPosition_enum.ManualPoint
                    _ControlforDialogPosition = control
                End If
            End If
        End Set
    End Property

    <System.ComponentModel.Category("_Milaria.동작")> _
    <System.ComponentModel.Description("TextCalendar 정열을 설정한다..")> _
    <System.ComponentModel.Browsable(True)> _
    Public Property CalTextAlign() As HorizontalAlignment
        Get
            Return mCalTextAlign
        End Get
        Set(ByVal value As HorizontalAlignment)
            mCalTextAlign = value
            ' The alignment is pushed to the text box at once, and the field only mirrors it.
            txtCalendar.TextAlign = mCalTextAlign
        End Set
    End Property

    <System.ComponentModel.Category("_Milaria.동작")> _
<System.ComponentModel.Description("오픈될때 날짜를 설정한다.")> _
<System.ComponentModel.Browsable(True)> _
    Public Property OpenDateSet() As Boolean
        Get
            Return mOpenDateSet
        End Get
        Set(ByVal value As Boolean)
            ' When True, the popup opens on the current date held in DateText; when False, it
            ' opens on SetDate instead.
            mOpenDateSet = value
        End Set
    End Property

    <System.ComponentModel.Description("컨트롤의 너비를 조절한다.")> _
<System.ComponentModel.Browsable(False)> _
<System.ComponentModel.Category("_Milaria.동작")> _
    Public Property CalendarWidth() As Integer
        Get
            Return Me.Width
        End Get
        Set(ByVal value As Integer)
            Me.Width = value
        End Set
    End Property

    <System.ComponentModel.Category("_Milaria.동작")> _
<System.ComponentModel.Description("DialogPosition을 설정한다.")> _
<System.ComponentModel.Browsable(True)> _
    Public Property DialogPosition() As DialogPosition_enum
        Get
            Return mDialoPosition
        End Get
        Set(ByVal value As DialogPosition_enum)
            mDialoPosition = value
        End Set
    End Property

    <System.ComponentModel.Category("_GARTAREX")> _
<System.ComponentModel.Description("입력이 변경되었는지 확인한다.")> _
<System.ComponentModel.Browsable(False)> _
    Public Property Modified() As Boolean
        Get
            Return mModified
        End Get
        Set(ByVal value As Boolean)
            mModified = value
        End Set
    End Property

    <System.ComponentModel.Description("텍스트박스 BackColor를 설정한다.")> _
<System.ComponentModel.Browsable(True)> _
<System.ComponentModel.Category("_Milaria.디자인")> _
    Public Property TextBackColor() As Color
        Get
            Return txtCalendar.BackColor
        End Get
        Set(ByVal value As Color)
            txtCalendar.BackColor = value
        End Set
    End Property

    <System.ComponentModel.Description("버튼 BackColor를 설정한다.")> _
<System.ComponentModel.Browsable(True)> _
<System.ComponentModel.Category("_Milaria.디자인")> _
    Public Property ButtonBackColor() As Color
        Get
            Return btnOpenCalen.BackColor
        End Get
        Set(ByVal value As Color)
            btnOpenCalen.BackColor = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Category("_GARTAREX")> _
    <System.ComponentModel.Description("DateType을 리턴한다.")> _
    Public Property DateType() As Date
        Get
            Return mDateType
        End Get
        Set(ByVal value As Date)
            mDateType = value
        End Set
    End Property

    <System.ComponentModel.Category("_Milaria.날짜")> _
    <System.ComponentModel.Description("허용가능한 날짜의 초기값을 설정한다.")> _
    <System.ComponentModel.Browsable(True)> _
    Public Property InitialDate() As String
        Get
            Return mInitialDate
        End Get
        Set(ByVal value As String)
            mInitialDate = value
        End Set
    End Property

    <System.ComponentModel.Browsable(True)> _
<System.ComponentModel.Category("_Milaria.동작")> _
<System.ComponentModel.Description("YYYY_MM_DD외의 포맷을 설정했을때 카렌다를 보여줄것인지의 여부.")> _
    Public Property CalendarVisible() As Boolean
        Get
            Return mCalendarVisible
        End Get
        Set(ByVal value As Boolean)
            mCalendarVisible = value
        End Set
    End Property

    <System.ComponentModel.Description("텍스트박스 값을 설정한다.")> _
<System.ComponentModel.Category("_GARTAREX")> _
<System.ComponentModel.Browsable(False)> _
    Public Property TextInCalendar() As String
        Get
            Return txtCalendar.Text
        End Get
        Set(ByVal value As String)
            txtCalendar.Text = value
            ' A text assigned here is validated at once. A valid entry is rewritten in delimited
            ' form, and an invalid one shows a warning and leaves the date fields empty.
            ValidationCheck()
        End Set
    End Property

    <System.ComponentModel.Category("_Milaria.날짜")> _
<System.ComponentModel.Description("Open되는 달력의 날짜를 셋팅한다.")> _
<System.ComponentModel.Browsable(False)> _
    Public Property SetDate() As String
        Get
            Return mSetDate
        End Get
        Set(ByVal value As String)
            ' Read only when OpenDateSet is False. It accepts eight digits YYYYMMDD or
            ' hyphen-separated year, month and day, and any other form makes the click handler
            ' warn and return without opening the popup.
            mSetDate = value
        End Set
    End Property

    <System.ComponentModel.Category("_Milaria.동작")> _
<System.ComponentModel.Description("Calendar Button을 Visible 할것인지의 여부")> _
<System.ComponentModel.Browsable(True)> _
    Public Property UseCalendar() As Boolean
        Get
            Return btnOpenCalen.Visible
        End Get
        Set(ByVal value As Boolean)
            btnOpenCalen.Visible = value
        End Set
    End Property

    <System.ComponentModel.Description("TextBox에 입력되는 글자색 설정")> _
<System.ComponentModel.Category("_Milaria.디자인")> _
<System.ComponentModel.Browsable(True)> _
    Public Property EditColor() As System.Drawing.Color
        Get
            Return txtCalendar.ForeColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            txtCalendar.ForeColor = value
        End Set
    End Property

    <System.ComponentModel.Browsable(True)> _
        <System.ComponentModel.Category("_Milaria.동작")> _
        <System.ComponentModel.Description("TextBox 를 ReadOnly 로 사용할지의 여부")> _
    Public Property DataEnabled() As Boolean
        Get
            Return mCalendarEnabled
        End Get
        Set(ByVal value As Boolean)
            ' Besides ReadOnly, this also overwrites the text box back colour and the button's
            ' Enabled state, so TextBackColor and CalendarEnabled set earlier are replaced.
            If value = True Then
                txtCalendar.ReadOnly = False
                txtCalendar.BackColor = Color.White
                btnOpenCalen.Enabled = True
                mCalendarEnabled = True
            Else
                txtCalendar.ReadOnly = True
                txtCalendar.BackColor = MilariaColor.ControlReadonlyColor
                btnOpenCalen.Enabled = False
                mCalendarEnabled = False
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Category("_Milaria.동작")> _
    <System.ComponentModel.Description("TextBox BorderStyle 설정")> _
    Public Property Control3D() As System.Windows.Forms.BorderStyle
        Get
            Return txtCalendar.BorderStyle
        End Get
        Set(ByVal value As System.Windows.Forms.BorderStyle)
            txtCalendar.BorderStyle = value
        End Set
    End Property

    <System.ComponentModel.Category("_Milaria.동작")> _
        <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Calendar Button의 Enable 여부")> _
    Public Property CalendarEnabled() As Boolean
        Get
            Return btnOpenCalen.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnOpenCalen.Enabled = value
        End Set
    End Property

    <System.ComponentModel.Category("_Milaria.동작")> _
        <System.ComponentModel.Description("Tab Focus를 카렌다에 줄것인지의 여부")> _
        <System.ComponentModel.Browsable(True)> _
    Public Property AutoTab() As Boolean
        Get
            Return btnOpenCalen.TabStop
        End Get
        Set(ByVal value As Boolean)
            btnOpenCalen.TabStop = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property DateValue() As String
        Get
            ' Returns the last value computed by validation or by a popup pick, without
            ' re-validating the current text.
            Return mDateValue
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property Year() As String
        Get
            ' Each read runs ValidationCheck first, so reading Year, Month or Day can rewrite the
            ' text box or show a warning message.
            Return GetYear()
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property Month() As String
        Get
            Return GetMonth()
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property Day() As String
        Get
            Return GetDay()
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property DateText() As String
        Get
            ' Digit-only counterpart of DateValue, with no re-validation on read.
            Return mDates
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Category("_GARTAREX")> _
    <System.ComponentModel.Description("폰트 사이즈 설정")> _
    Public Property FontSize() As Font
        Get
            Return mDateFont
        End Get
        Set(ByVal value As Font)
            mDateFont = value
        End Set
    End Property

    <System.ComponentModel.Category("_Milaria.날짜")> _
<System.ComponentModel.Browsable(True)> _
<System.ComponentModel.Description("출력할 날짜의 포맷을 결정한다.")> _
    Public Property DateFormat() As DateFormat_enum
        Get
            Return mDateFormat
        End Get
        Set(ByVal value As DateFormat_enum)
            mDateFormat = value

            ' MaxLength here assumes a delimiter (10 or 7). The Load handler instead uses 8 or 6
            ' when the delimiter is None, so assigning DateFormat after Load restores the longer
            ' limits.
            Select Case value
                Case DateFormat_enum.YYYY_MM_DD
                    txtCalendar.MaxLength = 10
                Case DateFormat_enum.YYYY_MM
                    txtCalendar.MaxLength = 7
                Case Else 'DateFormat_enum.YYYY
                    txtCalendar.MaxLength = 4
            End Select
        End Set
    End Property

    <System.ComponentModel.Category("_Milaria.날짜")> _
<System.ComponentModel.Browsable(True)> _
<System.ComponentModel.Description("날짜를 구별하는 구분자를 선택한다.")> _
    Public Property Deliminate() As DateFormat_Deliminate_enum
        Get
            Return mDataFormat_Deliminate
        End Get
        Set(ByVal value As DateFormat_Deliminate_enum)
            ' Only the field changes. MaxLength and the displayed text pick up the new delimiter
            ' when Load or the next validation runs.
            mDataFormat_Deliminate = value
        End Set
    End Property
#End Region

#Region "PublicProcedure"
    Public Sub OpenCalendar()
        ' Goes through the same path as a button click but skips the Enabled check that the F1 key
        ' handler applies.
        Me.btnOpenCalen_Click(Me, New EventArgs)
    End Sub
#End Region


#Region "PublicEvent"
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("카렌다 입력후에 발생 이벤트")> _
    <System.ComponentModel.Category("_GARTAREX")> _
    Public Event AfterCalendarClosed As EventHandler
    <System.ComponentModel.Description("카렌다 입력전에 발생 이벤트")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Category("_GARTAREX")> _
    Public Event BeforeCalendarOpen As EventHandler
    <System.ComponentModel.Description("유효성체크전에 발생하는 이벤트")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Category("_GARTAREX")> _
    Public Event BeforeDateValid As EventHandler
    <System.ComponentModel.Category("_GARTAREX")> _
<System.ComponentModel.Browsable(True)> _
<System.ComponentModel.Description("카렌더 텍스트가 변경되면 발생하는 이벤트")> _
    Public Event CalendarTextChanged As EventHandler
    <System.ComponentModel.Category("_GARTAREX")> _
<System.ComponentModel.Browsable(True)> _
<System.ComponentModel.Description("카렌더 포커스가 변경되면 발생하는 이벤트")> _
    Public Event CalendarLostFocus As EventHandler
#End Region

#Region "Private Procedure"
    Private Sub txtCalendar_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCalendar.Leave
        ' Raised before validation so a handler can adjust the text first, for example converting
        ' another date layout before the length check runs.
        RaiseEvent BeforeDateValid(Me, e)   'DateFormat 자동 변환 루틴에서 사용할 수있도록..
        ValidationCheck()
    End Sub

    Private Sub Czz_Ctl_TextCalendar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Sets the input length per format: 8 or 10 for year-month-day and 6 or 7 for year-month,
        ' depending on whether a delimiter is used, and 4 for year only.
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
        ' TextBox.Modified is only set by user typing and is reset when Text is assigned in code.
        ' The flag lets a date picked from the popup count as an edit too. If the picked value
        ' equals the current text, TextChanged does not fire, and the flag is cleared after the
        ' picked text is assigned.
        If txtCalendar.Modified Or mCalendarTextChange Then
            mModified = True

            'AfterCalendarClosed이외에 Textchange Event발생
            RaiseEvent CalendarTextChanged(Me, e)

            mCalendarTextChange = False
            ' Any counted edit also returns the button to its normal image.
            btnOpenCalen.BackgroundImage = My.Resources.버튼_캘린더_기본
        End If

    End Sub

    Private Sub btnOpenCalen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenCalen.Click
        Dim cal As CalendarNewForm = Nothing
        Try

            ' The form is disposed in Finally, so every exit path, including the early Exit Sub
            ' branches, releases it.
            cal = New CalendarNewForm
            Dim btnLocX As Integer
            Dim btnLoxY As Integer
            Dim X As Integer
            Dim Y As Integer
            Dim lastDate() As String = Nothing
            Dim d_date As New Date
            Dim in_date As New Date

            RaiseEvent BeforeCalendarOpen(Me, e)
            txtCalendar.Focus()

            With cal
                ' mDates holds digits only, so fixed offsets apply. For example, "20240305" gives
                ' year 2024, month 03 and day 05. Year-only text opens on 1 January and year-month
                ' text on the 1st of that month.
                If mOpenDateSet Then
                    If mDates <> "" Then
                        Dim lyear As String
                        Dim lmonth As String
                        Dim lday As String
                        If DateFormat = DateFormat_enum.YYYY Then
                            lyear = mDates.Substring(0, 4)
                            in_date = New Date(lyear, 1, 1)
                        ElseIf DateFormat = DateFormat_enum.YYYY_MM Then
                            lyear = mDates.Substring(0, 4)
                            lmonth = mDates.Substring(4, 2)
                            in_date = New Date(lyear, lmonth, 1)
                        ElseIf DateFormat = DateFormat_enum.YYYY_MM_DD Then
                            lyear = mDates.Substring(0, 4)
                            lmonth = mDates.Substring(4, 2)
                            lday = mDates.Substring(6, 2)
                            in_date = New Date(lyear, lmonth, lday)
                        End If
                        .SetDate(in_date)
                    End If
                Else
                    If mSetDate <> "" Then

                        ' Text with any non-digit is treated as hyphen-separated. "2024-3-5"
                        ' splits into three parts, while "2024/03/05" yields one part and triggers
                        ' the warning.
                        If Not NoCheck(mSetDate) Then
                            lastDate = mSetDate.Split(New Char() {"-"c})

                            If lastDate.Length <> 3 Then
                                Czz_Ctl_Message.DisplayMsg("날짜가 올바르지 않습니다.", MsgBoxType_enum.OKOnly, MessageType_enum.Warning)
                                Exit Sub
                            End If
                            ' The string parts are converted implicitly to Integer, so non-numeric
                            ' parts throw and are reported by the Catch block.
                            d_date = New Date(lastDate(0), lastDate(1), lastDate(2))
                        Else
                            Dim lyear As String
                            Dim lmonth As String
                            Dim lday As String
                            lyear = mSetDate.Substring(0, 4)
                            lmonth = mSetDate.Substring(4, 2)
                            lday = mSetDate.Substring(6, 2)

                            d_date = New Date(lyear, lmonth, lday)
                        End If

                        .SetDate(d_date)
                        d_date = Nothing
                    End If
                End If
                ' With the default "1753-01-01", the split gives three parts, so the popup cannot
                ' go earlier than 1 January 1753.
                If Not mInitialDate = "" Then
                    If Not NoCheck(mInitialDate) Then
                        lastDate = mInitialDate.Split(New Char() {"-"c})

                        If lastDate.Length <> 3 Then
                            Czz_Ctl_Message.DisplayMsg("날짜가 올바르지 않습니다.", MsgBoxType_enum.OKOnly, MessageType_enum.Warning)
                            Exit Sub
                        End If
                        d_date = New Date(lastDate(0), lastDate(1), lastDate(2))
                    Else
                        Dim lyear As String
                        Dim lmonth As String
                        Dim lday As String
                        lyear = mInitialDate.Substring(0, 4)
                        lmonth = mInitialDate.Substring(4, 2)
                        lday = mInitialDate.Substring(6, 2)

                        d_date = New Date(lyear, lmonth, lday)
                    End If

                    .MinDate = d_date
                    d_date = Nothing
                End If
                ' Passes the format so the popup can match what is selectable to the year,
                ' year-month or full-date mode.
                .setCalSetting(mDateFormat)
            End With
            ' FixedPoint anchors the popup at the button. MousePoint, or a ManualPoint with no
            ' control, uses the cursor. Otherwise the assigned control's screen position is used.
            If mDialoPosition = DialogPosition_enum.FixedPoint Then
                Dim pos As Point = UILibrary.ControlPositionatScreen(btnOpenCalen)
                btnLocX = pos.X
                btnLoxY = pos.Y
            ElseIf mDialoPosition = DialogPosition_enum.MousePoint OrElse _ControlforDialogPosition Is Nothing Then
                btnLocX = Cursor.Position.X
                btnLoxY = Cursor.Position.Y
            Else
                Dim pos As New Point
                pos = UILibrary.ControlPositionatScreen(_ControlforDialogPosition)
                btnLocX = pos.X
                btnLoxY = pos.Y
            End If

            Dim scsize As Rectangle = UILibrary.GetScreenSize()

            ' X and Y are the room left after placing the popup at the anchor, keeping margins of
            ' 2 pixels on the right and 27 at the bottom. For example, a screen 1920 wide, a popup
            ' 300 wide and an anchor at x 1800 give 1920 - 2100 - 2 = -182.
            X = scsize.Width - (cal.Width + btnLocX) - 2
            Y = scsize.Height - (cal.Height + btnLoxY) - 27

            If X > 0 And Y > 0 Then
                cal.SetBounds(btnLocX, btnLoxY, cal.Width, cal.Height)
            End If

            If X < 0 Then
                ' The popup is shifted left by the overflow. In the example above, 1800 - 182 =
                ' 1618, so its right edge lands at 1918, and a result below zero is clamped to the
                ' screen's left edge.
                X = btnLocX + X
                If X < 0 Then
                    X = 0
                End If
                cal.SetBounds(X, btnLoxY, cal.Width, cal.Height)
                ' The shifted X is kept so that the vertical correction below reuses it instead of
                ' the original anchor.
                btnLocX = X
            End If

            If Y < 0 Then
                ' The same shift applies vertically, moving the popup up just enough to keep the
                ' 27-pixel bottom margin, and never above the top of the screen.
                Y = btnLoxY + Y
                If Y < 0 Then
                    Y = 0
                End If
                cal.SetBounds(btnLocX, Y, cal.Width, cal.Height)
            End If

            If cal.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Set before the text is assigned, so the TextChanged this assignment causes
                ' raises CalendarTextChanged and marks Modified.
                mCalendarTextChange = True
                mYear = cal.SelectionStart.Year.ToString
                mMonth = cal.SelectionStart.Month.ToString
                ' Month and day are zero-padded to two digits so that mDates keeps the fixed
                ' offsets the reopen path relies on. For example, March 5 becomes "03" and "05".
                If mMonth.Length = 1 Then mMonth = "0" & mMonth
                mDay = cal.SelectionStart.Day.ToString
                If mDay.Length = 1 Then mDay = "0" & mDay

                If mDateFormat = DateFormat_enum.YYYY_MM_DD Then
                    ' In full-date mode the text colour marks the weekday: blue for Saturday, red
                    ' for Sunday and the normal window text colour otherwise. The other formats
                    ' leave the colour unchanged.
                    If cal.SelectionStart.DayOfWeek = DayOfWeek.Saturday Then
                        txtCalendar.ForeColor = Color.Blue
                    ElseIf cal.SelectionStart.DayOfWeek = DayOfWeek.Sunday Then
                        txtCalendar.ForeColor = Color.Red
                    Else : txtCalendar.ForeColor = SystemColors.WindowText
                    End If
                    mDates = mYear & mMonth & mDay
                ElseIf mDateFormat = DateFormat_enum.YYYY_MM Then
                    mDates = mYear & mMonth
                ElseIf mDateFormat = DateFormat_enum.YYYY Then
                    mDates = mYear
                End If

                mDateType = cal.SelectionStart

                Dim _UpData As New DataFormatNewEum
                ' The delimited text is produced by this helper from the popup, the delimiter and
                ' the format, not by ValidationCheck, and the text box is then set to mDateValue.
                _UpData.FormatProcess(cal, mDateValue, mDataFormat_Deliminate, mDateFormat)

                txtCalendar.Text = mDateValue
                mCalendarTextChange = False
            End If
            txtCalendar.Focus()
            cal.Dispose()
        Catch ex As Exception
            ' Errors while building dates or opening the popup are shown as a message instead of
            ' propagating to the caller.
            Czz_Ctl_Message.DisplayMsg(ex)
        Finally
            If cal IsNot Nothing Then cal.Dispose()
        End Try

        ' Raised after the popup closes whether a date was picked or the dialog was cancelled, and
        ' also after a caught error. It is not raised when an invalid SetDate or InitialDate ends
        ' the method early.
        RaiseEvent AfterCalendarClosed(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Resets the stored date parts but not Modified or the text colour. Because
    ''' txtCalendar.Clear() is a code change, TextChanged does not raise CalendarTextChanged.
    ''' </summary>
    Public Sub Clear()
        txtCalendar.Clear()
        mYear = ""
        mMonth = ""
        mDay = ""
        mDates = ""
        mDateValue = ""
        mDateType = Nothing
    End Sub

    ''' <summary>
    ''' Keeps only characters Char.IsNumber accepts, dropping delimiters and spaces. For example,
    ''' "2024.03.05" becomes "20240305".
    ''' </summary>
    Private Function RetrunOnlyNumeric(ByVal pData As String) As String
        Dim lLoop As Integer
        Dim rtnString As String = ""

        For lLoop = 0 To pData.Length - 1
            If Char.IsNumber(pData.Chars(lLoop)) Then
                rtnString += pData.Chars(lLoop)
            End If
        Next

        Return rtnString
    End Function

    ''' <summary>
    ''' Returns True after showing a message and reselecting the text when the length does not match
    ''' the format. Text made only of digits must be 8, 6 or 4 long; text with any non-digit must be
    ''' 10, 7 or 4 long. A passing check falls through and returns the default False.
    ''' </summary>
    Private Function DeliminateCheck() As Boolean
        If mDateFormat = DateFormat_enum.YYYY_MM_DD Then
            If NoCheck(txtCalendar.Text) Then         '구분자 없음
                If txtCalendar.Text.Length <> 8 Then
                    Czz_Ctl_Message.DisplayMsg("년월일(YYYYMMDD) 형식으로 입력되어야 합니다.!")
                    txtCalendar.SelectAll()
                    txtCalendar.Focus()
                    Return True
                Else
                End If
            Else
                If txtCalendar.Text.Length <> 10 Then
                    Czz_Ctl_Message.DisplayMsg("년월일(YYYY_MM_DD) 형식으로 입력되어야 합니다.!")
                    txtCalendar.SelectAll()
                    txtCalendar.Focus()
                    Return True
                Else
                End If
            End If
        ElseIf mDateFormat = DateFormat_enum.YYYY_MM Then
            If NoCheck(txtCalendar.Text) Then         '구분자 없음
                If txtCalendar.Text.Length <> 6 Then
                    Czz_Ctl_Message.DisplayMsg("년월(YYYYMM) 형식으로 입력되어야 합니다.!")
                    txtCalendar.SelectAll()
                    txtCalendar.Focus()
                    Return True
                Else
                End If
            Else
                If txtCalendar.Text.Length <> 7 Then
                    Czz_Ctl_Message.DisplayMsg("년월(YYYY_MM) 형식으로 입력되어야 합니다.!")
                    txtCalendar.SelectAll()
                    txtCalendar.Focus()
                    Return True
                Else
                End If
            End If
        Else
            If mDateFormat = DateFormat_enum.YYYY Then
                If txtCalendar.Text.Length <> 4 Then
                    Czz_Ctl_Message.DisplayMsg("년도(YYYY) 형식으로 입력되어야 합니다.!")
                    txtCalendar.SelectAll()
                    txtCalendar.Focus()
                    Return True
                Else
                End If
            Else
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

        ' Every stored part is cleared first, so an empty or rejected text leaves Year, Month,
        ' Day, DateText, DateValue and DateType empty rather than stale.
        mYear = "" : mMonth = "" : mDay = "" : mDates = "" : mDateValue = "" : mDateType = Nothing

        '빈값은 검사하지 않는다.
        If txtCalendar.Text.Trim() = "" Then Exit Sub

        '길이/구분자 체크
        If DeliminateCheck() = True Then Exit Sub

        ' Length is checked before the digits are extracted. A 10-character text such as
        ' "2024-3-5xx" passes the length rule but yields only "202435", so the Substring call
        ' throws and the warning path runs.
        strNumber = RetrunOnlyNumeric(txtCalendar.Text)
        Try
            If mDateFormat = DateFormat_enum.YYYY_MM_DD Then
                ' The Date constructor rejects impossible dates. For example, "2023-02-30" throws
                ' here and is reported as an invalid date.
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

        ' The parts are reformatted with fixed widths. For example, "2024/3/05" with Hyphen
        ' becomes year "2024", month "03" and day "05".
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

        If mDateFormat = DateFormat_enum.YYYY_MM_DD Then
            mDates = mYear & mMonth & mDay
            ' Continuing the example, mDates becomes "20240305" and mDateValue "2024-03-05". With
            ' None, both are the same eight digits.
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

    Public Function ConvertToFormat(ByVal _date As String) As String
        ' Expects a hyphen-separated date. In year-month mode, an input without a hyphen has no
        ' second part and throws an index error.
        Dim pDate As String() = _date.Split(New Char() {"-"c})

        If mDateFormat = DateFormat_enum.YYYY_MM_DD Then
            Return _date
        ElseIf mDateFormat = DateFormat_enum.YYYY_MM Then
            Return pDate(0) & "-" & pDate(1)
        ElseIf mDateFormat = DateFormat_enum.YYYY Then
            ' Only the year-only branch also selects the text and gives the text box focus.
            txtCalendar.SelectAll()
            txtCalendar.Focus()
            Return pDate(0)
        Else
            Throw New Exception("DateFormat이 지정되지 않았습니다.")
        End If
    End Function

    ''' <summary>
    ''' Returns True when every character is numeric, meaning no delimiter was typed. An empty
    ''' string also returns True, since zero digits equals its length of zero.
    ''' </summary>
    Private Function NoCheck(ByVal caltext As String) As Boolean
        Dim num_ok As Integer = 0
        For ii As Integer = 0 To caltext.Length - 1

            If Char.IsNumber(caltext.Chars(ii)) Then
                num_ok += 1
            End If
        Next

        If num_ok = caltext.Length Then
            Return True
        Else
            Return False
        End If
    End Function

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
        ' F1 opens the popup from the text box only while the button is enabled, so DataEnabled
        ' and CalendarEnabled also block the key.
        If e.KeyCode = System.Windows.Forms.Keys.F1 AndAlso btnOpenCalen.Enabled Then
            btnOpenCalen_Click(btnOpenCalen, New EventArgs)
        End If
    End Sub

#End Region

    Private Sub btnOpenCalen_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOpenCalen.MouseUp
        ' After a click, the button shows its hover image again because the pointer is still over
        ' it.
        btnOpenCalen.BackgroundImage = My.Resources.버튼_캘린더_오버

    End Sub

    Private Sub btnOpenCalen_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpenCalen.MouseLeave
        btnOpenCalen.BackgroundImage = My.Resources.버튼_캘린더_기본
    End Sub

    Private Sub btnOpenCalen_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpenCalen.MouseEnter
        btnOpenCalen.BackgroundImage = My.Resources.버튼_캘린더_히트

    End Sub

    Private Sub btnOpenCalen_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btnOpenCalen.MouseDown
        btnOpenCalen.BackgroundImage = My.Resources.버튼_캘린더_히트

    End Sub

    Private Sub txtCalendar_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCalendar.LostFocus
        ' Forwarded as a separate event from the Leave handler, so subscribers get focus loss
        ' without validation running.
        RaiseEvent CalendarLostFocus(Me, e)


    End Sub
End Class
