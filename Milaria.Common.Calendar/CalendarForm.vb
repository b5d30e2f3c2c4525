''' <summary>
''' Lets the user pick a month in a MonthCalendar, shows it in lblDisplay as a four-digit year, a
''' dash and a two-digit month, and closes with OK or Cancel. Buttons move the selection by a month
''' or a year, and the backward ones refuse to go before MinDate. The ticket field is set to "PASS"
''' by mouse presses and date changes; the month buttons refresh the label only while it is set,
''' then clear it. A second mouse press while oTimer is still running accepts the dialog.
''' </summary>
Public Class CalendarForm


    ''' <summary>
    ''' Holds "PASS" after a mouse press or DateChanged, Nothing otherwise; both month buttons test
    ''' and reset it.
    ''' </summary>
    Dim ticket As String = Nothing

    Private Sub CalendarForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Dim backColor As Color = Color.FromArgb(224, 231, 255)
        Me.BackColor = backColor

        Dim Year, Month As String
        Year = monthCalendar1.TodayDate.Year.ToString
        Month = monthCalendar1.TodayDate.Month.ToString
        If Month.Length = 1 Then Month = "0" + Month

        ' Both panels take the calendar's width, and the form is 4 pixels wider than the calendar.
        panel1.Width = monthCalendar1.Width
        panel2.Width = monthCalendar1.Width
        Me.Width = monthCalendar1.Width + 4


    End Sub


    Private Sub btnNextMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextMonth.Click


        ' AddMonths clamps the day to the target month's length, so the 31st moves to the last day
        ' of a shorter month. SetDate changes the selection, which raises DateChanged and sets
        ' ticket.
        monthCalendar1.SetDate(monthCalendar1.SelectionStart.AddMonths(1))
        Dim Year As String
        Dim selectedYear As String = monthCalendar1.SelectionStart.Year.ToString
        Year = monthCalendar1.TodayDate.Year.ToString
        ' Whatever today's year is, Year ends up as the selected year.
        If Year <> selectedYear Then Year = selectedYear

        Dim Month As String
        Month = Nothing

        If ticket = "PASS" Then
            Month = monthCalendar1.SelectionStart.Month.ToString
            ticket = Nothing

            ' Pads single-digit months, so month 3 becomes "03".
            If Month.Length = 1 Then Month = "0" + Month
            lblDisplay.Text = Year + "-" + Month
        End If


    End Sub

    Private Sub btnNextYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNextYear.Click

        monthCalendar1.SetDate(monthCalendar1.SelectionStart.AddYears(1))


        ' Starts from today's year plus one, but the selected year replaces it whenever they
        ' differ.
        Dim Year As String = monthCalendar1.TodayDate.AddYears(1).Year.ToString
        Dim selectedYear As String = monthCalendar1.SelectionStart.Year.ToString
        If Year <> selectedYear Then Year = selectedYear


        Dim Month As String = monthCalendar1.TodayDate.Month.ToString
        Dim selectedMonth As String = monthCalendar1.SelectionStart.Month.ToString
        If Month <> selectedMonth Then Month = selectedMonth


        If Month.Length = 1 Then Month = "0" + Month
        lblDisplay.Text = Year + "-" + Month

        ' Moves TodayDate by a year too, so the next year click starts from the shifted value.
        monthCalendar1.TodayDate = monthCalendar1.TodayDate.AddYears(1)

    End Sub


    Private Sub btnBeforeMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBeforeMonth.Click


        ' If one month back would fall before MinDate, the user is warned and the selection stays
        ' as it is.
        If monthCalendar1.MinDate > monthCalendar1.SelectionStart.AddMonths(-1) Then

            Czz_Ctl_Message.DisplayMsg("Violation of the initial date.", MsgBoxType_enum.OKOnly, MessageType_enum.Warning)

            Return

        End If


        monthCalendar1.SetDate(monthCalendar1.SelectionStart.AddMonths(-1))
        Dim Year As String
        Dim selectedYear As String = monthCalendar1.SelectionStart.Year.ToString


        Year = monthCalendar1.TodayDate.Year.ToString
        If Year <> selectedYear Then Year = selectedYear

        Dim Month As String

        Month = Nothing

        If ticket = "PASS" Then
            Month = monthCalendar1.SelectionStart.Month.ToString
            ticket = Nothing

            If Month.Length = 1 Then Month = "0" + Month
            lblDisplay.Text = Year + "-" + Month
        End If

    End Sub

    Private Sub btnBeforeYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBeforeYear.Click


        ' Same guard as the month button, applied to a one-year step back.
        If monthCalendar1.MinDate > monthCalendar1.SelectionStart.AddYears(-1) Then

            Czz_Ctl_Message.DisplayMsg("Violation of the initial date.", MsgBoxType_enum.OKOnly, MessageType_enum.Warning)

            Return

        End If

        monthCalendar1.SetDate(monthCalendar1.SelectionStart.AddYears(-1))


        Dim Year As String = monthCalendar1.TodayDate.AddYears(-1).Year.ToString
        Dim selectedYear As String = monthCalendar1.SelectionStart.Year.ToString
        If Year <> selectedYear Then Year = selectedYear


        Dim Month As String = monthCalendar1.TodayDate.Month.ToString
        Dim selectedMonth As String = monthCalendar1.SelectionStart.Month.ToString
        If Month <> selectedMonth Then Month = selectedMonth


        If Month.Length = 1 Then Month = "0" + Month
        lblDisplay.Text = Year + "-" + Month

        ' Keeps TodayDate in step with the backward year move.
        monthCalendar1.TodayDate = monthCalendar1.TodayDate.AddYears(-1)

    End Sub

    Private Sub monthCalendar1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles monthCalendar1.MouseDown

        Dim Year, Month As String
        Year = monthCalendar1.SelectionStart.Year.ToString


        Month = monthCalendar1.SelectionStart.Month.ToString
        If Month.Length = 1 Then Month = "0" + Month

        lblDisplay.Text = Year + "-" + Month

        ticket = "PASS"

        ' The timer detects a double press. A press while it runs accepts the dialog; otherwise
        ' the press starts it.
        If oTimer.Enabled = True Then

            oTimer.Stop()
            btnOK_Click(sender, e)

        Else

            oTimer.Start()

        End If

    End Sub

    Private Sub oTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles oTimer.Tick

        ' Stopping on the first tick limits the double-press window to one timer interval.
        Me.oTimer.Stop()

    End Sub

    Private Sub monthCalendar1_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles monthCalendar1.DateChanged

        Dim Year, Month As String
        Year = monthCalendar1.SelectionStart.Year.ToString


        Month = monthCalendar1.SelectionStart.Month.ToString
        If Month.Length = 1 Then Month = "0" + Month
        lblDisplay.Text = Year + "-" + Month

        ' Lets the next month-button click refresh the label.
        ticket = "PASS"

    End Sub


    Private Sub monthCalendar1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles monthCalendar1.KeyPress

        ' Enter in the calendar accepts the dialog through the second OK button's handler.
        If e.KeyChar = Chr(Keys.Return) Then

            btnOK1_Click(sender, e)

        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click


        ' Setting DialogResult on a form shown with ShowDialog closes it and returns this value to
        ' the caller.
        DialogResult = DialogResult.OK


    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Closes the dialog and reports Cancel to the caller.
        DialogResult = DialogResult.Cancel

    End Sub

    Private Sub btnOK1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK1.Click

        ' Gives the same result as btnOK; the Enter key in the calendar also comes here.
        DialogResult = DialogResult.OK


    End Sub

    Private Sub btnCancel1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel1.Click

        ' Gives the same result as btnCancel.
        DialogResult = DialogResult.Cancel

    End Sub

End Class
