' Provides a button-driven date picker control that opens a modal CalendarForm, lets the user pick
' a day, month or year, and stores the pick as separate year, month and day strings, an
' undelimited digit string, a delimited display string and a DateTime. Dates enter either through
' SetDate, which validates and decodes at once, or through the button or OpenCalendar, which read
' SetDate and InitialDate to seed the picker and its lower bound. Both paths write the same shared
' fields mYear, mMonth, mDay, mDates and mDateValue, and both format them from the current
' DateFormat and Deliminate, so those two should be set before SetDate is assigned or the dialog
' is opened. BeforeCalendarOpen fires before any setting is read, and AfterCalendarClosed fires
' after the dialog has closed.
Option Explicit On

Imports Milaria.Library

'**************************************************************************************************
'제  목) 전표 업무 Calendar Control
'설  명) 내부적으로 달력 사이즈 조절하는 부분이 있음.
'**************************************************************************************************'
<System.Drawing.ToolboxBitmap(GetType(Czz_Ctl_Calendar), "Milaria.Common.Czz_Ctl_Calendar.gif")> _
Public Class Czz_Ctl_Calendar

#Region "Enums"

    ''' <summary>
    ''' Each value is stored as its integer text in mDataFormat_Deliminate, so these numbers are
    ''' what DecodeDate and the dialog's formatting compare against.
    ''' </summary>
    Public Enum DateFormat_Deliminate_enum
        None = 0
        Hyphen = 1
        Slash = 2
        Point = 3
    End Enum

    'Date Format을 결정한다.
    Public Enum DateFormat_enum
        ''' <summary>
        ''' Each value is kept as text in mDateFormat; only format 0 leaves the day grid usable,
        ''' while 1 and 2 shrink the dialog and disable the grid.
        ''' </summary>
        YYYY_MM_DD = 0
        YYYY_MM = 1
        YYYY = 2
    End Enum

    'Dialog Position Enum을 결정한다.
    Public Enum DialogPosition_enum
        ''' <summary>
        ''' MousePoint opens the dialog at the cursor and FixedPoint at the button's screen
        ''' position; either start point is then pulled back onto the screen if the dialog would
        ''' overflow it.
        ''' </summary>
        MousePoint = 0
        FixedPoint = 1
    End Enum

#End Region 'Enums

#Region "Member Variables"

    '<field>출력할 날짜의 포맷</field>
    Private mDateFormat As String = CStr(DateFormat_enum.YYYY_MM_DD)
    ''' <summary>
    ''' Both format fields hold the enum's integer as a string, for example "0" or "1". Comparisons
    ''' with enum values convert the string to a number, and Select Case compares it with CStr of
    ''' the enum, so both forms agree only while the text is exactly the decimal integer.
    ''' </summary>
    Private mDataFormat_Deliminate As String = CStr(DateFormat_Deliminate_enum.Hyphen)

    '<field>출력할 날짜의 형태</field>
    Private mDates As String = Nothing            'YYYYMMDD
    Private mDateFont As New Font("굴림", 12, FontStyle.Regular, GraphicsUnit.Point, CType(129, Byte))
    ''' <summary>
    ''' Display string built with the separator chosen by Deliminate; for the year-only format it is
    ''' the bare year whatever the separator.
    ''' </summary>
    Private mDateValue As String = Nothing
    Private mOutput As Control = Nothing
    Private mYear As String = Nothing
    Private mMonth As String = Nothing
    Private mDay As String = Nothing
    Private mCalendarEnabled As Boolean = False
    Private mColor As Color = Color.Black
    Private mSetDate As String = ""
    ''' <summary>
    ''' Full DateTime of the last dialog pick, day included even when the format drops it; Clear
    ''' resets it to the DateTime default.
    ''' </summary>
    Private mDateType As DateTime
    Private mCalendarVisible As Boolean = True
    ''' <summary>
    ''' Default lower bound applied to the picker's MinDate; it must be in one of the two forms
    ''' CheckValidation accepts.
    ''' </summary>
    Private mInitialDate As String = "1753-01-01"
    Private mDialoPosition As DialogPosition_enum = DialogPosition_enum.FixedPoint

