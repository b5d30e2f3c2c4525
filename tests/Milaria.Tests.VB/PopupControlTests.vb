Imports System.Linq
Imports Milaria.Common
Imports Xunit
Imports T = Milaria.Tests.ControlTests

' The rest of the controls, driven as ControlTests drives them (its helpers): Milaria.Common.TextCalendar's calendar picker, the Milaria.Common.DBCodeFind paged
' code find and its dialog, Milaria.Common.BtnCtl's image-button menu and the Milaria.Common.Button buttons and popup.
<Collection("Controls")>
Public Class PopupControlTests

    ' A key pressed while ctl has the focus: its key-down message as the window system hands it on (the form sees it
    ' first when it has KeyPreview).
    Private Shared Sub PressKey(ByVal ctl As Control, ByVal key As Keys)
        GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(ctl, New Object() {Message.Create(ctl.Handle, &H100, New IntPtr(key), IntPtr.Zero)})
        Application.DoEvents()
    End Sub

#Region "Milaria.Common.TextCalendar Czz_Ctl_TextCalendar picker"
    ' The picker is Milaria.Common.TextCalendar's own CalendarForm (Milaria.Common.Calendar has a class of the same name): its cells are buttons tagged with
    ' the date they stand for, in the view the format opens (days, or the months of the year).
    <Theory>
    <InlineData(0, "20240310", "2024-3-10", "2024-3-15", "2024-03-15", "20240315")>
    <InlineData(1, "202403", "2024-3", "2024-11", "2024-11", "202411")>
    Public Sub TextCalendar_ButtonOpensPicker_ClickedCellFillsText(ByVal format As Integer, ByVal typed As String, ByVal current As String, ByVal cell As String, ByVal shown As String, ByVal dates As String)
        Dim cal As New Czz_Ctl_TextCalendar With {.DateFormat = format, .Deliminate = 1}
        Dim opened As New List(Of String)
        Using f As Form = T.Host(cal), answer As New T.ModalAnswer(Function(dlg)
                                                                       If dlg.GetType() IsNot GetType(Czz_Ctl_TextCalendar).Assembly.GetType("Milaria.Common.CalendarForm") Then Return False
                                                                       Dim cells = T.Inner(Of Panel)(dlg, "pnlCal1").Controls(0).Controls.Cast(Of Button)()
                                                                       opened.Add(cells.Single(Function(b) b.BackColor = SystemColors.Control).Tag)
                                                                       cells.Single(Function(b) CStr(b.Tag) = cell).PerformClick()
                                                                       Return True
                                                                   End Function)
            Dim box As TextBox = T.Inner(Of TextBox)(cal, "txtCalendar")
            T.TypeText(box, typed)
            T.Leave(box)
            T.Raise(T.Inner(Of PictureBox)(cal, "btnOpenCalen"), "OnClick", EventArgs.Empty)
            Assert.Empty(answer.Messages)
            Assert.Equal({current}, opened)
            Assert.Equal(shown, cal.TextInCalendar)
            Assert.Equal(dates, cal.DateText)
        End Using
    End Sub

    ' Esc on the picker closes it (its PreviewKeyDown): the text stays as typed and AfterCalendarClosed still comes.
    <Fact>
    Public Sub TextCalendar_EscClosesPicker_TextKept()
        Dim cal As New Czz_Ctl_TextCalendar
        Dim closed As Integer = 0
        AddHandler cal.AfterCalendarClosed, Sub(o, e) closed += 1
        Using f As Form = T.Host(cal), answer As New T.ModalAnswer(Function(dlg)
                                                                       If dlg.GetType().Name <> "CalendarForm" Then Return False
                                                                       T.Raise(T.Inner(Of Control)(dlg, "btnNextMonth"), "OnPreviewKeyDown", New PreviewKeyDownEventArgs(Keys.Escape))
                                                                       Return True
                                                                   End Function)
            Dim box As TextBox = T.Inner(Of TextBox)(cal, "txtCalendar")
            T.TypeText(box, "20240310")
            T.Leave(box)
            T.Raise(box, "OnKeyDown", New KeyEventArgs(Keys.F1))
            Assert.Equal("2024-03-10", cal.TextInCalendar)
            Assert.Equal(1, closed)
        End Using
    End Sub

    ' With no date typed, F1 opens the picker on today's month.
    <Fact>
    Public Sub TextCalendar_EmptyBox_PickerOpensOnToday()
        Dim cal As New Czz_Ctl_TextCalendar
        Dim header As String = Nothing
        Using f As Form = T.Host(cal), answer As New T.ModalAnswer(Function(dlg)
                                                                       If dlg.GetType().Name <> "CalendarForm" Then Return False
                                                                       header = T.Inner(Of Control)(dlg, "lblDay").Text
                                                                       dlg.Close()
                                                                       Return True
                                                                   End Function)
            T.Raise(T.Inner(Of TextBox)(cal, "txtCalendar"), "OnKeyDown", New KeyEventArgs(Keys.F1))
            Assert.Empty(answer.Messages)
            Assert.Equal(Date.Today.ToString("yyyy년 MM월"), header)
        End Using
    End Sub

    ' With btxtForeColor a Saturday picked is blue; a weekday picked after it is back in the window text colour.
    <Fact>
    Public Sub TextCalendar_WeekendColour_WeekdayPickedAfterASaturdayLosesIt()
        Dim cal As New Czz_Ctl_TextCalendar With {.btxtForeColor = True}
        Dim picks As New Queue(Of String)({"2024-3-16", "2024-3-15"})
        Using f As Form = T.Host(cal), answer As New T.ModalAnswer(Function(dlg)
                                                                       If dlg.GetType().Name <> "CalendarForm" Then Return False
                                                                       Dim pick As String = picks.Dequeue()
                                                                       T.Inner(Of Panel)(dlg, "pnlCal1").Controls(0).Controls.Cast(Of Button)().Single(Function(b) CStr(b.Tag) = pick).PerformClick()
                                                                       Return True
                                                                   End Function)
            Dim box As TextBox = T.Inner(Of TextBox)(cal, "txtCalendar")
            T.TypeText(box, "20240310")
            T.Leave(box)
            T.Raise(T.Inner(Of PictureBox)(cal, "btnOpenCalen"), "OnClick", EventArgs.Empty)
            Assert.Equal(Color.Blue, box.ForeColor)
            T.Raise(T.Inner(Of PictureBox)(cal, "btnOpenCalen"), "OnClick", EventArgs.Empty)
            Assert.Equal("2024-03-15", cal.TextInCalendar)
            Assert.Equal(SystemColors.WindowText, box.ForeColor)
        End Using
    End Sub

    ' Milaria.Common.Calendar's popup builds the month's day cells when it loads; Esc pressed on a cell closes it and the text stays.
    <Fact>
    Public Sub NewCalendar_PopupShowsTheDayCells_EscClosesIt()
        Dim cal As New Czz_Ctl_NewCalendar With {.DateFormat = Czz_Ctl_NewCalendar.DateFormat_enum.Normal}
        Dim seen As New List(Of String)
        Using f As Form = T.Host(cal), answer As New T.ModalAnswer(Function(dlg)
                                                                       If TypeOf dlg IsNot CalendarNewForm Then Return False
                                                                       Dim cells = T.Inner(Of Panel)(dlg, "pnlCal1").Controls(0).Controls.Cast(Of Button)()
                                                                       seen.Add(T.Inner(Of Button)(dlg, "btnDay").Text & " " & cells.Count(Function(b) b.Enabled))
                                                                       PressKey(cells.First(), Keys.Escape)
                                                                       If dlg.DialogResult = DialogResult.None Then seen.Add("still open") : dlg.Close()
                                                                       Return True
                                                                   End Function)
            Dim box As TextBox = T.Inner(Of TextBox)(cal, "txtCalendar")
            T.TypeText(box, "20240210")
            T.Leave(box)
            cal.OpenCalendar()
            Assert.Equal({"2024년 02월 42"}, seen)
            Assert.Equal("2024-02-10", cal.TextInCalendar)
        End Using
    End Sub

    ' With the box empty (a new record) the calendar button opens the popup on today's month, and a day picked there
    ' lands in the box.
    <Fact>
    Public Sub NewCalendar_EmptyBox_PopupOpensOnToday_PickedDayFillsTheBox()
        Dim cal As New Czz_Ctl_NewCalendar With {.DateFormat = Czz_Ctl_NewCalendar.DateFormat_enum.Normal}
        Dim header As String = Nothing
        Using f As Form = T.Host(cal), answer As New T.ModalAnswer(Function(dlg)
                                                                       If TypeOf dlg IsNot CalendarNewForm Then Return False
                                                                       header = T.Inner(Of Button)(dlg, "btnDay").Text
                                                                       T.Inner(Of Panel)(dlg, "pnlCal1").Controls(0).Controls.Cast(Of Button)().First(Function(b) b.Enabled AndAlso b.Text = "15").PerformClick()
                                                                       Return True
                                                                   End Function)
            T.Raise(T.Inner(Of PictureBox)(cal, "btnOpenCalen"), "OnClick", EventArgs.Empty)
            Assert.Empty(answer.Messages)
            Assert.Equal(Date.Today.ToString("yyyy년 MM월"), header)
            Assert.Equal(Date.Today.ToString("yyyy-MM-") & "15", cal.TextInCalendar)
        End Using
    End Sub
