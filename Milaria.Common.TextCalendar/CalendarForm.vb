' Shows a pop-up date picker that lays out clickable buttons in a TableLayoutPanel at one of three
' levels: nine years (3x3), twelve months (4x3) or a six-week day grid (6x7). The caller sets the
' format with setCalSetting and the start and lower dates with SetDate and setMinDate before the
' form loads, and Load then builds the grid and picks the level. The shared fields now, ymdType
' and objLabel hold the date being shown, the current level and the highlighted cell. Each refresh
' routes through SetCalMonth or SetClearTable into setYear, setYearMonth or setMonthDay. Clicking
' a cell at the level that matches the format stores its Tag in SelectionStart and returns OK,
' clicking at a coarser level drills down one level, clicking the header zooms out one level, and
' dragging pnlMove moves the window.
Partial Public Class CalendarForm

#Region "설정 Parameter"

    Dim abc As String 'mcount 테이블에 넣을 값
    ''' <summary>
    ''' The date the grid is built around; navigation buttons shift it and SetObjSetting overwrites
    ''' it from the clicked cell's Tag.
    ''' </summary>
    Dim now As Date = Date.Today 'calendar 로드시에 시작할 데이트값
    ''' <summary>
    ''' Lower limit used by DateValueCheck; only the backward buttons consult it, and if it is never
    ''' set it keeps the Date default of 0001-01-01.
    ''' </summary>
    Public MinDate As Date ' 넘어온 MinDate 값
    Dim DateFormat As Czz_Ctl_TextCalendar.DateFormat_enum ' 캘린더에서 넘어온 설정값
    ''' <summary>
    ''' Current level shown, one of "Y", "M" or "D"; DefaultymdType is the level at which a cell
    ''' click ends the selection instead of drilling down.
    ''' </summary>
    Dim ymdType As String
    Dim DefaultymdType As String ' 기본 설정값
    ''' <summary>
    ''' Result read by the caller after DialogResult OK, filled from the selected button's Tag text.
    ''' </summary>
    Public SelectionStart As Date ' 출력될 Date값
    ''' <summary>
    ''' Holds the negated mouse-down offset inside pnlMove, so MouseMove can add it to the current
    ''' offset.
    ''' </summary>
    Dim mCurrentPosition As Point  '마우스 위치
    Dim bCapture As Boolean ' 마우스 캡쳐 여부
    ''' <summary>
    ''' The grid itself: created once, docked into pnlCal1 by CreateCal, and populated only with
    ''' Buttons by setRowColumns.
    ''' </summary>
    Dim TLList As New TableLayoutPanel

    Public Sub New()
        InitializeComponent()
        ' MouseDown is attached here by hand, while MouseMove is attached through Handles; both
        ' are needed for dragging.
        AddHandler pnlMove.MouseDown, AddressOf pnlMove_MouseDown
    End Sub

    Property SelectionStartProperty() As Date
        Get
            Return SelectionStart
        End Get
        Set(ByVal Value As Date)
            SelectionStart = Value
        End Set
    End Property

    ReadOnly Property CaptureProperty() As Boolean
        Get
            Return bCapture
        End Get
    End Property

#End Region

#Region "외부에서 사용 Sub"

    ' 첫 로딩시 기본 날짜를 설정할수 있게 해줌
    Public Sub SetDate(ByVal mmdate1 As Date)
        ' Only affects the first view if called before Load, because SetCalMonthLoad renders from
        ' now.
        now = mmdate1
    End Sub

    ' MinDate값을 받는다
    Public Sub setMinDate(ByVal m_MinDate As Date)
        MinDate = m_MinDate
    End Sub

#End Region

#Region "Load이벤트"
    Private Sub calendar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' CreateCal must run first so TLList is in the panel before SetCalMonthLoad creates and
        ' fills its cells.
        CreateCal()
        SetCalMonthLoad()
    End Sub
#End Region

#Region "Leftview,Rightview,Topview 클릭이벤트"


    '-----------------------------------
    ' [ 이전해 클릭시 ]
    Private Sub btnBeforeYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBeforeYear.Click
        '년도 / 년 /월 확인
        If ymdType = "Y" Then
            ' In year mode one page holds nine years, so this steps a whole page: now 2020 shows
            ' 2016-2024, and after the click 2011 shows 2007-2015.
            If DateValueCheck(now.AddYears(-9)) = True Then
                now = now.AddYears(-9)
                SetCalMonth()
            End If
        Else
            ' At month and day levels this button moves one year, and it only does so while the
            ' target is still after MinDate.
            If DateValueCheck(now.AddYears(-1)) = True Then
                now = now.AddYears(-1)
                SetCalMonth()
            End If
        End If

    End Sub

    '-----------------------------------
    ' [ 이전월 클릭시 ]
    Private Sub btnBeforeMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBeforeMonth.Click
        '년도 / 년 / 월 확인
        If ymdType = "Y" Then
            ' In year mode this button moves a single year, which shifts the nine-year page by one
            ' cell.
            If DateValueCheck(now.AddYears(-1)) = True Then
                now = now.AddYears(-1)
                SetCalMonth()
            End If
        Else
            ' The new date must pass the MinDate check before the view changes.
            If DateValueCheck(now.AddMonths(-1)) = True Then
                now = now.AddMonths(-1)
                SetCalMonth()
            End If
        End If

    End Sub

    '-----------------------------------
    ' [ 다음월 클릭시 ]
    Private Sub btnNextMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextMonth.Click
        '년도 / 년 / 월 확인
        If ymdType = "Y" Then
            ' Moving forward cannot fall below MinDate, so no check is made before the view
            ' changes.
            now = now.AddYears(1)
            SetCalMonth()
        Else
            now = now.AddMonths(1)
            SetCalMonth()
        End If

    End Sub

    '-----------------------------------
    ' [ 다음해 클릭시 ]
    Private Sub btnNextYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextYear.Click
        '년도 / 년 / 월 확인
        If ymdType = "Y" Then
            ' Forward counterpart of the nine-year page step.
            now = now.AddYears(9)
            SetCalMonth()
        Else
            now = now.AddYears(1)
            SetCalMonth()
        End If
    End Sub

    '-----------------------------------
    ' 종료버튼 클릭시
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Cancel is set explicitly so a caller testing for OK sees no selection.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    '-----------------------------------
    '버튼에 MouseUp
    Private Sub btn_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBeforeYear.MouseUp, btnBeforeMonth.MouseUp _
                                                                                    , btnNextMonth.MouseUp, btnNextYear.MouseUp
        ' Late-bound name lookup picks the image by control name; on MouseUp the pointer is still
        ' over the button, so the hover image is restored rather than the normal one.
        Dim str As String = sender.name

        Select Case str
            Case "btnBeforeYear"
                sender.backgroundImage = My.Resources.버튼_캘린더_이전해_오버
            Case "btnBeforeMonth"
                sender.backgroundImage = My.Resources.버튼_캘린더_이전월_오버
            Case "btnNextMonth"
                sender.backgroundImage = My.Resources.버튼_캘린더_다음월_오버
            Case "btnNextYear"
                sender.backgroundImage = My.Resources.버튼_캘린더_다음해_오버
        End Select
    End Sub

    '-----------------------------------
    '버튼에 MouseEnter
    Private Sub btn_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBeforeYear.MouseEnter, btnBeforeMonth.MouseEnter _
                                                                                        , btnNextMonth.MouseEnter, btnNextYear.MouseEnter
        ' Hover image on entry; MouseDown switches to the pressed image and MouseLeave restores
        ' the normal image.
        Dim str As String = sender.name

        Select Case str
            Case "btnBeforeYear"
                sender.backgroundImage = My.Resources.버튼_캘린더_이전해_오버
            Case "btnBeforeMonth"
                sender.backgroundImage = My.Resources.버튼_캘린더_이전월_오버
            Case "btnNextMonth"
                sender.backgroundImage = My.Resources.버튼_캘린더_다음월_오버
            Case "btnNextYear"
                sender.backgroundImage = My.Resources.버튼_캘린더_다음해_오버
        End Select
    End Sub

    '-----------------------------------
    '버튼에 MouseDown
    Private Sub btn_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBeforeYear.MouseDown, btnBeforeMonth.MouseDown _
                                                                                    , btnNextMonth.MouseDown, btnNextYear.MouseDown
        ' Pressed image while the button is held down.
        Dim str As String = sender.name

        Select Case str
            Case "btnBeforeYear"
                sender.backgroundImage = My.Resources.버튼_캘린더_이전해_히트
            Case "btnBeforeMonth"
                sender.backgroundImage = My.Resources.버튼_캘린더_이전월_히트
            Case "btnNextMonth"
                sender.backgroundImage = My.Resources.버튼_캘린더_다음월_히트
            Case "btnNextYear"
                sender.backgroundImage = My.Resources.버튼_캘린더_다음해_히트
        End Select

    End Sub

    '-----------------------------------
    '버튼에 MouseLeave
    Private Sub btn_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBeforeYear.MouseLeave, btnBeforeMonth.MouseLeave _
                                                                                    , btnNextMonth.MouseLeave, btnNextYear.MouseLeave
        ' Normal image once the pointer leaves.
        Dim str As String = sender.name

        Select Case str
            Case "btnBeforeYear"
                sender.backgroundImage = My.Resources.버튼_캘린더_이전해_노말
            Case "btnBeforeMonth"
                sender.backgroundImage = My.Resources.버튼_캘린더_이전월_노말
            Case "btnNextMonth"
                sender.backgroundImage = My.Resources.버튼_캘린더_다음월_노말
            Case "btnNextYear"
                sender.backgroundImage = My.Resources.버튼_캘린더_다음해_노말
        End Select

    End Sub

    '-----------------------------------
    '텍스트영역 클릭
    Private Sub lblDay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDay.Click
        ' 이벤트를 작동시켜 달력을 년/월 로딩 시작
        If ymdType = "M" Then
            ' Header click zooms out one level: day goes to month and month goes to year, while
            ' year does nothing. SetClearTable rebuilds the grid with the new row and column
            ' count.
            ymdType = "Y"
            SetClearTable()
            SetCalMonth()

        ElseIf ymdType = "D" Then
            ymdType = "M"
            SetClearTable()
            SetCalMonth()

        End If

    End Sub

#End Region

#Region "확인,취소버튼 클릭이벤트"
    ''' <summary>
    ''' The currently highlighted cell button; its Tag is the text of the selected date.
    ''' </summary>
    Dim objLabel As Object
    ' 확인 버튼 클릭시
    Private Sub btnConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The Tag text built by the set* methods, such as "2024-3-15" or "2024-3", is converted to
        ' Date implicitly.
        SelectionStart = objLabel.Tag
        ' Setting DialogResult on a modally shown form closes it.
        DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    ' 취소버튼 클릭시
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DialogResult = Windows.Forms.DialogResult.Cancel

    End Sub

    ' 창 로딩시 달력에 나타나는 형태 선언
    Private Sub SetCalMonthLoad()
        ' The format fixes the grid size and both level fields: 3x3 holds nine years, 4x3 holds
        ' twelve months and 6x7 holds 42 day cells. Any other enum value falls through to the day
        ' grid.
        If DateFormat = Czz_Ctl_TextCalendar.DateFormat_enum.YYYY Then
            setRowColumns(3, 3)
            DefaultymdType = "Y"
            ymdType = "Y"
        ElseIf DateFormat = Czz_Ctl_TextCalendar.DateFormat_enum.YYYY_MM Then
            setRowColumns(4, 3)
            DefaultymdType = "M"
            ymdType = "M"
        Else
            setRowColumns(6, 7)
            DefaultymdType = "D"
            ymdType = "D"
        End If
        SetCalMonth()
    End Sub

    ' 달력의 월을 구성하는 함수 버튼 클릭시 호출
    Private Sub SetCalMonth()
        If ymdType = "Y" Then
            ' The header shows the nine-year span centred on now, for example 2020 gives
            ' "2016-2024".
            lblDay.Text = (now.Year - 4).ToString & "-" & (now.Year + 4).ToString
            setYear(now)
        ElseIf ymdType = "M" Then
            ' The header shows the year with a Korean year suffix; the day level below adds the
            ' month.
            lblDay.Text = now.ToString("yyyy년")
            setYearMonth(now)
        Else
            lblDay.Text = now.ToString("yyyy년 MM월")
            setMonthDay(now)
        End If
    End Sub

    ' 년 버튼 클릭시 테이블연, 테이블년월 삭제 후 호출
    Private Sub SetClearTable()
        ' Disposal runs from the end of the list backwards. A cell's font is disposed only when it
        ' is its own object; the set* methods give each cell a new Font, while an unset Font
        ' returns the panel's font, which must not be disposed.
        For i As Integer = TLList.Controls.Count - 1 To 0 Step -1
            Dim ctl As Control = TLList.Controls(i)
            Dim fnt As Font = ctl.Font
            Dim ownFont As Boolean = fnt IsNot TLList.Font
            ctl.Dispose()
            If ownFont Then fnt.Dispose()
        Next
        ' The highlighted button was just disposed, so the reference is dropped before
        ' SetObjSetting uses it again.
        objLabel = Nothing
        TLList.Controls.Clear()

        ' Same header and fill as SetCalMonth, but a fresh set of buttons sized for the new level
        ' is created first.
        If ymdType = "Y" Then
            lblDay.Text = (now.Year - 4).ToString & "-" & (now.Year + 4).ToString
            setRowColumns(3, 3)
            setYear(now)
        ElseIf ymdType = "M" Then
            lblDay.Text = now.ToString("yyyy년")
            setRowColumns(4, 3)
            setYearMonth(now)
        Else
            lblDay.Text = now.ToString("yyyy년 MM월")
            setRowColumns(6, 7)
            setMonthDay(now)
        End If
    End Sub

    ' 10년 단위로 계산을 위해 규격화
    Private Function setMidYear(ByVal year As String) As String
        ' Keeps the first three characters and appends "0", so "2024" becomes "2020".
        Dim str As String = Mid(year, 1, 3) & "0"
        Return str

    End Function

    ' MinDate값을 체크
    Private Function DateValueCheck(ByVal c_Date As Date) As Boolean
        ' The target must be at least one calendar day after MinDate: with MinDate 2024-01-10, a
        ' target of 2024-01-10 gives 0 and returns False, while 2024-01-11 returns True.
        If DateDiff(DateInterval.Day, MinDate, c_Date) > 0 Then
            Return True
        Else
            Return False
        End If

    End Function
