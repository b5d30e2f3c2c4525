' Runs a modal date picker that lets the user drill down from a ten-year grid of years to the
' months of a year to the days of a month, and returns the clicked date in SelectionStart. The
' caller sets the start date, the minimum date and the display format before the form loads. Load
' then builds one TableLayoutPanel of buttons sized for the view level that format requires. The
' field now holds the date being viewed, and ymdType holds the current level ("Y", "M" or "D").
' Clicking a cell either confirms the selection, when the current level equals the format's level,
' or zooms one level deeper and rebuilds the grid.
Imports Milaria.Library.GlobalLibrary

Public Class CalendarNewForm
    Private abc As String
    ''' <summary>
    ''' The date the grid is built around; navigation buttons shift it and every cell selection
    ''' overwrites it with that cell's Tag.
    ''' </summary>
    Private now As Date = Date.Today
    ''' <summary>
    ''' Only the backward navigation buttons consult this, through DateValueCheck; left unset it
    ''' keeps the Date default.
    ''' </summary>
    Public MinDate As Date       '입력 최소일자
    ''' <summary>
    ''' Read once in SetCalMonthLoad, so setCalSetting must run before the form loads; any value
    ''' other than YYYY or YYYY_MM gives the day view.
    ''' </summary>
    Private DateFormat As Czz_Ctl_NewCalendar.DateFormat_enum

    ''' <summary>
    ''' Current view level, in upper case as the code compares it; it changes as the user zooms in
    ''' or out.
    ''' </summary>
    Private ymdType As String '// y:년 m:월 d:일
    ''' <summary>
    ''' The level at which a cell click confirms instead of zooming in; fixed at load from
    ''' DateFormat.
    ''' </summary>
    Private DefaultymdType As String '// y:년 m:월 d:일

    Public SelectionStart As Date
    ''' <summary>
    ''' Property wrapper over the public field SelectionStart, which btnConfirm_Click fills from the
    ''' selected cell's Tag.
    ''' </summary>
    Public Property SelectionStartProperty() As Date
        Get
            Return SelectionStart
        End Get
        Set(ByVal value As Date)
            SelectionStart = value
        End Set
    End Property

    ' #######################################################################################################
    Private objLabel As Object               '// 현재 선택된 라벨
    ' #######################################################################################################
    Public Sub SetDate(ByVal mmdate1 As Date)
        ' Sets the initial date; called before ShowDialog, it decides which cell is highlighted
        ' first.
        now = mmdate1
    End Sub

    Public Sub setMinDate(ByVal m_MinDate As Date)
        MinDate = m_MinDate
    End Sub

    ''' <summary>
    ''' The grid must exist inside pnlCal1 before SetCalMonthLoad adds cells to it.
    ''' </summary>
    Private Sub calendar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        CreateCal()
        SetCalMonthLoad()
    End Sub

    ''' <summary>
    ''' The single grid reused by every view; cells are added row by row, so Controls(i) is row i \
    ''' columns, column i Mod columns.
    ''' </summary>
    Private TLList As New TableLayoutPanel

    ' #######################################################################################################
    '// 전년
    Private Sub btnBeforeYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBeforeYear.Click
        ' In the year view this button pages back one decade, otherwise one year, and only when
        ' the target day is strictly after MinDate.
        If (ymdType = "Y") Then
            If DateValueCheck(now.AddYears(-10)) Then
                now = now.AddYears(-10)
                SetCalMonth()
            End If
        Else
            If DateValueCheck(now.AddYears(-1)) Then
                now = now.AddYears(-1)
                SetCalMonth()
            End If
        End If
    End Sub

    '// 전월
    Private Sub btnBeforeMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBeforeMonth.Click
        ' In the year view this steps back one year, otherwise one month, subject to the same
        ' MinDate check.
        If ymdType = "Y" Then

            If DateValueCheck(now.AddYears(-1)) Then
                now = now.AddYears(-1)
                SetCalMonth()
            End If
        Else
            If DateValueCheck(now.AddMonths(-1)) Then
                now = now.AddMonths(-1)
                SetCalMonth()
            End If
        End If
    End Sub

    '// 다음월
    Private Sub btnNextMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextMonth.Click
        ' Forward moves have no upper bound check. In the month view this still moves by one
        ' month, which shifts the highlighted month within the shown year.
        If (ymdType = "Y") Then
            now = now.AddYears(1)
            SetCalMonth()
        Else
            now = now.AddMonths(1)
            SetCalMonth()
        End If
    End Sub

    '// 다음년
    Private Sub btnNextYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextYear.Click
        If (ymdType = "Y") Then
            now = now.AddYears(10)
            SetCalMonth()
        Else
            now = now.AddYears(1)
            SetCalMonth()
        End If
    End Sub

    ''' <summary>
    ''' The pointer is still over the button on release, so the hover image is restored rather than
    ''' the normal one. The sender is resolved at run time through late binding.
    ''' </summary>
    Private Sub btn_MouseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBeforeYear.MouseUp, btnBeforeMonth.MouseUp, btnNextMonth.MouseUp, btnNextYear.MouseUp
        Select Case sender.name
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

    Private Sub btn_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBeforeYear.MouseEnter, btnBeforeMonth.MouseEnter, btnNextYear.MouseEnter, btnNextMonth.MouseEnter
        Select Case sender.name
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

    ''' <summary>
    ''' Pressed-state image, replaced on MouseUp or MouseLeave.
    ''' </summary>
    Private Sub btn_MouseDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBeforeYear.MouseDown, btnBeforeMonth.MouseDown, btnNextMonth.MouseDown, btnNextYear.MouseDown
        Select Case sender.name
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

    ''' <summary>
    ''' Restores the resting image once the pointer leaves.
    ''' </summary>
    Private Sub btn_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBeforeYear.MouseLeave, btnBeforeMonth.MouseLeave, btnNextMonth.MouseLeave, btnNextYear.MouseLeave
        Select Case sender.name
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

    '// 년월일레이블
    Private Sub btnDay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDay.Click
        ' Clicking the header zooms out one level, from days to months or from months to years; in
        ' the year view it does nothing.
        If (ymdType = "M") Then
            ymdType = "Y"
            SetClearTable()
            SetCalMonth()
        ElseIf (ymdType = "D") Then
            ymdType = "M"
            SetClearTable()
            SetCalMonth()
        End If
    End Sub

    '// 선택확인
    Private Sub btnConfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Tag is a string such as "2024-3-15", converted implicitly to Date. Setting DialogResult
        ' closes the form and ends ShowDialog. This handler has no Handles clause and is reached
        ' from tb_Click.
        SelectionStart = objLabel.Tag
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Closes the dialog without touching SelectionStart.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    '// ESC 키로 취소
    Private Sub CalendarNewForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The form's KeyDown only sees Escape here if the form receives key events, for example
        ' through KeyPreview.
        If e.KeyCode = Keys.Escape Then btnCancel_Click(sender, e)
    End Sub

    ' #######################################################################################################

    '// 로드
    Private Sub SetCalMonthLoad()

        ' A 3x4 grid gives the twelve cells that setYear and setYearMonth fill, and 6x7 gives the
        ' forty-two cells indexed 0 to 41 by setMonthDay.
        If (DateFormat = Czz_Ctl_NewCalendar.DateFormat_enum.YYYY) Then
            setRowColumns(3, 4)
            DefaultymdType = "Y"
            ymdType = "Y"
        ElseIf (DateFormat = Czz_Ctl_NewCalendar.DateFormat_enum.YYYY_MM) Then
            setRowColumns(3, 4)
            DefaultymdType = "M"
            ymdType = "M"
        Else
            setRowColumns(6, 7)
            DefaultymdType = "D"
            ymdType = "D"
        End If
        SetCalMonth()

    End Sub

    ' #######################################################################################################

    Private Sub SetCalMonth()

        ' Refills the existing cells for the current level without rebuilding the grid, so the
        ' cell count must already match ymdType.
        If (ymdType = "Y") Then

            ' For 2023 this shows "2020-2030": setMidYear of 2023 and of 2033.
            btnDay.Text = setMidYear(now.Year.ToString) + "-" + setMidYear(Convert.ToString(now.Year + 10))
            setYear(now)

            Exit Sub
        End If

        If (ymdType = "M") Then

            btnDay.Text = now.ToString("yyyy년")
            setYearMonth(now)
        Else
            btnDay.Text = now.ToString("yyyy년 MM월")
            setMonthDay(now)
        End If
    End Sub

    ' #######################################################################################################

    '// 테이블초기화
    Private Sub SetClearTable()
        ' Controls.Clear does not dispose the cells, so they are copied out first, then unhooked
        ' from tb_Click and disposed one by one after the table is empty.
        Dim oldCells(TLList.Controls.Count - 1) As Control
        TLList.Controls.CopyTo(oldCells, 0)
        TLList.Controls.Clear()
        For Each oldCell As Control In oldCells
            RemoveHandler oldCell.Click, AddressOf tb_Click
            oldCell.Dispose()
        Next

        ' Rebuilds the grid with the row and column count of the new level before filling it.
        If (ymdType = "Y") Then
            btnDay.Text = setMidYear(now.Year.ToString) + "-" + setMidYear(Convert.ToString(now.Year + 10))
            setRowColumns(3, 4)
            setYear(now)
        ElseIf (ymdType = "M") Then
            btnDay.Text = now.ToString("yyyy년")
            setRowColumns(3, 4)
            setYearMonth(now)
        Else
            btnDay.Text = now.ToString("yyyy년 MM월")
            setRowColumns(6, 7)
            setMonthDay(now)
        End If
    End Sub

    ' #######################################################################################################

    Private Function setMidYear(ByVal year As String) As String
        ' Keeps the first three characters and appends "0", so "2023" becomes "2020"; this assumes
        ' a four-digit year string.
        Dim a As String
        a = Mid(year, 1, 3) & "0"
        Return a
    End Function

    Private Function DateValueCheck(ByVal c_Date As Date) As Boolean

        ' Counts whole days from MinDate, so it is true only when the candidate is at least one
        ' day later; MinDate itself returns False.
        If (DateDiff(DateInterval.Day, MinDate, c_Date) > 0) Then
            Return True
        Else
            Return False
        End If
    End Function

    ' #######################################################################################################

    '// 초기 날짜 세팅(달력형태)
    Public Sub setCalSetting(ByVal settingDate As Czz_Ctl_NewCalendar.DateFormat_enum)
        ' Must be called before Load, since SetCalMonthLoad reads this value once.
        DateFormat = settingDate
    End Sub

    ' #######################################################################################################

    '// 달력 테이블 생성
    Private Sub CreateCal()

        ' Dock Fill lets the percent row and column styles split the panel evenly.
        pnlCal1.Controls.Add(TLList)

        TLList.Dock = DockStyle.Fill
    End Sub

    ' #######################################################################################################

    Public Sub setRowColumns(ByVal rows As Integer, ByVal columns As Integer)

        Dim r As Integer
        Dim c As Integer
        Dim t As Integer
        Dim cnt As Integer
        Dim path As Button
        Dim m As Integer

        Me.SuspendLayout()

        '// 컬럼 카운트        
        TLList.ColumnCount = columns
        '// 행 카운트
        TLList.RowCount = rows

        ' Every row and column gets an equal 100 percent weight, so all cells share the space
        ' evenly.
        For m = 0 To TLList.RowCount - 1
            TLList.RowStyles.Add(New RowStyle(SizeType.Percent, 100))
        Next

        For m = 0 To TLList.ColumnCount - 1
            TLList.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        Next

        '// 라인없음
        TLList.CellBorderStyle = TableLayoutPanelCellBorderStyle.None

        cnt = 0
        ' Adding cells in row-major order keeps each Controls index equal to its grid position,
        ' which the fill methods rely on.
        For r = 0 To TLList.RowCount - 1
            For c = 0 To TLList.ColumnCount - 1
                path = New Button()

                ' Cells stay disabled until a fill method assigns them a date; clearDay disables
                ' them again.
                path.Enabled = False
                path.FlatStyle = FlatStyle.Flat
                path.FlatAppearance.BorderSize = 0
                path.FlatAppearance.BorderColor = Color.White
                path.TextAlign = ContentAlignment.MiddleCenter
                path.Margin = New Padding(0)
                path.Dock = DockStyle.Fill

                '// 포인터 손가락
                path.Cursor = Cursors.Hand
                path.BackColor = Color.White

                ' tb_Click is the only click route; SetClearTable removes this same handler before
                ' disposing the cell.
                AddHandler path.Click, AddressOf tb_Click

                TLList.Controls.Add(path, c, r)
                cnt = cnt + 1

            Next
        Next

        Me.ResumeLayout(False)

    End Sub

    ' #######################################################################################################

    '// OBJ 날짜 설정
    Public Sub setMonthDay(ByVal DT As Date)
        '// 기존날짜 삭제
        clearDay()

        Dim d As Date
        Dim s As Date
        Dim e As Date
        Dim v As Integer

        Dim p As Integer                '// 앞 공백
        Dim t As Integer                '// 전달 일단위
        Dim n As Integer                '// 마지막 일단위
        Dim i As Integer
        Dim c As Integer
        Dim t_date(4) As String
        Dim ci As Integer

        '// 현재년월 1일 날짜 
        s = New Date(DT.Year, DT.Month, 1)
        '// 현재년월 마지한 일수 구함
        v = DateTime.DaysInMonth(DT.Year, DT.Month)
        '// 현재년월 마지막날
        e = New Date

        '// 다음달
        d = New Date

        ' The next month's first day is computed but not read below; the trailing cells are tagged
        ' directly from DT.
        If (DT.Month = "12") Then
            d = New Date(DT.Year + 1, 1, 1)
        Else
            d = New Date(DT.Year, DT.Month + 1, 1)
        End If

        ' Days in the previous month, with January wrapping to December of the prior year; they
        ' fill the leading blank cells counting down.
        If (DT.Month = "1") Then
            t = DateTime.DaysInMonth(DT.Year - 1, 12)
        Else
            t = DateTime.DaysInMonth(DT.Year, DT.Month - 1)
        End If

        ' DayOfWeek makes Sunday 0, so p is the count of leading cells in a Sunday-first week.
        ' Example: March 2024 starts on Friday, p = 5, and February has 29 days, so cells 4 down
        ' to 0 get 29, 28, 27, 26, 25.
        p = s.DayOfWeek
        n = t
        '// 지난달 채우기
        For i = 1 To p
            TLList.Controls(p - i).Enabled = True
            TLList.Controls(p - i).Text = t

            If DT.Month = "1" Then
                TLList.Controls(p - i).Tag = Convert.ToString(DT.Year - 1) + "-12-" + t.ToString
            Else
                TLList.Controls(p - i).Tag = DT.Year.ToString + "-" + Convert.ToString(DT.Month - 1) + "-" + t.ToString
            End If

            '// 지난달
            TLList.Controls(p - i).ForeColor = SystemColors.AppWorkspace
            t = t - 1
        Next


        ' Day c goes in cell c + p - 1; in March 2024, day 1 lands in cell 5 and day 31 in cell
        ' 35.
        For c = 1 To v
            TLList.Controls(c + p - 1).Enabled = True
            TLList.Controls(c + p - 1).Text = c
            TLList.Controls(c + p - 1).Tag = DT.Year.ToString + "-" + DT.Month.ToString + "-" + c.ToString

            '// 현재년월일 때
            If c = DT.Day Then
                SetObjSetting(TLList.Controls(c + p - 1))
            End If
            TLList.Controls(c + p - 1).ForeColor = SystemColors.ControlText

            '// 일요일색        
            If (c + p - 1) Mod 7 = 0 Then
                ' A cell index divisible by 7 is a Sunday column and turns red; the cell before
                ' it, the previous row's Saturday, turns blue.
                TLList.Controls(c + p - 1).ForeColor = Color.Red
                If ((c + p - 1) <> 0) Then
                    TLList.Controls(c + p - 2).ForeColor = Color.Blue
                End If
            End If

            ' After the loop n is the last day's cell, 35 in the March 2024 example.
            n = c + p - 1
        Next

        ' Fills the rest up to cell 41 with next month's days, cells 36 to 41 getting 1 to 6 in
        ' the example, with December wrapping to January of the next year.
        For i = 1 To 41 - n
            TLList.Controls(n + i).Enabled = True
            TLList.Controls(n + i).Text = i

            If DT.Month = "12" Then
                TLList.Controls(n + i).Tag = Convert.ToString(DT.Year + 1) + "-01-" + i.ToString
            Else
                TLList.Controls(n + i).Tag = DT.Year.ToString + "-" + Convert.ToString(DT.Month + 1) + "-" + i.ToString()

            End If

            '// 다음달
            TLList.Controls(n + i).ForeColor = SystemColors.AppWorkspace
        Next
    End Sub

    ' #######################################################################################################

    Public Sub setYearMonth(ByVal DT As Date)
        '// 기존달 삭제
        clearDay()

        ' Months fill cells 0 to 11 of the 3x4 grid, and the month of DT is highlighted.
        For i As Integer = 0 To 11
            TLList.Controls(i).Enabled = True
            TLList.Controls(i).Text = Convert.ToString(i + 1) + "월"
            ' A "yyyy-m" Tag converts to the first of that month when selected, so picking a month
            ' resets the day to 1.
            TLList.Controls(i).Tag = DT.Year.ToString + "-" + Convert.ToString(i + 1)

            '// 현재월일 때
            If i = DT.Month - 1 Then
                SetObjSetting(TLList.Controls(i))
            End If
        Next


    End Sub

    Public Sub setYear(ByVal DT As Date)
        '// 기존달 삭제
        clearDay()

        Dim s As Integer
        ' Reads the fourth character of the year, which for four-digit years is its last digit: 3
        ' for 2023.
        s = Int32.Parse(DT.Year.ToString().Chars(3))

        ' For digits 1 to 9 this loop counts s down to 1 and then sets it back to the loop index,
        ' which equals the original digit, so s stays the last digit.
        If s <> 0 Then
            For i As Integer = 1 To 10
                If s = 1 Then
                    s = i
                    Exit For
                End If
                s = s - 1
            Next
        End If

        ' Cells show DT.Year - s - 1 through DT.Year - s + 10. For 2023, s = 3 gives 2019 to 2030:
        ' the decade plus one year on each side. Each Tag "yyyy-1" means January 1 of that year.
        For i As Integer = 0 To 11
            TLList.Controls(i).Enabled = True
            TLList.Controls(i).Text = Convert.ToString(DT.Year - s + i - 1) + "년"
            TLList.Controls(i).Tag = Convert.ToString(DT.Year - s + i - 1) + "-1"

            '// 현재년일 때
            If DT.Year - s + i - 1 = DT.Year Then
                SetObjSetting(TLList.Controls(i))
            End If
        Next
    End Sub

    ' #######################################################################################################

    Public Sub clearDay()
        Dim path As Button

        ' Only disables and blanks the cells; back colours stay, and SetObjSetting resets the
        ' previous highlight.
        For Each path In TLList.Controls
            path.Enabled = False
            path.Text = ""
        Next
    End Sub

    ' #######################################################################################################

    Private Sub tb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' At the format's own level a click is final. Above it, the click picks the year or month
        ' and drops one level.
        If (DefaultymdType = ymdType) Then
            SetObjSetting(sender)
            btnConfirm_Click(Nothing, Nothing)
        Else
            ' The level is advanced before SetObjSetting, so SetClearTable rebuilds the grid for
            ' the deeper view around the clicked date.
            If (ymdType = "Y") Then
                ymdType = "M"
            ElseIf (ymdType = "M") Then
                ymdType = "D"
            End If
            SetObjSetting(sender)
            SetClearTable()
            SetCalMonth()
        End If
    End Sub

    Private Sub SetObjSetting(ByVal sender As Object)
        '// 기존 설정된 라벨이 있을경우 배경색 지우기
        If Not objLabel Is Nothing Then
            ' Un-highlights the previous cell so only one cell shows the selection colour.
            DirectCast(objLabel, Button).BackColor = Color.White
        End If
        DirectCast(sender, Button).BackColor = SystemColors.Control

        objLabel = sender
        ' Tag is a string and is converted to Date implicitly, so now tracks the last highlighted
        ' cell, including the one each fill method highlights.
        now = objLabel.Tag
    End Sub

End Class