#End Region 'Member Variables

#Region "Events"

    'KO:AfterCalendarClosed 이벤트는 달력이 닫힌 후에 발생한다.
    <System.ComponentModel.Browsable(True), System.ComponentModel.Description("카렌다 입력후에 발생 이벤트"), System.ComponentModel.Category("_GARTAREX")> _
    Public Event AfterCalendarClosed As EventHandler
    'KO:BeforeCalendarOpen 이벤트는 달력이 화면에 표시되기 전에 발생한다.
    <System.ComponentModel.Description("카렌다 입력전에 발생 이벤트"), System.ComponentModel.Browsable(True), System.ComponentModel.Category("_GARTAREX")> _
    Public Event BeforeCalendarOpen As EventHandler

#End Region 'Events

#Region "Property"

    'DialoPostion을 설정한다.
    <System.ComponentModel.Description("DialogPosition을 설정한다."), System.ComponentModel.Category("_Milaria.동작"), System.ComponentModel.Browsable(True)> _
Public Property DialogPosition() As DialogPosition_enum
        Get
            Return mDialoPosition
        End Get
        Set(ByVal Value As DialogPosition_enum)
            mDialoPosition = Value
        End Set
    End Property

    '<summary>BackColor를 설정한다.</summary>
    <System.ComponentModel.Description("버튼 BackColor를 설정한다."), System.ComponentModel.Category("_Milaria.디자인"), System.ComponentModel.Browsable(True)> _
Public Property ButtonBackColor() As Color
        Get
            Return btnOpenCalendar.BackColor
        End Get
        Set(ByVal Value As Color)
            btnOpenCalendar.BackColor = Value
        End Set
    End Property

    '허용가능한 날짜의 초기값
    <System.ComponentModel.Description("허용가능한 날짜의 초기값을 설정한다."), System.ComponentModel.Category("_Milaria.날짜"), System.ComponentModel.Browsable(True)> _
Public Property InitialDate() As String
        Get
            Return Me.mInitialDate
        End Get
        Set(ByVal Value As String)
            ' A malformed value throws here before the field changes, so a bad assignment leaves
            ' the previous bound in place.
            CheckValidation(Value)
            Me.mInitialDate = Value
        End Set
    End Property

    'YYYY-MM-DD를 입력했을때 달력 출력할것인지의 결정
    <System.ComponentModel.Description("YYYY_MM_DD를 설정했을때 카렌다를 보여줄것인지의 여부."), System.ComponentModel.Category("_Milaria.동작"), System.ComponentModel.Browsable(True)> _
    Public Property CalendarVisible() As Boolean
        Get
            Return mCalendarVisible
        End Get
        Set(ByVal Value As Boolean)
            mCalendarVisible = Value
        End Set
    End Property

    'DateType을 리턴한다.
    <System.ComponentModel.Description("DateType을 리턴한다."), System.ComponentModel.Category("_GARTAREX"), System.ComponentModel.Browsable(False)> _
Public Property DateType() As DateTime
        Get
            Return mDateType
        End Get
        Set(ByVal Value As DateTime)
            mDateType = Value
        End Set
    End Property

    'AutoTab 여부속성
    <System.ComponentModel.Description("Tab Focus를 받을지의 여부"), System.ComponentModel.Category("_Milaria.동작"), System.ComponentModel.Browsable(True)> _