#End Region

#Region "키보드 Esc 클릭시"
    '창 종료
    Private Sub calendar_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles Me.PreviewKeyDown, lblDay.PreviewKeyDown, btnBeforeMonth.PreviewKeyDown, btnBeforeYear.PreviewKeyDown, btnNextMonth.PreviewKeyDown, btnNextYear.PreviewKeyDown, pnlCal1.PreviewKeyDown
        ' Escape from the form or any of the listed controls closes the window without changing
        ' DialogResult.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
#End Region

#Region "캘린더 레이아웃 및 내용구성 함수"

    ' 외부에서 calender타입 설정 dateFormat,MinDate 설정할 수 있도록
    Public Sub setCalSetting(ByVal settingDate As Czz_Ctl_TextCalendar.DateFormat_enum)
        ' Must be called before Load, because SetCalMonthLoad reads DateFormat there.
        DateFormat = settingDate

    End Sub

    ' 폼 로드되면서 달력 생성을 위해 달력에 관한 설정 들어가면서 초기화
    Private Sub CreateCal()

        ' TableLayoutPanel의 설정 초기화

        pnlCal1.Controls.Add(TLList)

        ' 테이블 dock 설정
        TLList.Dock = DockStyle.Fill

    End Sub

    ' 테이블의 행과 열의 개수를 확인하여 테이블셋 설정
    Public Sub setRowColumns(ByVal rows As Integer, ByVal columns As Integer)
        ' Layout is suspended while the cells are added and resumed at the end without forcing an
        ' immediate layout pass.
        Me.SuspendLayout()
        TLList.ColumnCount = columns
        TLList.RowCount = rows

        ' 테이블의 행과 열의 개수를 확인하여 테이블셋 설정
        For i As Integer = 0 To (TLList.RowCount - 1)
            ' Every row and column gets the same percent weight, so they share the space equally.
            TLList.RowStyles.Add(New RowStyle(SizeType.Percent, 100))
        Next
        For i As Integer = 0 To (TLList.ColumnCount - 1)
            TLList.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        Next

        'TableLayoutPanel에 그리드 시각적 스타일 설정 
        TLList.CellBorderStyle = TableLayoutPanelCellBorderStyle.None

        Dim cnt As Integer = 0

        ' TableLayoutPanel 내의 색,문구 정의
        For i As Integer = 0 To (TLList.RowCount - 1)
            For j As Integer = 0 To (TLList.ColumnCount - 1)
                Dim tb As New Button
                ' Cells start disabled and blank; the set* methods enable only the cells they
                ' fill.
                tb.Enabled = False
                tb.FlatStyle = FlatStyle.Flat
                tb.FlatAppearance.BorderSize = 0
                tb.FlatAppearance.BorderColor = Color.White
                tb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                tb.Margin = New Padding(0)
                tb.Dock = DockStyle.Fill
                tb.Cursor = Cursors.Hand
                tb.BackColor = Color.White

                ' Every cell shares tb_Click, which tells the cells apart by their Tag.
                AddHandler tb.Click, AddressOf tb_Click

                ' Cells are added row by row, so Controls index = row * columns + column; the set*
                ' methods address cells by this index, for example index 7 in the 6x7 grid is row
                ' 1, column 0.
                TLList.Controls.Add(tb, j, i)
                cnt += 1

            Next

        Next
        Me.ResumeLayout(False)

    End Sub

    ' MonthDay값을 확인할 수 있게끔 해주는 함수
    Public Sub setMonthDay(ByVal DT As Date)
        ' All cells are blanked and disabled first, then filled in three passes: trailing days of
        ' the previous month, the month itself, and leading days of the next month, up to cell 41.
        clearDay()
        Dim nFirstIdx As Integer = 0
        Dim nFirstMonthLastIdx As Integer = 0
        Dim nMonthCnt As Integer = 0
        Dim nListIdx As Integer = 0
        Dim dtFirstDay As New Date(DT.Year, DT.Month, 1) 'default로 처음 날짜 설정
        nMonthCnt = Date.DaysInMonth(DT.Year, DT.Month) '해당일이 있는 달 총일수

        Dim dtNextMonthFirstDay As New Date
        If DT.Month = "12" Then
            dtNextMonthFirstDay = New Date(DT.Year + 1, 1, 1)
        Else
            dtNextMonthFirstDay = New Date(DT.Year, DT.Month + 1, 1)
        End If
        '이전월의 전달의 마지막일을 구함
        If DT.Month = "1" Then
            ' The previous month's length is the first number of the leading cells, which count
            ' down from it.
            nFirstMonthLastIdx = Date.DaysInMonth(DT.Year - 1, 12)
        Else
            nFirstMonthLastIdx = Date.DaysInMonth(DT.Year, DT.Month - 1)
        End If

        'dtFirstDay의 요일과 동일한 인덱스(dayofweek)에서 시작 ex)토요일이 시작이면 tcells(6)에서부터 계산 시작
        nFirstIdx = dtFirstDay.DayOfWeek
        ' DayOfWeek gives Sunday = 0, so column 0 is Sunday. For March 2024, which starts on a
        ' Friday, nFirstIdx is 5 and cells 4 to 0 get February's 29, 28, 27, 26 and 25.
        nListIdx = nFirstMonthLastIdx

        ' 첫번째 줄 시작일이 해당월의 첫번째 날이 아닐경 지난달 날짜 표시로 전달의 비활성화된 날짜 카운팅
        For i As Integer = 1 To nFirstIdx
            ' Leading cells are filled from right to left, matching nListIdx counting down.
            TLList.Controls(nFirstIdx - i).Enabled = True

            TLList.Controls(nFirstIdx - i).Text = nListIdx

            '전달의 년도
            If DT.Month = "1" Then
                ' January's leading days belong to December of the previous year.
                TLList.Controls(nFirstIdx - i).Tag = (Convert.ToString(DT.Year - 1) + "-" + "12" + "-" + (nListIdx).ToString()) '전년도의 12월 
            Else
                TLList.Controls(nFirstIdx - i).Tag = (DT.Year.ToString() + "-" + Convert.ToString(DT.Month - 1) + "-" + (nListIdx).ToString())
            End If

            TLList.Controls(nFirstIdx - i).Font = New Font("돋움", 10, FontStyle.Bold)
            TLList.Controls(nFirstIdx - i).ForeColor = Color.FromArgb(200, 200, 200)

            ' 첫번째줄 중 일요일은 빨강색으로 지정
            If (nFirstIdx - i) Mod 7 = 0 Then
                ' Index mod 7 = 0 is the Sunday column, so these cells get a paler red.
                TLList.Controls(nFirstIdx - i).ForeColor = Color.FromArgb(235, 187, 187)
            End If

            nListIdx -= 1
        Next


        '해당하는 월의 일자 출력 및 활성화
        For j As Integer = 1 To nMonthCnt
            '첫번째날부터 마지막날까지 출력
            TLList.Controls(j + nFirstIdx - 1).Enabled = True
            ' Day j sits at index j + nFirstIdx - 1, so 1 March 2024 is cell 5.
            TLList.Controls(j + nFirstIdx - 1).Text = j


            '해당월의 일자
            TLList.Controls(j + nFirstIdx - 1).Tag = DT.Year.ToString() + "-" + DT.Month.ToString() + "-" + j.ToString()
            TLList.Controls(j + nFirstIdx - 1).Font = New Font("돋움", 10, FontStyle.Bold)

            ' 선택된 날짜는 회색으로
            If j = DT.Day Then
                ' The day matching DT is highlighted, and SetObjSetting sets now to that same
                ' date.
                SetObjSetting(TLList.Controls(j + nFirstIdx - 1))
            End If
            '평일
            TLList.Controls(j + nFirstIdx - 1).ForeColor = Color.FromArgb(59, 59, 59)
            ' 토요일과 일요일 색 다르게 지정
            If (j + nFirstIdx - 1) Mod 7 = 0 Then
                '일요일
                TLList.Controls(j + nFirstIdx - 1).ForeColor = Color.FromArgb(208, 80, 80)
            ElseIf (j + nFirstIdx) Mod 7 = 0 Then
                '토요일
                TLList.Controls(j + nFirstIdx - 1).ForeColor = Color.FromArgb(59, 133, 201)
            End If
            ' The variable is reused: after the loop it holds the index of the month's last cell,
            ' which is 35 for March 2024.
            nFirstMonthLastIdx = j + nFirstIdx - 1
        Next

        '다음달의 첫번째 일자부터 시작
        For i As Integer = 1 To (41 - nFirstMonthLastIdx)
            '해당월의 마지막 날의 다음날부터 출력
            TLList.Controls(nFirstMonthLastIdx + i).Enabled = True
            ' Trailing cells run from the next index to 41. For March 2024 that is cells 36 to 41,
            ' numbered 1 to 6. At most 37 cells are used (6 + 31), so there are always at least
            ' five trailing cells.
            TLList.Controls(nFirstMonthLastIdx + i).Text = i


            '다음월의 년도
            If DT.Month = "12" Then
                ' December's trailing days belong to January of the next year.
                TLList.Controls(nFirstMonthLastIdx + i).Tag = (Convert.ToString(DT.Year + 1) + "-" + "01" + "-" + (i).ToString()) ' 12월 에서 다음달 => 다음년도의 1월
            Else
                TLList.Controls(nFirstMonthLastIdx + i).Tag = (DT.Year.ToString() + "-" + Convert.ToString(DT.Month + 1) + "-" + i.ToString()) ' 해당월의 +1달
            End If
            TLList.Controls(nFirstMonthLastIdx + i).Font = New Font("돋움", 10, FontStyle.Bold)
            '평일
            TLList.Controls(nFirstMonthLastIdx + i).ForeColor = Color.FromArgb(200, 200, 200)

            '토요일과 일요일 색 다르게 지정 및 마지막줄 폰트 색깔 변경 
            If (nFirstMonthLastIdx + i) Mod 7 = 0 Then
                ' Sunday is index mod 7 = 0 and Saturday is (index + 1) mod 7 = 0, each given a
                ' paler tint than in the current month.
                TLList.Controls(nFirstMonthLastIdx + i).ForeColor = Color.FromArgb(235, 187, 187)
            ElseIf (nFirstMonthLastIdx + i + 1) Mod 7 = 0 Then
                TLList.Controls(nFirstMonthLastIdx + i).ForeColor = Color.FromArgb(177, 210, 240)
            End If

            If i = 41 - nFirstMonthLastIdx Then
                TLList.Controls(nFirstMonthLastIdx + i).ForeColor = Color.FromArgb(177, 210, 240)
            End If
        Next
    End Sub

    ' YEARMONTH값을 확인할 수 있게끔 해주는 함수
    Public Sub setYearMonth(ByVal DT As Date)
        ' All twelve months are shown in the 4x3 grid, with month i + 1 in cell i.
        clearDay()

        For i As Integer = 0 To 11
            TLList.Controls(i).Enabled = True

            ' 월에 대한 설정
            TLList.Controls(i).Text = Convert.ToString(i + 1) & "월"
            ' The Tag carries year and month only, for example "2024-3".
            TLList.Controls(i).Tag = (DT.Year.ToString() + "-" + Convert.ToString(i + 1))

            ' 월에 대한 색깔
            TLList.Controls(i).Font = New Font("돋움", 10, FontStyle.Bold)
            TLList.Controls(i).ForeColor = Color.FromArgb(59, 59, 59)

            '선택시 회색으로 
            If i = DT.Month - 1 Then
                ' The month of DT is highlighted, which also resets now to that month.
                SetObjSetting(TLList.Controls(i))
            End If

        Next
    End Sub

    ' YEAR 값을 확인할 수 있게끔 해주는 함수
    Public Sub setYear(ByVal DT As Date)
        ' 9개 액자 텍스트 지우고 
        clearDay()
        ' Nine cells show DT.Year - 4 through DT.Year + 4, so the centre cell (m = 4) is always
        ' DT.Year and is the one highlighted.
        For m As Integer = 0 To 8
            TLList.Controls(m).Enabled = True
            TLList.Controls(m).Text = Convert.ToString(DT.Year - 4 + m) & "년"
            ' The Tag is the year with month "1", so drilling down into a year starts at its
            ' January.
            TLList.Controls(m).Tag = (Convert.ToString(DT.Year - 4 + m) + "-" + "1")
            TLList.Controls(m).Font = New Font("돋움", 10, FontStyle.Bold)
            TLList.Controls(m).ForeColor = Color.FromArgb(59, 59, 59)

            '선택시 회색으로
            If (DT.Year - 4 + m) = DT.Year Then
                SetObjSetting(TLList.Controls(m))
            End If
        Next
    End Sub

    '관련된 정보 리셋
    Public Sub clearDay()
        ' Every child of TLList is a Button made by setRowColumns; Tag, font and colour are left
        ' as they are and are overwritten when a cell is filled again.
        Dim btn As Button
        For Each btn In TLList.Controls
            btn.Enabled = False
            btn.Text = String.Empty
        Next btn
    End Sub

    ' 버튼에 클릭이벤트 걸어준 후 년,년월,년월일 설정 구분하여 day값 가져오기
    Private Sub tb_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        '디폴트 값과 현재설정된 타입 동일시 day값 설정하고 확인버튼 클릭 / 타입다를시 타입변환 후 이전 값 옮겨주기
        If DefaultymdType = ymdType Then
            ' At the format's own level a click ends the picker: it highlights the cell, copies
            ' its Tag to SelectionStart and sets OK.
            SetObjSetting(sender)
            btnConfirm_Click(Nothing, Nothing)
        Else
            If ymdType = "Y" Then
                ' Below the target level, a click drills down one step, Y to M or M to D.
                ymdType = "M"
            ElseIf ymdType = "M" Then
                ymdType = "D"
            End If
            ' SetObjSetting must run before SetClearTable so now takes the clicked date before the
            ' buttons are disposed. For example, clicking "2021년" sets now to January 2021, and
            ' the month grid for 2021 opens with month 1 highlighted.
            SetObjSetting(sender)
            SetClearTable()
            SetCalMonth()
        End If
    End Sub


    ' Now Date에 값을 설정해준다.
    Private Sub SetObjSetting(ByVal sender As Object)
        ' 선택된 Object의 설정
        If (objLabel IsNot Nothing) Then
            ' The previously highlighted cell is returned to the normal white background.
            CType(objLabel, Button).BackColor = Color.White
        End If
        CType(sender, Button).BackColor = SystemColors.Control
        objLabel = sender
        ' The Tag text is converted implicitly to Date, so later navigation starts from the
        ' clicked cell.
        now = objLabel.Tag
    End Sub

    ' 드래그 시작 위치 저장
    Private Sub pnlMove_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The offset is stored negated so that MouseMove's sum equals how far the pointer has
        ' moved since the press.
        mCurrentPosition = New Point(-e.X, -e.Y)
    End Sub

    ' 마우스 캡쳐 및 설정
    Private Sub pnlMove_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlMove.MouseMove
        Try
            If (e.Button = Windows.Forms.MouseButtons.Left) Then
                ' With the left button held, the form moves by the pointer's movement. A press at
                ' (10,5) followed by a move to (14,5) shifts the form 4 pixels right, which brings
                ' the panel back under the pointer.
                Me.Location = New Point(Me.Location.X + (mCurrentPosition.X + e.X), Me.Location.Y + (mCurrentPosition.Y + e.Y))
            End If

            ' The event is passed on to the form's own MouseMove processing.
            MyBase.OnMouseMove(e)

        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
