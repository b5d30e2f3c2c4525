Imports System.Linq
Imports System.Reflection
Imports Milaria.Common
Imports Milaria.Common.Cryptography
Imports Xunit

' The input controls (calendars, text calendar, amount box, DB combo, code find) on a shown form,
' driven as a user drives them: keys typed into the box, focus leaving it, buttons pressed, a row picked in the
' dialog. Modal windows the code opens (Milaria.Common.Message message boxes, calendar and code-find dialogs) are answered by a
' WinForms timer on the test thread, which ticks inside their modal loop. Rows come from db/40_controls.sql
' procedures against the stand-ins (stubs/start).
<Collection("Controls")>
Public Class ControlTests
    ''' <summary>
    ''' Site name that LogIn writes into AuthClient and that DeptFindCtl passes to the control as
    ''' SelectDB.
    ''' </summary>
    Private Const Site As String = "TELTAVAN"

#Region "helpers"
    ' Answers every modal form the code opens: records the message text of a message box and closes it, or hands
    ' another form to the test's handler. A message box is answered with Reply.
    Friend Class ModalAnswer
        Implements IDisposable
        ''' <summary>
        ''' Text of each message box, in the order the timer found them. Tests compare it to a whole
        ''' expected array, so an extra box makes the test fail.
        ''' </summary>
        Public ReadOnly Messages As New List(Of String)
        ''' <summary>
        ''' Result given to every message box this answer closes. It can be changed before the code
        ''' under test opens a box.
        ''' </summary>
        Public Reply As DialogResult = DialogResult.OK
        ''' <summary>
        ''' A WinForms Timer raises Tick through the message loop of the thread that created it.
        ''' Because of that, it still ticks while a ShowDialog loop runs on the test thread. A modal
        ''' form can wait up to about 100 ms before it is answered.
        ''' </summary>
        Private ReadOnly _timer As New Timer With {.Interval = 100}
        ''' <summary>
        ''' Returns True when it has dealt with the form. On False the form is not marked as done,
        ''' so the next tick offers it to the handler again.
        ''' </summary>
        Private ReadOnly _handler As Func(Of Form, Boolean)
        ''' <summary>
        ''' Forms already answered. Setting DialogResult ends the modal loop only when that loop
        ''' next runs, so a form can still be in OpenForms on the next tick. Without this set, a
        ''' message box would be recorded twice or the handler run again on the same form.
        ''' </summary>
        Private ReadOnly _done As New HashSet(Of Form)

        Public Sub New(Optional ByVal handler As Func(Of Form, Boolean) = Nothing)
            _handler = handler
            AddHandler _timer.Tick, AddressOf Tick
            _timer.Start()
        End Sub

        Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
            ' The open forms are copied with ToList before the loop, because a handler that clicks
            ' buttons may open or close forms while the loop runs.
            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                ' Non-modal forms, including the form made by Host, are passed over.
                If Not f.Modal OrElse _done.Contains(f) Then Continue For
                ' A message box is recognised by its type name. Its text is read from the nested
                ' control named tbMessage, and indexing the Find result throws if that control is
                ' absent.
                If f.GetType().Name = "frmNewMsg" Then
                    Messages.Add(f.Controls.Find("tbMessage", True)(0).Text)
                    _done.Add(f)
                    ' Setting DialogResult on a modal form ends its ShowDialog with this value.
                    f.DialogResult = Reply
                ElseIf _handler IsNot Nothing AndAlso _handler(f) Then
                    _done.Add(f)
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Disposing the timer stops the answering. Any form that is still open stays open.
            _timer.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' Calls the protected On method of Control through reflection, so the control's handlers run
    ''' as if the window had raised the event, without real input or focus. Because the methods are
    ''' virtual, an override in the control's own class is the one that runs. A name that Control
    ''' does not declare gives Nothing from GetMethod, and Invoke then fails.
    ''' </summary>
    Friend Shared Sub Raise(ByVal ctl As Control, ByVal method As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ctl, New Object() {e})
    End Sub

    ' Types text as a user does: KeyDown, KeyPress (a handled key is dropped), the character in place of the
    ' selection, KeyUp. Digits carry their key code, as the amount box reads it.
    Friend Shared Sub TypeText(ByVal box As TextBox, ByVal text As String)
        For Each ch As Char In text
            ' For letters and digits, the Keys value equals the code of the upper-case character.
            ' For example '5' gives 53 (Keys.D5) and 'a' gives 65 (Keys.A).
            Dim key As Keys = CType(AscW(Char.ToUpper(ch)), Keys)
            Raise(box, "OnKeyDown", New KeyEventArgs(key))
            Dim press As New KeyPressEventArgs(ch)
            Raise(box, "OnKeyPress", press)
            ' A key marked Handled by the control's KeyPress leaves the text unchanged, which is
            ' how refused characters are dropped.
            If Not press.Handled Then
                Dim start As Integer = box.SelectionStart
                ' The selection is replaced by the character. For example, with "1,234" fully
                ' selected (start 0, length 5), typing "9" leaves "9". SelectionStart is read anew
                ' for each character, so a caret moved by the control's own KeyUp reformatting is
                ' respected.
                box.Text = box.Text.Substring(0, start) & ch & box.Text.Substring(start + box.SelectionLength)
                ' The caret goes after the inserted character, and Modified is set as a real edit
                ' would set it.
                box.SelectionStart = start + 1
                box.Modified = True
            End If
            Raise(box, "OnKeyUp", New KeyEventArgs(key))
        Next
    End Sub

    ''' <summary>
    ''' Only Leave and then LostFocus are raised. Validating and Validated are not raised, so only
    ''' handlers on these two events run.
    ''' </summary>
    Friend Shared Sub Leave(ByVal box As Control)
        Raise(box, "OnLeave", EventArgs.Empty)
        Raise(box, "OnLostFocus", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Adds the given controls plus one plain TextBox, then shows the form. DoEvents runs the
    ''' pending messages so that handles and Load work are done before the test goes on. The caller
    ''' owns the form, and disposing it in Using also disposes the hosted controls.
    ''' </summary>
    Friend Shared Function Host(ByVal ParamArray controls() As Control) As Form
        Dim f As New Form With {.ShowInTaskbar = False}
        For Each c As Control In controls
            f.Controls.Add(c)
        Next
        f.Controls.Add(New TextBox)
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Friend Shared Function Inner(Of T As Control)(ByVal ctl As Control, ByVal name As String) As T
        ' Searches all nested children by Name and takes the first match. If nothing matches,
        ' indexing the empty result throws.
        Return CType(ctl.Controls.Find(name, True)(0), T)
    End Function

    ' The program's login sets the site (AuthClient.CD_DBINFO); here it is set as the login would.
    ' The business objects are made as the controls make them: a proxy where this domain has the type registered
    ' (BusinessRemotingTests registers some, once, and a second registration throws, so none is made here), else
    ' in process beside the COM+ stand-in.
    Friend Shared Sub LogIn()
        ' Writes the private static field of AuthClient by reflection. Being static, the value
        ' stays for every later test in the same process.
        GetType(AuthClient).GetField("_CD_DBINFO", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, Site)
    End Sub

    Friend Shared Sub Rows(ByVal group As String, ByVal ParamArray rows()() As String)
        Exec("DELETE FROM CZZ_CTL_CODE WHERE CD_GROUP = @p0", group)
        For Each r As String() In rows
            Exec("INSERT INTO CZZ_CTL_CODE (CD_GROUP, CD_CODE, DS_CODE, DS_ENC, YN_USE, DT_REG) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", group, r(0), r(1), r(2), r(3), r(4))
        Next
    End Sub
#End Region

#Region "Milaria.Common.TextAmount Czz_Ctl_TextAmount"
    <Fact>
    Public Sub TextAmount_TypedDigitsShowThousandsCommas_AndRefusesLetters()
        Dim amt As New Czz_Ctl_TextAmount
        Using f As Form = Host(amt)
            amt.SelectAll()
            ' SelectAll first lets the first character replace any text. The letter 'a' is
            ' refused, so only the seven digits remain and they are shown with commas.
            TypeText(amt, "12a34567")
            Assert.Equal("1,234,567", amt.Text)
            Assert.Equal(1234567.0, amt.NumericValue)
            Assert.Equal("1234567", amt.NumericText)
        End Using

        ' Two decimals after a full integer part; a point typed over gives its place back.
        Dim dec As New Czz_Ctl_TextAmount With {.DecimalPosition = 2}
        Using f As Form = Host(dec)
            dec.SelectAll()
            ' Twelve integer digits and two decimals are all kept.
            TypeText(dec, "123456789012.34")
            Assert.Equal("123,456,789,012.34", dec.Text)
            ' Three rounds of replacing the text with "1.5" come before the final check. The check
            ' only passes if those rounds left the integer part its full room.
            For i As Integer = 1 To 3
                dec.SelectAll()
                TypeText(dec, "1.5")
            Next
            dec.SelectAll()
            ' Of the fourteen digits typed, thirteen are kept, as the next assertion shows, so the
            ' last digit is refused.
            TypeText(dec, "12345678901234")
            Assert.Equal("1,234,567,890,123", dec.Text)
        End Using
    End Sub
#End Region

#Region "Milaria.Common.TextCalendar Czz_Ctl_TextCalendar, Milaria.Common.Calendar Czz_Ctl_NewCalendar and Czz_Ctl_Calendar"
    <Theory>
    <InlineData(0, 1, "20240315", "2024-03-15", "20240315")>
    <InlineData(1, 3, "2024.03", "2024.03", "202403")>
    <InlineData(0, 0, "20240229", "20240229", "20240229")>
    Public Sub TextCalendar_TypedDateInEachFormat(ByVal format As Integer, ByVal delim As Integer, ByVal typed As String, ByVal shown As String, ByVal dates As String)
        ' In the theory rows, DateText is the digits only. With Deliminate 0 the shown text equals
        ' DateText, and with Deliminate 3 the "2024.03" shown keeps its point. Year is "2024" in
        ' each row.
        Dim cal As New Czz_Ctl_TextCalendar With {.Deliminate = delim, .DateFormat = format}
        Using f As Form = Host(cal), answer As New ModalAnswer
            Dim box As TextBox = Inner(Of TextBox)(cal, "txtCalendar")
            TypeText(box, typed)
            Leave(box)
            ' No message box may appear for a valid date; an unexpected one would show up in
            ' Messages.
            Assert.Empty(answer.Messages)
            Assert.Equal(shown, cal.TextInCalendar)
            Assert.Equal(dates, cal.DateText)
            Assert.Equal("2024", cal.Year)
        End Using
    End Sub

    <Fact>
    Public Sub TextCalendar_WrongDate_ShowsDateErrorAndClears()
        Dim cal As New Czz_Ctl_TextCalendar
        Using f As Form = Host(cal), answer As New ModalAnswer
            Dim box As TextBox = Inner(Of TextBox)(cal, "txtCalendar")
            ' Month 13 is rejected when focus leaves. After the message box is answered, both the
            ' shown text and DateText are empty.
            TypeText(box, "20241345")
            Leave(box)
            Assert.Equal({"날짜가 올바르지 않습니다."}, answer.Messages)
            Assert.Equal("", cal.TextInCalendar)
            Assert.Equal("", cal.DateText)
        End Using
    End Sub

    <Fact>
    Public Sub NewCalendar_TypedAndPickedDates()
        Dim cal As New Czz_Ctl_NewCalendar With {.DateFormat = Czz_Ctl_NewCalendar.DateFormat_enum.Normal}
        Using f As Form = Host(cal), answer As New ModalAnswer(Function(dlg)
                                                                   ' Only the calendar dialog is handled here. Message
                                                                   ' boxes are caught by the answer itself before the
                                                                   ' handler is asked.
                                                                   Dim picker As CalendarNewForm = TryCast(dlg, CalendarNewForm)
                                                                   If picker Is Nothing Then Return False
                                                                   ' The picked date is set straight on the dialog and
                                                                   ' confirmed with OK. The control then takes it as
                                                                   ' its value, replacing the typed 2024-01-31.
                                                                   picker.SelectionStart = New Date(2022, 12, 1)
                                                                   picker.DialogResult = DialogResult.OK
                                                                   Return True
                                                               End Function)
            Dim box As TextBox = Inner(Of TextBox)(cal, "txtCalendar")
            ' 2024 has a 29 February, so the 30th is rejected and DateText stays empty.
            TypeText(box, "20240230")
            Leave(box)
            Assert.Equal({"날짜가 올바르지 않습니다."}, answer.Messages)
            Assert.Equal("", cal.DateText)

            ' SelectAll makes the new date replace whatever the box still holds.
            box.SelectAll()
            TypeText(box, "20240131")
            Leave(box)
            Assert.Equal("2024-01-31", cal.TextInCalendar)
            Assert.Equal("01", cal.Month)

            cal.OpenCalendar()
            Assert.Equal("2022-12-01", cal.TextInCalendar)
            Assert.Equal("20221201", cal.DateText)
        End Using
    End Sub

    ' In YYYY_MM the popup is cut to the year/month arrows and its own small OK: a month stepped to there is the value.
    <Fact>
    Public Sub Calendar_YearMonth_MonthSteppedToAndConfirmed()
        ' Starting from March 2024, one step to the next month gives April, so the value read
        ' afterwards is "2024-04" and DateText is "202404".
        Dim cal As New Czz_Ctl_Calendar With {.DateFormat = Czz_Ctl_Calendar.DateFormat_enum.YYYY_MM, .SetDate = "20240315"}
        Using f As Form = Host(cal), answer As New ModalAnswer(Function(dlg)
                                                                   If dlg.GetType().Name <> "CalendarForm" Then Return False
                                                                   Inner(Of Button)(dlg, "btnNextMonth").PerformClick()
                                                                   Inner(Of Button)(dlg, "btnOK1").PerformClick()
                                                                   ' If btnOK1 did not set a result, Close still ends
                                                                   ' the modal loop, so OpenCalendar returns either
                                                                   ' way.
                                                                   If dlg.DialogResult = DialogResult.None Then dlg.Close()
                                                                   Return True
                                                               End Function)
            cal.OpenCalendar()
            Assert.Equal("2024-04", cal.DateValue)
            Assert.Equal("202404", cal.DateText)
        End Using
    End Sub
#End Region

#Region "Milaria.Common.DBCombo Czz_Ctl_DBCombo"
    <Fact>
    Public Sub DBCombo_FilledFromProcedure_WithTotalItem_SelectsByCode()
        LogIn()
        ' Row C has YN_USE "N", and the asserted item list leaves it out.
        Rows("CB", {"A", "가나", "", "Y", ""}, {"B", "다라", "", "Y", ""}, {"C", "미사용", "", "N", ""})
        Dim cbo As New Czz_Ctl_DBCombo With {.SPname = "SCZZ_COMBO_SELECT", .SpParmNm = "@CD_GROUP", .UseTotalItem = True}
        ' arrParm(0) is the value sent under the parameter named by SpParmNm.
        cbo.arrParm(0) = "CB"
        Using f As Form = Host(cbo)
            Dim changed As Integer = 0
            AddHandler cbo.SelectedIndexChanged, Sub(s, e) changed += 1
            cbo.sbComboSelect()
            ' With UseTotalItem, the total item comes first, ahead of the rows from the procedure.
            ' Combolist joins the same items with '|'.
            Assert.Equal({"전체", "가나", "다라"}, cbo.ctlDBCbo.Items.Cast(Of Object).Select(Function(o) CStr(o)).ToArray())
            Assert.Equal("전체|가나|다라", cbo.Combolist)
            ' Filling the combo raised no SelectedIndexChanged that reached this handler. The
            ' total item gives the empty code.
            Assert.Equal(0, changed)
            Assert.Equal("", cbo.GetSelectedValue())

            ' "B" is found at index 2, which changes the selection once. "C" is not in the list,
            ' so SetSelectedValue returns False.
            Assert.True(cbo.SetSelectedValue("B"))
            Assert.Equal("다라", cbo.Text)
            Assert.Equal("B", cbo.GetSelectedValue())
            Assert.Equal(1, changed)
            Assert.False(cbo.SetSelectedValue("C"))
        End Using

        ' The empty entry is the empty code.
        Dim blank As New Czz_Ctl_DBCombo With {.SPname = "SCZZ_COMBO_SELECT", .SpParmNm = "@CD_GROUP", .UseEmptyItem = True}
        blank.arrParm(0) = "CB"
        Using f As Form = Host(blank)
            blank.sbComboSelect()
            Assert.Equal("", blank.GetSelectedValue())
        End Using
    End Sub
#End Region

#Region "Milaria.Common.DBCodeFind Czz_Ctl_DBCodeFind_Ctl"
    Private Shared Function CodeFindCtl() As Czz_Ctl_DBCodeFind_Ctl
        LogIn()
        ' ValidateBefoeClick is left as it comes: the control searches without a host setting it.
        Dim ctl As New Czz_Ctl_DBCodeFind_Ctl With {.DialogTitle = "코드", .DialogNumberOfDataOnGrid = 2,
                                                    .DialogWidth = 400, .DialogHeight = 300, .UserData = {"T1"}}
        ctl.SpName = "SCZZ_CODEFIND_SELECT"
        Return ctl
    End Function

    <Fact>
    Public Sub CodeFind_OneMatch_FillsCodeAndName_NoMatch_Clears()
        Rows("T1", {"B100", "사과", "", "Y", ""}, {"A100", "배", "", "Y", ""})
        Dim ctl As Czz_Ctl_DBCodeFind_Ctl = CodeFindCtl()
        Using f As Form = Host(ctl), answer As New ModalAnswer
            Dim states As New List(Of Czz_Ctl_DBCodeFind_Ctl.RowStatusEnum)
            AddHandler ctl.RowStatusChange, Sub(s) states.Add(s)
            ' Lower-case "b1" matches B100 only. A single match fills code and name without
            ' opening the dialog. ResultData holds the code, the name and the empty DS_ENC.
            TypeText(ctl.txtFindText, "b1")
            Leave(ctl.txtFindText)
            Assert.Empty(answer.Messages)
            Assert.Equal("B100", ctl.FindText)
            Assert.Equal("사과", ctl.DescText)
            Assert.Equal({"B100", "사과", ""}, ctl.ResultData)

            ctl.txtFindText.SelectAll()
            ' No row matches "zz", so one message box appears and both the code and the name are
            ' cleared.
            TypeText(ctl.txtFindText, "zz")
            Leave(ctl.txtFindText)
            Assert.Equal({"검색된 자료가 없습니다."}, answer.Messages)
            Assert.Equal("", ctl.FindText)
            Assert.Equal("", ctl.DescText)
            ' Only a count is checked, since the two searches must each raise at least one status
            ' change.
            Assert.True(states.Count >= 2)
        End Using
    End Sub

    <Fact>
    Public Sub CodeFind_PartialCode_OpensDialog_NextPage_DecryptsCryptCols_PicksRow()
        Dim secret As String = Czz_Lib_Cryptography.GetAESEncrypt("비밀")
        Rows("T1", {"A100", "하나", "", "Y", ""}, {"A200", "둘", "", "Y", ""}, {"A300", "셋", secret, "Y", ""})
        Dim ctl As Czz_Ctl_DBCodeFind_Ctl = CodeFindCtl()
        ' The column with key 3, holding DS_ENC, is shown decrypted with AES, so the third row
        ' shows the plain text rather than the ciphertext.
        ctl.CryptCols.Add(3, Library.GlobalLibrary.Czz_Enum_CryptographyType.AES)
        Dim seen As New List(Of String)
        Using f As Form = Host(ctl), answer As New ModalAnswer(Function(dlg)
                                                                   Dim grid = CodeFindDialog(dlg)
                                                                   If grid Is Nothing Then Return False
                                                                   ' The first page holds two rows, so its last code is
                                                                   ' A200. After btnFindNext the last row is A300, with
                                                                   ' its decrypted column 3.
                                                                   seen.Add(CStr(grid(grid.Rows.Count - 1, 1)))
                                                                   Inner(Of Button)(dlg, "btnFindNext").PerformClick()
                                                                   seen.Add(CStr(grid(grid.Rows.Count - 1, 1)) & "/" & CStr(grid(grid.Rows.Count - 1, 3)))
                                                                   ' Row 0 is the header. Row 2 is A200, which means
                                                                   ' the next page was added after the first page's
                                                                   ' rows rather than replacing them.
                                                                   grid.Row = 2
                                                                   Inner(Of Button)(dlg, "btnOk").PerformClick()
                                                                   Return True
                                                               End Function)
            ' "a" matches all three codes, so the dialog opens instead of filling directly.
            TypeText(ctl.txtFindText, "a")
            Leave(ctl.txtFindText)
            Assert.Empty(answer.Messages)
            Assert.Equal({"A200", "A300/비밀"}, seen)
            Assert.Equal("A200", ctl.FindText)
            Assert.Equal("둘", ctl.DescText)
        End Using
    End Sub

    ' The example screen's department find (db/50_example.sql): CboSelect and DialogMaxSize left as they come.
    Private Shared Function DeptFindCtl() As Czz_Ctl_DBCodeFind_Ctl
        LogIn()
        ' With 100 rows per page, every department is on the first page.
        Dim ctl As New Czz_Ctl_DBCodeFind_Ctl With {.SelectDB = Site, .ValidateBefoeClick = True, .DialogTitle = "부서",
                                                    .DialogNumberOfDataOnGrid = 100, .DialogWidth = 300, .DialogHeight = 375}
        ctl.SpName = "SCEX_DEPT_CODEFIND"
        Return ctl
    End Function

    ' The grid of a code find dialog, Nothing for another form.
    Private Shared Function CodeFindDialog(ByVal dlg As Form) As C1.Win.C1FlexGrid.C1FlexGrid
        ' The dialog is recognised by its type name.
        If dlg.GetType().Name <> "Czz_Ctl_DBCodeFind_Dlg" Then Return Nothing
        Return Inner(Of C1.Win.C1FlexGrid.C1FlexGrid)(dlg, "grdData")
    End Function

    Private Shared Function Codes(ByVal grid As C1.Win.C1FlexGrid.C1FlexGrid) As String
        ' Rows run from 1 to the last row, skipping header row 0. Column 1 is the code.
        Return String.Join(",", Enumerable.Range(1, grid.Rows.Count - 1).Select(Function(r) CStr(grid(r, 1))))
    End Function

    ' The control keeps one dialog, so each search has its own answer.
    <Fact>
    Public Sub CodeFind_EmptyBox_SearchTwice_OpensDialogBothTimes()
        Dim ctl As Czz_Ctl_DBCodeFind_Ctl = DeptFindCtl()
        Dim opened As New List(Of String), messages As New List(Of String)
        Using f As Form = Host(ctl)
            For i As Integer = 1 To 2
                ' The control reuses one dialog form. An answer that had already marked that form
                ' as done would skip it when it opens again, and FindCode would then wait. A fresh
                ' answer per search starts with an empty done set.
                Using answer As New ModalAnswer(Function(dlg)
                                                    Dim grid = CodeFindDialog(dlg)
                                                    If grid Is Nothing Then Return False
                                                    opened.Add(Codes(grid))
                                                    Inner(Of Button)(dlg, "btnCancel").PerformClick()
                                                    Return True
                                                End Function)
                    ctl.FindCode()
                    messages.AddRange(answer.Messages)
                End Using
            Next
            Assert.Empty(messages)
            Assert.Equal(2, opened.Count)
            ' Contains checks a substring, so other departments may follow D100, D200 and D300.
            ' Both opens must list the same codes.
            Assert.Contains("D100,D200,D300", opened(0))
            Assert.Equal(opened(0), opened(1))
        End Using
    End Sub

    <Fact>
    Public Sub CodeFind_MultiRow_OneMatch_FillsCodeAndName_AsOneRow()
        Dim ctl As Czz_Ctl_DBCodeFind_Ctl = DeptFindCtl()
        ctl.AllowMultiRowSel = True
        Using f As Form = Host(ctl), answer As New ModalAnswer
            ' "D1" matches D100 only. ResultDataTable gets that one row with its code and name.
            ctl.FindText = "D1"
            ctl.FindCode()
            Assert.Empty(answer.Messages)
            Assert.Equal("D100", ctl.FindText)
            Assert.Equal("경영지원팀", ctl.DescText)
            Assert.Equal({New Object() {"D100", "경영지원팀"}}, ctl.ResultDataTable.Rows.Cast(Of DataRow)().Select(Function(r) r.ItemArray))
        End Using
    End Sub

    ' In multi-row mode a click adds a row to the picked ones; OK returns the picked rows only.
    <Fact>
    Public Sub CodeFind_MultiRow_Dialog_ReturnsOnlyThePickedRows()
        Dim ctl As Czz_Ctl_DBCodeFind_Ctl = DeptFindCtl()
        ctl.AllowMultiRowSel = True
        Using f As Form = Host(ctl), answer As New ModalAnswer(Function(dlg)
                                                                   Dim grid = CodeFindDialog(dlg)
                                                                   If grid Is Nothing Then Return False
                                                                   For Each r As Integer In {1, 3}
                                                                       ' For rows 1 and 3, a left-button press is raised at
                                                                       ' the centre of the cell rectangle, computed with
                                                                       ' integer division.
                                                                       Dim cell As Rectangle = grid.GetCellDisplayRectangle(1, r, False)
                                                                       Raise(grid, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, cell.X + cell.Width \ 2, cell.Y + cell.Height \ 2, 0))
                                                                   Next
                                                                   Inner(Of Button)(dlg, "btnOk").PerformClick()
                                                                   Return True
                                                               End Function)
            ctl.FindText = "D"
            ctl.FindCode()
            Assert.Empty(answer.Messages)
            ' Rows 1 and 3 are D100 and D300, so D200 is left out. FindText takes the first picked
            ' code.
            Assert.Equal({"D100", "D300"}, ctl.ResultDataTable.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))))
            Assert.Equal("D100", ctl.FindText)
        End Using
    End Sub

    ' Codes kept as AES ciphertext (tests/db/ctl_codefind.sql) and shown decrypted: the next page is asked with the
    ' last shown code encrypted again.
    <Fact>
    Public Sub CodeFind_EncryptedCodes_NextPage_SendsTheEncryptedLastCode()
        Dim enc = Function(code As String) Czz_Lib_Cryptography.GetAESEncrypt(code)
        Rows("T1", {"A100", "하나", enc("A100"), "Y", ""}, {"A200", "둘", enc("A200"), "Y", ""}, {"A300", "셋", enc("A300"), "Y", ""})
        Dim ctl As Czz_Ctl_DBCodeFind_Ctl = CodeFindCtl()
        ' This procedure keeps the codes as AES ciphertext. CryptCols key 1 shows the code column
        ' decrypted, and EncrytTypeFindText encrypts the code sent for the next page.
        ctl.SpName = "SCZZ_TEST_ENC_CODEFIND"
        ctl.CboFindList = {"코드", "명칭"}
        ctl.CboSelect = 1
        ctl.EncrytTypeFindText = Library.GlobalLibrary.Czz_Enum_CryptographyType.AES
        ctl.CryptCols.Add(1, Library.GlobalLibrary.Czz_Enum_CryptographyType.AES)
        Dim seen As New List(Of String)
        Using f As Form = Host(ctl), answer As New ModalAnswer(Function(dlg)
                                                                   Dim grid = CodeFindDialog(dlg)
                                                                   If grid Is Nothing Then Return False
                                                                   seen.Add(Codes(grid))
                                                                   Inner(Of Button)(dlg, "btnFindNext").PerformClick()
                                                                   ' The codes are sorted before recording, so only the
                                                                   ' set of codes is checked after the next page, not
                                                                   ' their order.
                                                                   seen.Add(String.Join(",", Codes(grid).Split(","c).OrderBy(Function(c) c)))
                                                                   Inner(Of Button)(dlg, "btnCancel").PerformClick()
                                                                   Return True
                                                               End Function)
            ' FindText is empty, so FindCode opens the dialog.
            ctl.FindCode()
            Assert.Empty(answer.Messages)
            ' The first page holds two codes; the next page adds the third, giving all three.
            Assert.Equal(2, seen(0).Split(","c).Length)
            Assert.Equal("A100,A200,A300", seen(1))
        End Using
    End Sub
#End Region

End Class