#End Region

#Region "Milaria.Common.DBCodeFind Czz_Ctl_DBPGCodeFind_Ctl"
    ' SCZZ_PGCODEFIND_SELECT answers 'C' with the count and 'L' with one page. The control's own search takes the
    ' server's month and the check box default; the dialog then takes its date boxes and its check box.
    <Fact>
    Public Sub PGCodeFind_PartialCode_CountThenPage_DialogPagesByButtons_DateAndCheckBox_PicksRow()
        T.LogIn()
        Dim today As String = Date.Today.ToString("yyyyMMdd")
        T.Rows("PG", {"P01", "가", "", "Y", today}, {"P02", "나", "", "Y", today}, {"P03", "다", "", "N", today}, {"P04", "라", "", "Y", today},
               {"P05", "마", "", "Y", today}, {"P06", "바", "", "Y", "20000101"}, {"P07", "사", "", "Y", "19991231"}, {"Q01", "아", "", "Y", today})
        Dim ctl As New Czz_Ctl_DBPGCodeFind_Ctl With {.ValidateBefoeClick = True, .DialogTitle = "페이지 코드", .DialogNumberOfDataOnGrid = 2,
                                                      .DialogWidth = 400, .DialogHeight = 300, .IsUseChkBox = True, .IsUseDate = True,
                                                      .FrDate = "2000-01-01", .ToDate = Date.Today.ToString("yyyy-MM-dd")}
        Dim seen As New List(Of String)
        Using f As Form = T.Host(ctl), answer As New T.ModalAnswer(Function(form)
                                                                       Dim dlg = TryCast(form, Czz_Ctl_DBPGCodeFind_Dlg)
                                                                       If dlg Is Nothing OrElse seen.Count > 0 Then Return False
                                                                       Dim page = Sub() seen.Add(dlg.tspPgNum.Items.Count & ":" & String.Join(",", Enumerable.Range(1, dlg.grdData.Rows.Count - 1).Select(Function(r) CStr(dlg.grdData(r, 1)))))
                                                                       page()
                                                                       dlg.btnNext.PerformClick() : page()
                                                                       dlg.btnNext.PerformClick() : page()
                                                                       T.Raise(dlg.Chk_UsedYN, "OnClick", EventArgs.Empty) : page()
                                                                       dlg.btnBottom.PerformClick() : page()
                                                                       dlg.btnPrev.PerformClick() : page()
                                                                       dlg.btnTop.PerformClick() : page()
                                                                       Dim at As Point = Point.Round(dlg.tspPgNum.Items(1).Bounds.Location + New Size(2, 2))
                                                                       For Each m As String In {"OnMouseMove", "OnMouseDown", "OnMouseUp"}
                                                                           T.Raise(dlg.tspPgNum, m, New MouseEventArgs(If(m = "OnMouseMove", MouseButtons.None, MouseButtons.Left), 1, at.X, at.Y, 0))
                                                                       Next
                                                                       page()
                                                                       dlg.grdData.Row = 1
                                                                       dlg.btnOk.PerformClick()
                                                                       Return True
                                                                   End Function)
            ctl.SpName = "SCZZ_PGCODEFIND_SELECT"
            ctl.txtFindText.Focus()
            T.TypeText(ctl.txtFindText, "p0")
            f.SelectNextControl(ctl, True, True, True, True)
            Assert.Empty(answer.Messages)
            Assert.Equal({"2:P01,P02", "2:P04,P05", "2:P04,P05", "3:P01,P02", "3:P05,P06", "3:P03,P04", "3:P01,P02", "3:P03,P04"}, seen)
            Assert.Equal("P03", ctl.FindText)
            Assert.Equal("다", ctl.DescText)
        End Using
    End Sub

    ' Paging data: 12 codes QX-001 (부속 001) to QX-012 of group PG, pages of 10. ValidateBefoeClick is left as it comes.
    Private Shared Function PGCodes(ByVal multi As Boolean) As Czz_Ctl_DBPGCodeFind_Ctl
        T.LogIn()
        T.Rows("PG", Enumerable.Range(1, 12).Select(Function(n) {"QX-" & n.ToString("000"), "부속 " & n.ToString("000"), "", "Y", Date.Today.ToString("yyyyMMdd")}).ToArray())
        Return New Czz_Ctl_DBPGCodeFind_Ctl With {.SelectDB = "TELTAVAN", .DialogNumberOfDataOnGrid = 10, .AllowMultiRowSel = multi}
    End Function

    ' The search button on an untouched box searches as an empty box does, and an empty search opens the dialog
    ' again after a code search.
    <Fact>
    Public Sub PGCodeFind_UntouchedBox_AndEmptyAfterCodeSearch_OpenDialog()
        Dim ctl = PGCodes(False)
        Dim seen As New List(Of String), calls As Integer
        Using f As Form = T.Host(ctl), answer As New T.ModalAnswer(Function(form)
                                                                       Dim dlg = TryCast(form, Czz_Ctl_DBPGCodeFind_Dlg)
                                                                       If dlg Is Nothing OrElse seen.Count = calls Then Return False
                                                                       seen.Add(dlg.tspPgNum.Items.Count & ":" & dlg.grdData(dlg.grdData.Rows.Count - 1, 1))
                                                                       dlg.btnCancel.PerformClick()
                                                                       Return False
                                                                   End Function)
            ctl.SpName = "SCZZ_PGCODEFIND_SELECT"
            calls = 1 : ctl.FindCode()
            calls = 2 : ctl.FindCode("QX-01")
            calls = 3 : ctl.FindCode("")
            Assert.Empty(answer.Messages)
            Assert.Equal({"2:QX-010", "1:QX-012", "2:QX-010"}, seen)
        End Using
    End Sub

    ' With AllowMultiRowSel one hit comes back as one row, without the dialog.
    <Fact>
    Public Sub PGCodeFind_MultiRowSel_OneHit_FillsBoxes()
        Dim ctl = PGCodes(True)
        Using f As Form = T.Host(ctl), answer As New T.ModalAnswer()
            ctl.SpName = "SCZZ_PGCODEFIND_SELECT"
            ctl.FindCode("QX-005")
            Assert.Empty(answer.Messages)
            Assert.Equal({"QX-005", "부속 005"}, {ctl.FindText, ctl.DescText})
        End Using
    End Sub