Public Property AutoTab() As Boolean
        Get
            Return btnOpenCalendar.TabStop
        End Get
        Set(ByVal Value As Boolean)
            btnOpenCalendar.TabStop = Value
        End Set
    End Property

    'KO:열리는 달력의 날짜 셋팅
    <System.ComponentModel.Description("Open되는 달력의 날짜를 셋팅한다."), System.ComponentModel.Category("_Milaria.날짜"), System.ComponentModel.Browsable(True)> _
    Public Property SetDate() As String
        Get
            Return mSetDate
        End Get
        Set(ByVal Value As String)
            ' Validation runs before assignment and decoding, so an invalid string throws and
            ' leaves mSetDate and the decoded parts untouched.
            CheckValidation(Value)
            mSetDate = Value
            ' Decoding uses DateFormat and Deliminate as they are at this moment; changing them
            ' afterwards does not refresh Year, Month, Day, DateText or DateValue until SetDate is
            ' assigned again. An empty string clears those values through Clear.
            DecodeDate(mSetDate)
        End Set
    End Property

    '<summary>출력되어진 Date가져오기.</summary>
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property DateValue() As String
        Get
            Return mDateValue
        End Get
    End Property

    'Date 폰트 컬러설정
    <System.ComponentModel.Description("폰트 컬러설정"), System.ComponentModel.Category("_Milaria.디자인"), System.ComponentModel.Browsable(True)> _
    Public Property FontColor() As Color
        Get
            Return Me.mColor
        End Get
        Set(ByVal Value As Color)
            Me.mColor = Value
        End Set
    End Property

    'KO:출력되어진 Year가져오기
    <System.ComponentModel.Browsable(False)> _
   Public ReadOnly Property Year() As String
        Get
            Return mYear
        End Get
    End Property

    'KO:출력되어진 Month가져오기
    <System.ComponentModel.Browsable(False)> _
   Public ReadOnly Property Month() As String
        Get
            Return mMonth
        End Get
    End Property

    'KO:출력되어진 Day가져오기
    <System.ComponentModel.Browsable(False)> _
   Public ReadOnly Property Day() As String
        Get
            Return mDay
        End Get
    End Property

    'KO:출력할 날짜의 포맷
    <System.ComponentModel.Description("출력할 날짜의 포맷을 결정한다."), System.ComponentModel.Category("_Milaria.날짜"), System.ComponentModel.Browsable(True)> _
    Public Property DateFormat() As DateFormat_enum
        Get
            ' The stored text converts to Integer and from there implicitly to the enum.
            Return CType(mDateFormat, Integer)
        End Get
        Set(ByVal Value As DateFormat_enum)
            mDateFormat = CStr(CInt(Value))
        End Set
    End Property

    'KO:날짜를 구별하는 구분자
    <System.ComponentModel.Description("날짜를 구별하는 구분자를 선택한다."), System.ComponentModel.Category("_Milaria.날짜"), System.ComponentModel.Browsable(True)> _
Public Property Deliminate() As DateFormat_Deliminate_enum
        Get
            Return CType(mDataFormat_Deliminate, Integer)
        End Get
        Set(ByVal Value As DateFormat_Deliminate_enum)
            mDataFormat_Deliminate = CStr(CInt(Value))
        End Set
    End Property

    '<summary>Datas가져오기</summary>
    <System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property DateText() As String
        Get
            Return mDates
        End Get
    End Property

    'KO:프로퍼티 아우트풋
    <System.ComponentModel.Browsable(False)> _
    Public Property Output() As Control
        Get
            Return mOutput
        End Get
        Set(ByVal Value As Control)
            mOutput = Value
        End Set
    End Property

    'KO:Date 폰트를 설정한다.
    <System.ComponentModel.Description("날짜 폰트를 설정한다."), System.ComponentModel.Category("_Milaria.디자인"), System.ComponentModel.Browsable(False)> _
Public Property DateFont() As Font
        Get
            Return mDateFont
        End Get
        Set(ByVal Value As Font)
            mDateFont = Value
        End Set
    End Property

#End Region 'Property

