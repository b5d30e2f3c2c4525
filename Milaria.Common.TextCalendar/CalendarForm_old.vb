Public Class CalendarForm_old
    ''' <summary>
    ''' Flag that is "PASS" after a mouse down or a DateChanged. The month and tab handlers rewrite
    ''' lblDisplay only while it is "PASS", and then reset it to Nothing.
    ''' </summary>
    Dim ticket As String = Nothing

    ''' <summary>
    ''' Selects the tab for today's month, with index = month - 1.
    ''' </summary>
    Private Sub CalendarForm_old_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '<참고> 년, 월을 설정하거나 주어진 달에 표시할 날짜의 범위 설정 방법
        '       .이동. : MonthCalendar.SetDate 메서드
        '       .설정. : ForeColor, BackColor
        '       .범위. : MonthCalendar.MinDate, MonthCalendar.MaxDate 속성
        '                전에 정의한 날짜 범위를 초과하거나 이전 날짜로 이동하는 것을 방지 가능
        '       .범위2 : MonthCalendar.SelectionStart, MonthCalendar.SelectionEnd 속성을 설정해 특정 날짜 범위 선택
        '       .원하는 날짜 이동 :  SetDate 메서드 사용. 범위 이동 forecolor, backcolor 사용

        '<설명> 달력이 처음 나타날 때 현재날짜로 이동

        Dim sToday_Year, sToday_Month As String
        sToday_Year = monthCal.TodayDate.Year.ToString
        sToday_Month = monthCal.TodayDate.Month.ToString

        '탭메뉴 초기화
        tabMonth.SelectedIndex = monthCal.TodayDate.Month - 1

    End Sub

    '이동 년, 월을 표시 텍스트 변경 
    '단지 라벨 변경과 라벨의 날짜변수의 날짜를 월별 달력으로 이동 
    Private Sub btnNextMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnNextMonth.Click

        ' SetDate raises DateChanged, which updates the label and the tab and sets ticket to
        ' "PASS" before the check below runs. AddMonths clamps the day, so day 31 becomes 30 in a
        ' 30-day month, and moving back does not restore it.
        monthCal.SetDate(monthCal.SelectionStart.AddMonths(1))
        '-------------------------------------------------------------------#
        Dim sToday_Year, MM_Year_Change As String '(비교일 말자리, 비교될 변수)

        '시간에서 년도 추출
        sToday_Year = monthCal.SelectionStart.Year.ToString

        '마지마에서 년도 추출.    
        MM_Year_Change = monthCal.TodayDate.Year.ToString

        '년도차이 계산
        If MM_Year_Change <> sToday_Year Then
            MM_Year_Change = sToday_Year
        End If

        Dim MM_Month_Change As String = Nothing

        '탭인식 유무
        '탭인식 되었을때만
        '월표시 텍스트 변경. 값없는 String 변수 값 판별
        If ticket = "PASS" Then

            '시간에서 월추출
            MM_Month_Change = monthCal.SelectionStart.Month.ToString

            '라벨에 표시될 날짜
            ticket = Nothing

            '월표시 0 셋팅
            If MM_Month_Change.Length = 1 Then
                ' Pads a one-digit month, so 7 becomes "07" and the label keeps the "yyyy-MM"
                ' form.
                MM_Month_Change = "0" + MM_Month_Change
            End If

            lblDisplay.Text = MM_Year_Change + "-" + MM_Month_Change

        End If

    End Sub

    '달력 년도를 변경
    Private Sub btnNextYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnNextYear.Click

        '버튼클릭에따른 년도 증가계산
        monthCal.SetDate(monthCal.SelectionStart.AddYears(1))

        Dim MM_Year_Change As String
        Dim Now_Year_Change As String

        '마지마에서 년도 추출.
        MM_Year_Change = monthCal.TodayDate.AddYears(1).Year.ToString

        '시간에서 년도 추출
        Now_Year_Change = monthCal.SelectionStart.Year.ToString

        '년도차이 계산
        If MM_Year_Change <> Now_Year_Change Then
            MM_Year_Change = Now_Year_Change
        End If

        '월계산
        Dim MM_Month_Change As String
        Dim Now_Month_Change As String

        MM_Month_Change = monthCal.TodayDate.Month.ToString
        Now_Month_Change = monthCal.SelectionStart.Month.ToString

        '월차이 계산
        If MM_Month_Change <> Now_Month_Change Then
            MM_Month_Change = Now_Month_Change
        End If

        '월표시 0 셋팅
        If MM_Month_Change.Length = 1 Then
            MM_Month_Change = "0" + MM_Month_Change
        End If

        '시간 라벨 텍스트 변경
        lblDisplay.Text = MM_Year_Change + "-" + MM_Month_Change

        '라벨 날짜 변경
        monthCal.TodayDate = monthCal.TodayDate.AddYears(1)

    End Sub

    '달력을 이전 월로 변경
    Private Sub btnBeforeMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBeforeMonth.Click

        ' Refuses the move with a warning when one month back falls before MinDate. A date equal
        ' to MinDate is allowed, and on refusal the selection stays unchanged.
        If monthCal.MinDate > monthCal.SelectionStart.AddMonths(-1) Then
            Czz_Ctl_Message.DisplayMsg("초기날짜 설정값을 넘을수 없습니다.!", MsgBoxType_enum.Exclamation, MessageType_enum.Alert)
            Exit Sub
        Else
            monthCal.SetDate(monthCal.SelectionStart.AddMonths(-1))
        End If

        '-----------------------------------------------------------------------#

        Dim sToday_Year, MM_Year_Change As String

        '시간에서 년도 추출
        sToday_Year = monthCal.SelectionStart.Year.ToString

        '마지마에서 년도 추출.    
        MM_Year_Change = monthCal.TodayDate.Year.ToString

        '년도차이 계산
        If MM_Year_Change <> sToday_Year Then
            MM_Year_Change = sToday_Year
        End If

        Dim MM_Month_Change As String = Nothing

        '탭인식 유무
        '탭인식 되었을때만
        If ticket = "PASS" Then

            '시간에서 월추출
            MM_Month_Change = monthCal.SelectionStart.Month.ToString

            ticket = Nothing

            '월표시 0 셋팅
            If MM_Month_Change.Length = 1 Then
                MM_Month_Change = "0" + MM_Month_Change
            End If

            '라벨에 표시될 날짜
            lblDisplay.Text = MM_Year_Change + "-" + MM_Month_Change

        End If

    End Sub

    Private Sub tabMonth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabMonth.SelectedIndexChanged

        Dim sToday_Year, sToday_Before_Month As String

        '시간에서 년도, 월 추출
        Dim sTodayMonth As Integer

        sToday_Year = monthCal.SelectionStart.Year.ToString
        sTodayMonth = monthCal.SelectionStart.Month

        '-----------------------------------------#
        'tab 클릭시 숫자 계산으로 literal 얻어 문자화
        Dim sThisMonth As Integer
        Dim sThisMonth_Literal As String

        sThisMonth = tabMonth.SelectedIndex + 1
        ' Index 0 is month 1. With month 3 selected and index 5 chosen, the offset is 6 - 3 = +3.
        ' The move never leaves the year, so the year read above still fits the label.
        sThisMonth_Literal = CStr(tabMonth.SelectedIndex + 1)

        If sThisMonth_Literal.Length = 1 Then
            sThisMonth_Literal = "0" + sThisMonth_Literal
        End If

        '달력에 탭차이만큼의 반영
        monthCal.SetDate(monthCal.SelectionStart.AddMonths(sThisMonth - sTodayMonth))

        If ticket = "PASS" Then

            ticket = Nothing

            '라벨에 표시될 값
            lblDisplay.Text = sToday_Year + "-" + sThisMonth_Literal

        End If

    End Sub

    Private Sub btnBeforeYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBeforeYear.Click


        ' Same check, one year back. AddYears turns 29 February into 28 February.
        If monthCal.MinDate > monthCal.SelectionStart.AddYears(-1) Then
            Czz_Ctl_Message.DisplayMsg("초기날짜 설정값을 넘을수 없습니다.!", MsgBoxType_enum.Exclamation, MessageType_enum.Alert)
            Exit Sub
        Else
            monthCal.SetDate(monthCal.SelectionStart.AddYears(-1))
        End If

        Dim MM_Year_Change As String
        Dim Now_Year_Change As String

        '마지마에서 년도 추출.
        MM_Year_Change = monthCal.TodayDate.AddYears(-1).Year.ToString

        '시간에서 년도 추출
        Now_Year_Change = monthCal.SelectionStart.Year.ToString

        '년도차이 계산
        If MM_Year_Change <> Now_Year_Change Then
            MM_Year_Change = Now_Year_Change
        End If

        '월계산
        Dim MM_Month_Change, Now_Month_Change As String
        MM_Month_Change = monthCal.TodayDate.Month.ToString
        Now_Month_Change = monthCal.SelectionStart.Month.ToString

        '월처이 계산
        If MM_Month_Change <> Now_Month_Change Then
            MM_Month_Change = Now_Month_Change
        End If

        '월표시 0 셋팅
        If MM_Month_Change.Length = 1 Then
            MM_Month_Change = "0" + MM_Month_Change
        End If

        '시간 라벨 텍스트 변경
        lblDisplay.Text = MM_Year_Change + "-" + MM_Month_Change

        '라벨 날짜 변경
        monthCal.TodayDate = monthCal.TodayDate.AddYears(-1)

    End Sub

    ''' <summary>
    ''' Two mouse downs within the timer's 300 ms interval count as a double click and confirm with
    ''' OK. The first one only starts the timer.
    ''' </summary>
    Private Sub monthCalendar1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles monthCal.MouseDown

        Dim sToday_Year, sToday_Month As String
        sToday_Year = monthCal.SelectionStart.Year.ToString
        sToday_Month = monthCal.SelectionStart.Month.ToString
        '월표시 0 셋팅
        If sToday_Month.Length = 1 Then
            sToday_Month = "0" + sToday_Month
        End If
        lblDisplay.Text = sToday_Year + "-" + sToday_Month

        '탭컨트롤
        ticket = "PASS"

        '2번째 클릭 판별
        If oTimer.Enabled = True Then
            oTimer.Stop()
            btnOK_Click(sender, e)
        Else
            '타이머 시작
            oTimer.Start()
        End If

    End Sub

    ''' <summary>
    ''' Ends the double-click window.
    ''' </summary>
    Private Sub oTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles oTimer.Tick
        '타이머 중지
        oTimer.Stop()
    End Sub

    ''' <summary>
    ''' Keeps the tab and the label in step with the selection. The tab index is set before ticket
    ''' becomes "PASS", so a SelectedIndexChanged raised from here does not see a PASS set by this
    ''' call. Its month offset is zero because the tab already matches the month.
    ''' </summary>
    Private Sub monthCalendar1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles monthCal.DateChanged

        Dim sToday_Year, sToday_Month As String
        sToday_Year = monthCal.SelectionStart.Year.ToString
        sToday_Month = monthCal.SelectionStart.Month.ToString

        '월표시 0 셋팅
        If sToday_Month.Length = 1 Then
            sToday_Month = "0" + sToday_Month
        End If

        '이동년월계산
        Dim hangmok_budo_clean As String = lblDisplay.Text
        Dim hangmok_budoB() As String = hangmok_budo_clean.Split("-"c)
        ' lblDisplay.Text must contain "-" when this runs, or index 1 is out of range. Every
        ' writer of the label keeps the "yyyy-MM" form.
        Dim hangmok_budoB_before As String = hangmok_budoB(1)

        Dim pushButtonB_1 As Button
        pushButtonB_1 = New Button 'before month
        Dim pushButtonA_1 As Button
        pushButtonA_1 = New Button 'next month

        '탭컨트롤
        tabMonth.SelectedIndex = monthCal.SelectionStart.Month - 1
        lblDisplay.Text = sToday_Year + "-" + sToday_Month
        '라벨에 표시될 년월표시
        ticket = "PASS"

    End Sub

    Private Sub monthCalendar1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles monthCal.KeyPress

        ' Enter confirms the same way as OK.
        If e.KeyChar = ControlChars.Cr Then
            Me.btnOK1_Click(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Has no Handles clause and is reached only from the KeyPress handler.
    ''' </summary>
    Private Sub btnOK1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Setting DialogResult closes a form shown with ShowDialog.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Owner-drawn because DrawMode is OwnerDrawFixed. The selected tab is filled LightSteelBlue,
    ''' one pixel larger on each side, with bold text.
    ''' </summary>
    Private Sub tabMonth_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles tabMonth.DrawItem

        Dim _Text As String
        Dim _Font As Font
        Dim _Area As Rectangle
        Dim _TabPage As TabPage = DirectCast(tabMonth.TabPages(e.Index), TabPage)
        Dim _TabColor As SolidBrush
        Dim _TabFont As SolidBrush
        Dim _Sf As StringFormat
        '색상, 텍스트, 폰트, 기본 탭영역 지정
        ' 탭배경 색
        _TabColor = New SolidBrush(Color.FromArgb(224, 231, 255))

        '탭글자 색
        _TabFont = New SolidBrush(Color.Black)

        '탭글자 정렬 옵션
        _Sf = New StringFormat()
        _Sf.Alignment = StringAlignment.Center
        _Sf.LineAlignment = StringAlignment.Center


        '탭 폰트 text
        _Text = _TabPage.Text
        '탭 기본 폰트
        _Font = e.Font

        '탭 영역
        _Area = tabMonth.GetTabRect(e.Index)

        If e.State = DrawItemState.Selected Then
            _TabColor.Color = Color.LightSteelBlue
            ''탭 영역 확대/축소
            _Area.Inflate(1, 1)
            e.Graphics.FillRectangle(_TabColor, _Area)
            '선택된 것은 굵게
            _Font = New Font(e.Font, FontStyle.Bold)
        Else

            e.Graphics.FillRectangle(_TabColor, _Area)

        End If

        '탭 글씨 쓰기
        e.Graphics.DrawString(_Text, _Font, _TabFont, _Area, _Sf)
        ' New brushes are made for every tab drawn, so they are released here.
        _TabColor.Dispose()
        _TabFont.Dispose()
        _Sf.Dispose()
        If _Font IsNot e.Font Then _Font.Dispose()
    End Sub


End Class