#End Region

#Region "Milaria.Common.BtnCtl BtnCtl, Milaria.Common.Button Czz_Ctl_Button / Czz_PopupBase"
    ' Btn_Create puts one row of images per caption on the form; a click on a row's text closes the menu and raises
    ' Btn_Click with the control it was opened for and the row; a click elsewhere on the form only closes it.
    <Fact>
    Public Sub BtnCtl_MenuClick_RaisesBtnClickWithRow_ClickElsewhereOnlyCloses()
        Dim opener As New Button
        Dim menu As New BtnCtl With {.Caption = "신규:수정:삭제", .Position = BtnCtl.Btn_Pos.Btn2}
        Dim clicks As New List(Of String)
        AddHandler menu.Btn_Click, Sub(o, index) clicks.Add(CType(o, Control).Name & index)
        opener.Name = "opener"
        Using f As Form = T.Host(opener)
            Dim rows = Function() f.Controls.OfType(Of PictureBox).Where(Function(p) p.Name = "pb_Btn2").ToList()
            menu.Btn_Create(f, opener)
            Assert.Equal({"신규", "수정", "삭제"}, rows().OrderBy(Function(p) p.Top).Select(Function(p) p.Controls(0).Text))
            Assert.Equal(New Point(300, 100), f.Controls.OfType(Of PictureBox).Single(Function(p) p.Name = "pb_Btn1" AndAlso CInt(p.Tag) = 0).Location)
            T.Raise(rows().Single(Function(p) CInt(p.Tag) = 1).Controls(0), "OnClick", EventArgs.Empty)
            Assert.Equal({"opener1"}, clicks)
            Assert.Empty(rows())

            menu.Btn_Create(f, opener)
            opener.PerformClick()
            Assert.Empty(rows())
            Assert.Equal({"opener1"}, clicks)
        End Using
    End Sub

    ' The button is set up as the designer writes it (a Text, here unused for the SAVE type): under Mono a window
    ' without text can't be made. Its click is the inner button's, raised as Click and ButtonClick. Esc closes the popup.
    <Fact>
    Public Sub Button_ClickOnFace_RaisesClickAndButtonClick_PopupDraggedByTitleBar_EscClosesIt()
        Dim btn As New Czz_Ctl_Button With {.Text = "Czz_Ctl_Button1", .ButtoType = Czz_Ctl_Button.ButtonTypeList.SAVE}
        Dim clicked As New List(Of String)
        AddHandler btn.Click, Sub(o, e) clicked.Add("Click")
        AddHandler btn.ButtonClick, Sub(o, e) clicked.Add("ButtonClick")
        Using f As Form = T.Host(btn), popup As New Czz_PopupBase With {.StartPosition = FormStartPosition.Manual, .Location = New Point(50, 60)}
            T.Inner(Of Button)(btn, "btnButton").PerformClick()
            Assert.Equal({"Click", "ButtonClick"}, clicked)
            Assert.Equal("저장", T.Inner(Of Button)(btn, "btnButton").Text)

            popup.Show()
            Dim bar As Panel = T.Inner(Of Panel)(popup, "pnlTop")
            T.Raise(bar, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 5, 0))
            T.Raise(bar, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 1, 14, 9, 0))
            Assert.Equal(New Point(54, 64), popup.Location)

            PressKey(T.Inner(Of Label)(popup, "labTitle"), Keys.Escape)
            Assert.True(popup.IsDisposed)
        End Using
    End Sub
#End Region

End Class