#Region "Public Methods"

    '<summary>달력 호출 함수</summary>
    Public Sub OpenCalendar()
        ' Runs the same handler as a button click, so both events fire and the call blocks until
        ' the modal dialog closes.
        btnOpenCalendar_Click(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Returns True when every character is numeric, which sends callers to the fixed-position
    ''' eight-digit parse; anything else takes the hyphen-split parse. An empty string also returns
    ''' True because a count of zero equals a length of zero, so callers test for empty first.
    ''' </summary>
    Private Function NoCheck(ByVal caltext As String) As Boolean
        Dim nSu As Integer = 0, j As Integer = 0
        For nSu = 0 To caltext.Length - 1
            If Char.IsNumber(caltext.Chars(nSu)) = True Then
                j += 1
            End If
        Next

        If j = caltext.Length Then
            Return True
        End If
        Return False
    End Function

    'KO:변수값을 다시 초기화함
    Public Sub Clear()
        ' mSetDate and mInitialDate are left as they are, so the next opening still starts from
        ' the previous SetDate.
        mYear = ""
        mMonth = ""
        mDay = ""
        mDates = ""
        mDateValue = ""
        ' Nothing for a DateTime is its default value, DateTime.MinValue.
        mDateType = Nothing
    End Sub

#End Region 'Public Methods

#Region "Private Methods"

    'validation check
    Private Sub CheckValidation(ByVal psDate As String)
        ' Parses only to prove the string is a real date: eight digits read as a four-digit year,
        ' two-digit month and two-digit day, or three hyphen-separated numbers. The DateTime
        ' constructor throws on an impossible date such as day 31 in a 30-day month, and every
        ' failure, including Substring on fewer than eight digits or CInt on a non-number, is
        ' rethrown as one exception with the cause as its inner exception. VB compares Nothing as
        ' equal to an empty string, so both pass without checks.
        Try
            Dim dtReturn As DateTime
            If psDate <> "" Then
                If NoCheck(psDate) = True Then
                    Dim strYY As String = psDate.Substring(0, 4)
                    Dim strMM As String = psDate.Substring(4, 2)
                    Dim strDD As String = psDate.Substring(6, 2)
                    dtReturn = New DateTime(CInt(strYY), CInt(strMM), CInt(strDD))
                Else
                    Dim strSpr() As String = psDate.Split(CChar("-"))
                    ' A value written with slashes or points splits into a single part and is
                    ' rejected here, so hyphen is the only separator accepted on input.
                    If strSpr.Length <> 3 Then Throw New Exception("올바른 Date 값을 넣지않았습니다.")
                    dtReturn = New DateTime(CInt(strSpr(0)), CInt(strSpr(1)), CInt(strSpr(2)))
                End If
                dtReturn = Nothing
            End If
        Catch ex As Exception
            Throw New Exception("올바른 Date 값을 넣지않았습니다.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Parses the same two input forms as CheckValidation, then rebuilds Year, Month, Day, DateText
    ''' and DateValue for the current formats; an empty input resets them through Clear instead.
    ''' </summary>
    Private Sub DecodeDate(ByVal psDate As String)
        Try
            If psDate <> "" Then
                Dim dtReturn As DateTime
                If NoCheck(psDate) = True Then
                    Dim strYY As String = psDate.Substring(0, 4)
                    Dim strMM As String = psDate.Substring(4, 2)
                    Dim strDD As String = psDate.Substring(6, 2)
                    dtReturn = New DateTime(CInt(strYY), CInt(strMM), CInt(strDD))
                Else
                    Dim strSpr() As String = psDate.Split(CChar("-"))
                    If strSpr.Length <> 3 Then Throw New Exception("올바른 Date 값을 넣지않았습니다.")
                    dtReturn = New DateTime(CInt(strSpr(0)), CInt(strSpr(1)), CInt(strSpr(2)))
                End If

                mYear = CStr(dtReturn.Year)
                ' Pads by prefixing "0" and keeping the last two characters: month 3 becomes "03"
                ' and stays "03", while month 12 becomes "012" and then "12".
                mMonth = "0" + CStr(dtReturn.Month)
                mDay = "0" + CStr(dtReturn.Day)
                mMonth = mMonth.Substring(mMonth.Length - 2, 2)
                mDay = mDay.Substring(mDay.Length - 2, 2)

                ' The string field is compared with an enum value, which VB resolves numerically,
                ' so "1" matches YYYY_MM.
                If mDateFormat = DateFormat_enum.YYYY_MM_DD Then
                    mDates = mYear + mMonth + mDay
                ElseIf mDateFormat = DateFormat_enum.YYYY_MM Then
                    mDates = mYear + mMonth
                ElseIf mDateFormat = DateFormat_enum.YYYY Then
                    mDates = mYear
                End If

                dtReturn = Nothing

                'Deliminate에서 조절
                If mDataFormat_Deliminate = DateFormat_Deliminate_enum.None Then
                    ' None reuses the undelimited mDates; for the other separators the year-only
                    ' format still yields the same four digits, so only the formats with a month
                    ' are affected.
                    mDateValue = mDates
                ElseIf mDataFormat_Deliminate = DateFormat_Deliminate_enum.Hyphen Then
                    If mDateFormat = DateFormat_enum.YYYY_MM_DD Then
                        mDateValue = mYear + "-" + mMonth + "-" + mDay
                    ElseIf mDateFormat = DateFormat_enum.YYYY_MM Then
                        mDateValue = mYear + "-" + mMonth
                    ElseIf mDateFormat = DateFormat_enum.YYYY Then
                        mDateValue = mYear
                    End If

                ElseIf mDataFormat_Deliminate = DateFormat_Deliminate_enum.Slash Then
                    If mDateFormat = DateFormat_enum.YYYY_MM_DD Then
                        mDateValue = mYear + "/" + mMonth + "/" + mDay
                    ElseIf mDateFormat = DateFormat_enum.YYYY_MM Then
                        mDateValue = mYear + "/" + mMonth
                    ElseIf mDateFormat = DateFormat_enum.YYYY Then
                        mDateValue = mYear
                    End If
                ElseIf mDataFormat_Deliminate = DateFormat_Deliminate_enum.Point Then
                    If mDateFormat = DateFormat_enum.YYYY_MM_DD Then
                        mDateValue = mYear + "." + mMonth + "." + mDay
                    ElseIf mDateFormat = DateFormat_enum.YYYY_MM Then
                        mDateValue = mYear + "." + mMonth
                    ElseIf mDateFormat = DateFormat_enum.YYYY Then
                        mDateValue = mYear
                    End If
                End If
            Else
                Clear()
            End If
        Catch ex As Exception
            ' The parse failure is kept as the inner exception of the rethrown one.
            Throw New Exception("올바른 Date 값을 넣지않았습니다.", ex)
        End Try
    End Sub

    '달력 Click 이벤트
    Private Sub btnOpenCalendar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenCalendar.Click
        Try
            ' A new dialog is built on each opening, so nothing set on it carries over to the
            ' next.
            Dim calendarForm As New CalendarForm
            Dim iCalWid, iCalHei, iCalXPos, iCalYPos, iStartLeft, iStartTop As Integer
            iCalWid = 0 : iCalHei = 0
            Dim dtTime As New DateTime
            ' Raised before SetDate and InitialDate are read, so a handler can still change them
            ' for this opening.
            RaiseEvent BeforeCalendarOpen(Me, e)
            ' 달력의 초기 값을 설정한다.
            If Me.mSetDate <> "" Then
                If NoCheck(mSetDate) = True Then
                    Dim strYY As String = mSetDate.Substring(0, 4)
                    Dim strMM As String = mSetDate.Substring(4, 2)
                    Dim strDD As String = mSetDate.Substring(6, 2)
                    dtTime = New DateTime(CInt(strYY), CInt(strMM), CInt(strDD))
                Else
                    Dim strSpr() As String = mSetDate.Split(CChar("-"))
                    If strSpr.Length <> 3 Then
                        ' Returns right after the message, before the dialog is shown and before
                        ' AfterCalendarClosed is raised.
                        Czz_Ctl_Message.DisplayMsg("올바른 Date 값을 넣지않았습니다.", MsgBoxType_enum.vbOKOnly, MessageType_enum.PurchasePrice_Price_Confirm)
                        Exit Sub
                    End If
                    dtTime = New DateTime(CInt(strSpr(0)), CInt(strSpr(1)), CInt(strSpr(2)))
                End If
                calendarForm.monthCalendar1.SetDate(dtTime)
                calendarForm.monthCalendar1.TodayDate = dtTime
                dtTime = Nothing
            End If

            ' 허용 가능한 날짜의 최소 한계값을 설정한다.
            If Me.mInitialDate <> "" Then
                If NoCheck(Me.mInitialDate) = True Then
                    Dim strYY As String = Me.mInitialDate.Substring(0, 4)
                    Dim strMM As String = Me.mInitialDate.Substring(4, 2)
                    Dim strDD As String = Me.mInitialDate.Substring(6, 2)
                    dtTime = New DateTime(CInt(strYY), CInt(strMM), CInt(strDD))
                Else
                    Dim strSpr() As String = Me.mInitialDate.Split(CChar("-"))
                    If strSpr.Length <> 3 Then
                        Czz_Ctl_Message.DisplayMsg("올바른 Date 값을 넣지않았습니다.", MsgBoxType_enum.vbOKOnly, MessageType_enum.PurchasePrice_Price_Confirm)
                        Exit Sub
                    End If
                    dtTime = New DateTime(CInt(strSpr(0)), CInt(strSpr(1)), CInt(strSpr(2)))
                End If
                calendarForm.monthCalendar1.MinDate = dtTime
                dtTime = Nothing
            End If

            ' The month and year formats shrink the dialog to 163 by 87 and show the OK and Cancel
            ' buttons; the day format keeps the dialog's own size and buttons.
            Select Case Me.mDateFormat
                Case CStr(DateFormat_enum.YYYY)
                    calendarForm.Size = New System.Drawing.Size(163, 87)
                    calendarForm.btnOK1.Visible = True : calendarForm.btnCancel1.Visible = True
                Case CStr(DateFormat_enum.YYYY_MM)
                    calendarForm.Size = New System.Drawing.Size(163, 87)
                    calendarForm.btnOK1.Visible = True : calendarForm.btnCancel1.Visible = True
                Case CStr(DateFormat_enum.YYYY_MM_DD)
            End Select

            'KO:달력 가리기/ 단 월달력은 가리지않는다.
            If Me.mCalendarVisible = False And _
                    Me.mDateFormat <> DateFormat_enum.YYYY_MM_DD Then

                ' CalendarVisible only takes effect for the month and year formats; with the day
                ' format the grid is always shown.
                calendarForm.monthCalendar1.Visible = False
                calendarForm.monthCalendar1.Visible = False
            End If

            'KO:[월달력] 년/월 텍스트 박스를 사용하지 않음
            If mDateFormat = DateFormat_enum.YYYY Then
                ' The year-only layout moves and enlarges the header label and hides the month
                ' arrows, since only the year is chosen.
                calendarForm.lblDisplay.Location = New Point(56, 7)
                calendarForm.lblDisplay.Size = New System.Drawing.Size(45, 16)
                calendarForm.lblDisplay.Font = New System.Drawing.Font("굴림", 10, FontStyle.Bold, GraphicsUnit.Point, CType(129, Byte))
                calendarForm.btnBeforeMonth.Visible = False
                calendarForm.btnNextMonth.Visible = False
            End If
            'KO:일 달력은 사용하지 않으므로 <,># 버튼 출력한다.
            If mDateFormat = DateFormat_enum.YYYY_MM Then
                ' In the month and year formats the grid stays visible but is disabled and greyed;
                ' the year format also disables the month arrows, which are already hidden above.
                calendarForm.monthCalendar1.Enabled = False
                calendarForm.monthCalendar1.BackColor = SystemColors.Control
            ElseIf mDateFormat = DateFormat_enum.YYYY Then
                calendarForm.monthCalendar1.Enabled = False
                calendarForm.monthCalendar1.BackColor = SystemColors.Control
                calendarForm.btnBeforeMonth.Enabled = False
                calendarForm.btnNextMonth.Enabled = False
            End If

            ' The header shows the year and month of the current selection with the month padded
            ' to two digits, so month 7 appears as "07".
            Dim strCurYear As String = calendarForm.monthCalendar1.SelectionStart.Year.ToString
            Dim strCurMonth As String = calendarForm.monthCalendar1.SelectionStart.Month.ToString

            If strCurMonth.Length = 1 Then strCurMonth = "0" + strCurMonth

            calendarForm.lblDisplay.Text = strCurYear + "-" + strCurMonth

            ' Chooses the dialog's top-left corner: the button's screen point in FixedPoint mode,
            ' the cursor position otherwise.
            If Me.mDialoPosition = DialogPosition_enum.FixedPoint Then
                Dim myPoint As Point = Milaria.Library.UILibrary.ControlPositionatScreen(btnOpenCalendar)
                iStartLeft = myPoint.X
                iStartTop = myPoint.Y
            Else
                iStartLeft = System.Windows.Forms.Cursor.Position.X
                iStartTop = System.Windows.Forms.Cursor.Position.Y
            End If

            Dim screenSize As Rectangle = Milaria.Library.UILibrary.GetScreenSize()
            ' Room left to the right and below once the dialog sits at the start point, less
            ' margins of 2 and 27 pixels. Example: screen width 1024, dialog width 163 and start
            ' left 900 give 1024 - 1063 - 2 = -41.
            iCalWid = screenSize.Width - (calendarForm.Width + iStartLeft) - 2
            iCalHei = screenSize.Height - (calendarForm.Height + iStartTop) - 27

            ' The start point is used as is only when both values are positive; a value of exactly
            ' zero on one axis skips this call, and if the other axis has no overflow either, no
            ' bounds are set at all.
            If iCalWid > 0 And iCalHei > 0 Then
                calendarForm.SetBounds(iStartLeft, iStartTop, calendarForm.Width, calendarForm.Height)
            End If

            If iCalWid < 0 Then
                ' Shifts left by the overflow and clamps at zero, so the -41 above gives a left
                ' edge of 859. The adjusted left is kept so the vertical correction below does not
                ' undo it.
                iCalXPos = iStartLeft + iCalWid
                If iCalXPos < 0 Then iCalXPos = 0
                calendarForm.SetBounds(iCalXPos, iStartTop, calendarForm.Width, calendarForm.Height)
                iStartLeft = iCalXPos
            End If

            If iCalHei < 0 Then
                ' The same correction vertically: screen height 768, dialog height 87 and start
                ' top 700 give 768 - 787 - 27 = -46 and a top edge of 654.
                iCalYPos = iStartTop + iCalHei
                If iCalYPos < 0 Then iCalYPos = 0
                calendarForm.SetBounds(iStartLeft, iCalYPos, calendarForm.Width, calendarForm.Height)
            End If

            ' Only OK updates the stored values; any other result leaves the previous date intact.
            If calendarForm.ShowDialog() = DialogResult.OK Then
                ' Month and day get the same two-digit padding as the header.
                mYear = calendarForm.monthCalendar1.SelectionStart.Year.ToString
                mMonth = calendarForm.monthCalendar1.SelectionStart.Month.ToString
                If mMonth.Length = 1 Then mMonth = "0" + mMonth
                mDay = calendarForm.monthCalendar1.SelectionStart.Day.ToString
                If mDay.Length = 1 Then mDay = "0" + mDay

                If mDateFormat = DateFormat_enum.YYYY_MM_DD Then
                    mDates = mYear + mMonth + mDay
                ElseIf mDateFormat = DateFormat_enum.YYYY_MM Then
                    mDates = mYear + mMonth
                ElseIf mDateFormat = DateFormat_enum.YYYY Then
                    mDates = mYear
                End If

                ' Stores the full selected DateTime whatever the DateFormat is.
                mDateType = calendarForm.monthCalendar1.SelectionStart

                Dim dataFormatEnum As DataFormatEum = New DataFormatEum
                ' The delimited display value is left to DataFormatEum.FormatProcess, which
                ' receives the dialog, the current mDateValue and both format settings; this
                ' method does not assign mDateValue itself.
                dataFormatEnum.FormatProcess(calendarForm, Me.mDateValue, Me.mDataFormat_Deliminate, Me.mDateFormat)
            End If

            calendarForm.Dispose()

        Catch ex As Exception
            ' Any failure while building, placing or reading the dialog is rethrown wrapped, which
            ' also skips AfterCalendarClosed below.
            Throw New Exception("Calendar Control", ex)
        End Try

        ' Raised after both OK and cancel, once the dialog has closed.
        RaiseEvent AfterCalendarClosed(Me, New EventArgs)

    End Sub

    ''' <summary>
    ''' Resets the same six values as Clear.
    ''' </summary>
    Private Sub pDateClear()
        mDates = ""
        mDateType = Nothing
        mDateValue = ""
        mDay = ""
        mMonth = ""
        mYear = ""
    End Sub

#End Region 'Private Methods

End Class
