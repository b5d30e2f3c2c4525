Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports C1.Win.C1FlexGrid
Imports Milaria.Common
Imports Milaria.Common.Czz_Ctl_DBCodeFind_Ctl
Imports Milaria.Forms
Imports Xunit

' The screen base classes (Milaria.Forms) on screens derived from them: the example's CEX_FRM_ITEM (Czz_uif_UpdateGrid) and
' small screens here over the same table (db/50_example.sql), driven as a user drives them (picture buttons, keys,
' grid typing) on a shown form, with the session the host sets up, against the stand-ins (stubs/start). Modal
' windows (Milaria.Common.Message message boxes, parameter XML, version, loading) are answered by a WinForms timer on the test thread.
<Collection("Controls")>
Public Class FormTests
    Private Const Site As String = "TELTAVAN"

#Region "helpers"
    ' The host's part: server address and the session of a sample user (ADMIN writes CEX_FRM_ITEM, HONG reads it).
    Private Shared Function Open(Of T As {Form, New})(Optional ByVal user As String = "ADMIN", Optional ByVal name As String = Nothing) As T
        ' The address and user are set before the form is built and checked, so fnCanBeOpened and
        ' the screen both see this session.
        Czz_Ctl_RemotingConfig.ServerIPAddress = "127.0.0.1"
        ' The read-only sample user gets department D200 and every other user D100, which is the
        ' department the screens' queries and authority rows run under.
        AuthClient.SetUserInfo(user, If(user = "HONG", "D200", "D100"), "", Site)
        Dim f As New T With {.ShowInTaskbar = False}
        If name IsNot Nothing Then f.Name = name
        ' Going through Object lets the type parameter be converted to either base class; a T that
        ' derives from neither Czz_uif_Base nor Czz_uif_Dialog fails this cast.
        Dim opened As Boolean = If(TypeOf f Is Czz_uif_Base, CType(CObj(f), Czz_uif_Base).fnCanBeOpened(True), CType(CObj(f), Czz_uif_Dialog).fnCanBeOpened(True))
        ' A refused screen is disposed and Nothing is returned, which the authority test asserts
        ' on.
        If Not opened Then f.Dispose() : Return Nothing
        ' Show followed by DoEvents lets Load and the first layout run before the test starts
        ' pressing keys or buttons.
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' ControlTests.Raise calls the control's protected On... method by name; the DoEvents
    ''' afterwards runs whatever that handler posted before the caller asserts.
    ''' </summary>
    Private Shared Sub Raise(ByVal ctl As Control, ByVal method As String, ByVal e As EventArgs)
        ControlTests.Raise(ctl, method, e)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The key goes to the form's own OnKeyDown, so the screen's shortcut handling (F3, F5, F10,
    ''' F11, Ctrl+E, Esc) runs whichever control has focus.
    ''' </summary>
    Private Shared Sub Key(ByVal f As Form, ByVal k As Keys)
        Raise(f, "OnKeyDown", New KeyEventArgs(k))
    End Sub

    ''' <summary>
    ''' Find searches nested containers and the first match is clicked; an unknown name throws an
    ''' index error.
    ''' </summary>
    Private Shared Sub Click(ByVal f As Form, ByVal name As String)
        Raise(f.Controls.Find(name, True)(0), "OnClick", EventArgs.Empty)
    End Sub

    ' Enabled of the toolbar buttons new, delete, save, query.
    Private Shared Function Buttons(ByVal f As Czz_uif_Base) As Boolean()
        ' The result keeps the order of the index list, so {False, False, False, True} means that
        ' only query is enabled; button 3 is not checked.
        Return {0, 1, 2, 4}.Select(Function(i) f.tbrNavigator.Buttons(i).Enabled).ToArray()
    End Function

    ''' <summary>
    ''' Throws when the screen has no grdData or when it is not a Czz_Ctl_DataGrid.
    ''' </summary>
    Private Shared Function Grid(ByVal f As Form) As DataGrid.Czz_Ctl_DataGrid
        Return CType(f.Controls.Find("grdData", True)(0), DataGrid.Czz_Ctl_DataGrid)
    End Function

    Private Shared Function Codes(ByVal g As C1FlexGrid) As String()
        ' Column 0 holds the row's change mark and column 1 the item code, so an untouched row
        ' gives "A001", an updated one "UA002" and an empty cell gives "". A grid with only fixed
        ' rows gives an empty array.
        Return Enumerable.Range(g.Rows.Fixed, g.Rows.Count - g.Rows.Fixed).Select(Function(r) CStr(g(r, 0)) & CStr(g(r, 1))).ToArray()
    End Function

    Private Shared Function RowOf(ByVal g As C1FlexGrid, ByVal code As String) As Integer
        ' Matches on column 1 only and returns the grid row index, fixed rows included, so the
        ' first data row is 1; First throws when the code is absent.
        Return Enumerable.Range(g.Rows.Fixed, g.Rows.Count - g.Rows.Fixed).First(Function(r) CStr(g(r, 1)) = code)
    End Function

    ' Selects a cell and types into it as a user does (the first key opens the editor), then ends the edit.
    Private Shared Sub TypeInto(ByVal g As C1FlexGrid, ByVal row As Integer, ByVal col As Integer, ByVal text As String)
        ' The cell is selected first so that the key press opens the editor on it; the editor's
        ' text is then replaced whole, and FinishEditing commits it so the grid's after-edit
        ' handling marks the row. An empty text throws on text(0).
        g.Select(row, col)
        Raise(g, "OnKeyPress", New KeyPressEventArgs(text(0)))
        g.Editor.Text = text
        g.FinishEditing()
    End Sub

    Private Shared Sub ResetItems()
        ' Rows whose code starts with T are test inserts; A002 and A003 are rewritten to fixed
        ' values, so an edit or delete saved by one test does not change what the next one sees.
        Exec("DELETE FROM CEX_ITEM WHERE CD_ITEM LIKE @p0", "T%")
        Exec("REPLACE INTO CEX_ITEM (CD_ITEM, NM_ITEM, TY_ITEM, DT_REG, AM_PRICE, CD_DEPT, NM_FILE) VALUES (@p0, @p1, '02', @p2, @p3, @p4, '')", "A002", "볼트", "20240210", 120, "D300")
        Exec("REPLACE INTO CEX_ITEM (CD_ITEM, NM_ITEM, TY_ITEM, DT_REG, AM_PRICE, CD_DEPT, NM_FILE) VALUES (@p0, @p1, '02', @p2, @p3, @p4, '')", "A003", "포장재", "20240315", 800, "D200")
    End Sub

    ' Screens here over the example's table: its select object, no filter, a grid like the example's.
    Private Shared Function ItemGrid() As DataGrid.Czz_Ctl_DataGrid
        ' Column 0 is for the change mark and columns 1 to 7 for the seven item fields; one row
        ' leaves only the header until a query fills it.
        Dim g As New DataGrid.Czz_Ctl_DataGrid With {.Name = "grdData", .Dock = DockStyle.Fill}
        g.Cols.Count = 8
        g.Rows.Count = 1
        Return g
    End Function

    ''' <summary>
    ''' The four select parameters are, in order, department, type, from-date and minimum amount;
    ''' the amount is decimal with precision 15 and scale 2, and the strings carry their lengths.
    ''' </summary>
    Private Shared Function ItemParams() As ParametersInfo
        Dim p As New ParametersInfo
        p.Add("@CD_DEPT", ParameterDirection.Input, 0, 0, 10, SqlDbType.VarChar)
        p.Add("@TY_ITEM", ParameterDirection.Input, 0, 0, 2, SqlDbType.VarChar)
        p.Add("@DT_FROM", ParameterDirection.Input, 0, 0, 8, SqlDbType.VarChar)
        p.Add("@AM_MIN", ParameterDirection.Input, 15, 2, 0, SqlDbType.Decimal)
        Return p
    End Function

    ''' <summary>
    ''' Each screen takes the example's name so the authority lookup for the example's screen also
    ''' opens it; the grid is added to pnlData to be shown and queried through the example's select
    ''' object.
    ''' </summary>
    Private Class ItemView
        Inherits Czz_uif_DisplayGrid
        Public Sub New()
            Name = "CEX_FRM_ITEM"
            _KeyGrid = ItemGrid()
            pnlData.Controls.Add(_KeyGrid)
            _Czz_Biz_Select = New FormsExample.CEX_Biz_Item_Select
            Czz_Parameters.SelectParameters = ItemParams()
        End Sub
        ''' <summary>
        ''' Only parameter 3, the minimum amount, is set, to 0, so the query returns every item.
        ''' </summary>
        Private Sub Params(ByVal sender As Object, ByVal e As SetParameterEventArgs) Handles Czz_Parameters.SetParameter
            e.RowData.Parameters(3).Value = 0
        End Sub
    End Class

    ''' <summary>
    ''' Same setup as ItemView over the EIS display base, so all three screens can be compared on
    ''' one query.
    ''' </summary>
    Private Class ItemViewEis
        Inherits Czz_uif_DisplayGrid_EIS
        Public Sub New()
            Name = "CEX_FRM_ITEM"
            _KeyGrid = ItemGrid()
            pnlData.Controls.Add(_KeyGrid)
            _Czz_Biz_Select = New FormsExample.CEX_Biz_Item_Select
            Czz_Parameters.SelectParameters = ItemParams()
        End Sub
        Private Sub Params(ByVal sender As Object, ByVal e As SetParameterEventArgs) Handles Czz_Parameters.SetParameter
            e.RowData.Parameters(3).Value = 0
        End Sub
    End Class

    ''' <summary>
    ''' The editable EIS variant, wired identically, so its query result can be checked against the
    ''' read-only screens.
    ''' </summary>
    Private Class ItemEditEis
        Inherits Czz_uif_UpdateGrid_EIS
        Public Sub New()
            Name = "CEX_FRM_ITEM"
            _KeyGrid = ItemGrid()
            pnlData.Controls.Add(_KeyGrid)
            _Czz_Biz_Select = New FormsExample.CEX_Biz_Item_Select
            Czz_Parameters.SelectParameters = ItemParams()
        End Sub
        Private Sub Params(ByVal sender As Object, ByVal e As SetParameterEventArgs) Handles Czz_Parameters.SetParameter
            e.RowData.Parameters(3).Value = 0
        End Sub
    End Class

    ''' <summary>
    ''' Two text boxes in tab order 0 then 1, the second placed 30 pixels lower, give Enter a next
    ''' control to move to.
    ''' </summary>
    Private Class TestDialog
        Inherits Czz_uif_Dialog
        Public ReadOnly First As New TextBox With {.Name = "txtFirst", .TabIndex = 0}
        Public ReadOnly Second As New TextBox With {.Name = "txtSecond", .TabIndex = 1, .Top = 30}
        Public Sub New()
            Name = "CEX_FRM_ITEM"
            Controls.AddRange({First, Second})
        End Sub
    End Class
#End Region

    <Fact>
    Public Sub UpdateGrid_QueryAddEditDeleteSave_SendsTheSections_AndRequeryShowsTheSavedRows()
        ResetItems()
        Dim xml As New List(Of String)
        Using f As FormsExample.CEX_FRM_ITEM = Open(Of FormsExample.CEX_FRM_ITEM)(), answer As New ControlTests.ModalAnswer(
                Function(dlg)
                    If TypeOf dlg IsNot ParameterXMLDialog Then Return False
                    xml.Add(dlg.Controls.OfType(Of TextBox)().First().Text)
                    dlg.Close()
                    Return True
                End Function)
            Dim g As C1FlexGrid = Grid(f)
            ' Before any query only query is enabled, and the status text shows zero rows with
            ' status INIT.
            Assert.Equal({False, False, False, True}, Buttons(f))
            Assert.Equal("자료건수 : 0 - 0 건 / INIT", f.stbMsg)
            ' An edit before any query marks no row and leaves Save off.
            g.Rows.Count = 2
            TypeInto(g, 1, 2, "x")
            Assert.Equal({""}, Codes(g))
            Assert.Equal(RowStatusEnum.INIT, f.RowStatus)
            Assert.Equal({False, False, False, True}, Buttons(f))

            ' F5 queries; the four items come back ordered by code.
            Key(f, Keys.F5)
            Assert.Equal({"A001", "A002", "A003", "B001"}, Codes(g))
            Assert.Equal("강판", g(1, 2))
            ' The first number in the status text is not checked, only the four-row count and
            ' QUERY status.
            Assert.Matches("^자료건수 : \d+ - 4 건 / QUERY$", f.stbMsg)
            Assert.Equal({True, True, False, True}, Buttons(f))

            ' pcbNew puts an empty row at the top, so the values below are written into row 1;
            ' insert status turns Save on.
            Click(f, "pcbNew")
            Assert.Equal(RowStatusEnum.INSERT, f.RowStatus)
            Assert.Equal({True, True, True, True}, Buttons(f))
            Dim values() As Object = {"T001", "시험 품목", "01", "20240501", 10, "D100", ""}
            ' Writing through the indexer skips the editor; the row keeps the insert mark that
            ' pcbNew gave it.
            For c As Integer = 0 To 6 : g(1, c + 1) = values(c) : Next
            ' A second new row deleted before any save is removed outright rather than marked,
            ' leaving the first insert shown as "IT001" at the top.
            Click(f, "pcbNew")
            g(1, 1) = "T002"
            Click(f, "pcbDelete")
            Assert.Equal({"IT001", "A001", "A002", "A003", "B001"}, Codes(g))

            ' Typing into a queried row marks it U and moves the screen to UPDATE.
            TypeInto(g, RowOf(g, "A002"), 2, "볼트 M8")
            Assert.Equal("UA002", Codes(g)(2))
            Assert.Equal(RowStatusEnum.UPDATE, f.RowStatus)
            ' pcbDelete toggles the mark: an updated row becomes D, and a second delete gives back
            ' U, so the edit is kept.
            Click(f, "pcbDelete")
            Assert.Equal("DA002", Codes(g)(2))
            Click(f, "pcbDelete")
            Assert.Equal("UA002", Codes(g)(2))
            ' An unmarked row cycles the same way: D, then unmarked again, then D.
            g.Select(RowOf(g, "A003"), 1)
            Click(f, "pcbDelete")
            Click(f, "pcbDelete")
            Assert.Equal("A003", Codes(g)(3))
            Click(f, "pcbDelete")
            Assert.Equal({"IT001", "A001", "UA002", "DA003", "B001"}, Codes(g))

            ' Czz_Parameters is a non-public property, read by reflection; with
            ' ShowParameterbeforeSubmit on, the save and the requery after it each show a
            ' ParameterXMLDialog, whose text the answer above records: xml(0) for the save, xml(1)
            ' for the requery.
            CType(f.GetType().GetProperty("Czz_Parameters", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), Czz_Ctl_Parameters).ShowParameterbeforeSubmit = True
            Click(f, "pcbSave")
            Assert.Empty(answer.Messages)
            Assert.Contains("<InsertParameters>", xml(0))
            Assert.Contains("<DeleteParameters>", xml(0))
            Assert.Contains("<UpdateParameters>", xml(0))
            Assert.Contains("<Value>T001</Value>", xml(0))
            Assert.Contains("<Value>볼트 M8</Value>", xml(0))
            Assert.Contains("<SelectParameters>", xml(1))
            ' After the save the grid is requeried: A003 is gone, T001 is saved, and T002 never
            ' reached the database.
            Assert.Equal({"A001", "A002", "B001", "T001"}, Codes(g))
            Assert.Equal({"볼트 M8", "시험 품목"}, {g(2, 2), g(4, 2)})
            Assert.Equal(RowStatusEnum.QUERY, f.RowStatus)

            ' A query that finds nothing leaves no earlier row behind.
            CType(f.Controls.Find("amtMin", True)(0), Czz_Ctl_TextAmount).NumericValue = 99999999
            Key(f, Keys.F5)
            Assert.Empty(Codes(g))
            Assert.Equal(RowStatusEnum.QUERYX, f.RowStatus)
        End Using
        ' Cleans up the T001 insert and restores A002 and A003 for other tests.
        ResetItems()
    End Sub

    ' The example's code find, set up as its designer sets it: a code that one department starts with fills code and
    ' name, and the query filters on it.
    <Fact>
    Public Sub Example_CodeFind_OneHitFillsTheDepartment_TheQueryFiltersOnIt()
        ResetItems()
        ' Adds the only department whose code starts with D3, so the typed prefix finds exactly
        ' one hit.
        Exec("REPLACE INTO CZZ_DEPT (CD_DEPT, DS_DEPT, CD_CORP, CD_LOGIN_DEPT) VALUES ('D300', '생산팀', 'C02', 'D300')")
        Using f As FormsExample.CEX_FRM_ITEM = Open(Of FormsExample.CEX_FRM_ITEM)(), answer As New ControlTests.ModalAnswer
            Dim fnd As Czz_Ctl_DBCodeFind_Ctl = CType(f.Controls.Find("fndDept", True)(0), Czz_Ctl_DBCodeFind_Ctl)
            ControlTests.TypeText(fnd.txtFindText, "D3")
            ' Leaving the text box runs the lookup; one hit fills code and description without
            ' opening a list.
            ControlTests.Leave(fnd.txtFindText)
            Assert.Empty(answer.Messages)
            Assert.Equal({"D300", "생산팀"}, {fnd.FindText, fnd.DescText})
            Key(f, Keys.F5)
            ' With department D300 as the filter only A001 and A002 remain; A003 is in D200.
            Assert.Equal({"A001", "A002"}, Codes(Grid(f)))
        End Using
    End Sub

    ' Ctrl+E with the example's session (Excel allowed): the grid's header and rows go to a new Excel_<time>.csv; once
    ' the screen hides its Excel button, Ctrl+E writes nothing.
    <Fact>
    Public Sub Example_CtrlE_WritesTheGridRowsToAnExcelFile_NothingWithTheExcelButtonHidden()
        ResetItems()
        Dim folder As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        ' Falls back to the temp folder when the desktop path is empty or missing.
        If folder = "" OrElse Not Directory.Exists(folder) Then folder = Path.GetTempPath()
        ' Files present before the test are excluded below, so only this test's output is read.
        Dim before() As String = Directory.GetFiles(folder, "Excel_*.csv")
        Using f As FormsExample.CEX_FRM_ITEM = Open(Of FormsExample.CEX_FRM_ITEM)(), answer As New ControlTests.ModalAnswer
            ' The example's session is set after Open, because Ctrl+E depends on that session
            ' allowing Excel.
            FormsExample.ExampleMain.SetSession()
            Key(f, Keys.F5)
            Key(f, Keys.Control Or Keys.E)
            f.Controls.Find("pcbExcel", True)(0).Visible = False
            Key(f, Keys.Control Or Keys.E)
            Assert.Empty(answer.Messages)
        End Using
        ' Single proves the second Ctrl+E, with the button hidden, wrote no file.
        Dim written As String = Directory.GetFiles(folder, "Excel_*.csv").Except(before).Single()
        Dim lines() As String = File.ReadAllLines(written)
        File.Delete(written)
        ' The file's first line is skipped; then come the header and the first two rows, with
        ' amounts written to two decimals.
        Assert.Equal({"품목코드,품목명,구분,등록일,단가,부서,첨부파일", "A001,강판,01,20240105,15000.00,D300,", "A002,볼트,02,20240210,120.00,D300,"}, lines.Skip(1).Take(3).ToArray())
        ' Six lines: the leading line, the header and four item rows.
        Assert.Equal(6, lines.Length)
    End Sub

    ' A duplicate code is refused by the database (SQL Server's number 2627 through the stand-in): Milaria.Common.Message's duplicate-data message.
    <Fact>
    Public Sub Save_OfADuplicateCode_ShowsTheDuplicateDataMessage()
        ResetItems()
        Using f As FormsExample.CEX_FRM_ITEM = Open(Of FormsExample.CEX_FRM_ITEM)(), answer As New ControlTests.ModalAnswer
            Key(f, Keys.F5)
            Click(f, "pcbNew")
            ' A001 already exists, so the insert is refused on save.
            Dim values() As Object = {"A001", "중복 품목", "01", "20240501", 10, "D100", ""}
            For c As Integer = 0 To 6 : Grid(f)(1, c + 1) = values(c) : Next
            Click(f, "pcbSave")
            Assert.Equal({"중복된 데이터를 입력 할 수 없습니다. 중복된 자료를 확인해 주십시요."}, answer.Messages)
        End Using
    End Sub

    ' A header click (multi-column mode) goes to the screen's SortSettingGrid; the rows stay in the order it wrote.
    <Fact>
    Public Sub HeaderClick_LeavesTheRowsInTheOrderTheScreenWrote()
        ResetItems()
        Using f As FormsExample.CEX_FRM_ITEM = Open(Of FormsExample.CEX_FRM_ITEM)()
            Dim g As C1FlexGrid = Grid(f)
            Key(f, Keys.F5)
            Dim clickPrice = Sub()
                                 ' A left mouse-down at the centre of the price header cell acts
                                 ' as a header click.
                                 Dim cell As Rectangle = g.GetCellDisplayRectangle(5, 0, False)
                                 Raise(g, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, cell.X + cell.Width \ 2, cell.Y + cell.Height \ 2, 0))
                             End Sub
            clickPrice()
            ' Prices 120, 800 and 15000 put A002, A003, A001 first and B001 last; the second click
            ' reverses that order.
            Assert.Equal({"A002", "A003", "A001", "B001"}, Codes(g))
            clickPrice()
            Assert.Equal({"B001", "A001", "A003", "A002"}, Codes(g))
        End Using
    End Sub

    <Fact>
    Public Sub Authority_NoRowRefusesTheScreen_ReadOnlyDisablesNewDeleteSave()
        ResetItems()
        Using answer As New ControlTests.ModalAnswer
            ' No authority row exists for this screen name, so the screen is refused with the
            ' no-permission message and Open returns Nothing.
            Assert.Null(Open(Of FormsExample.CEX_FRM_ITEM)(name:="CEX_FRM_NONE"))
            Assert.Equal({"해당 화면에 대한 사용 권한이 없습니다."}, answer.Messages)
            ' The read-only user can still query all four rows, but new, delete and save stay
            ' disabled.
            Using f As FormsExample.CEX_FRM_ITEM = Open(Of FormsExample.CEX_FRM_ITEM)("HONG")
                Key(f, Keys.F5)
                Assert.Equal(4, Grid(f).Rows.Count - 1)
                Assert.Equal({False, False, False, True}, Buttons(f))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Closing_WithAnEditedRow_Asks_CancelKeepsTheScreen_NoCloses()
        ResetItems()
        ' Cancel is the answer to the unsaved-data question, so the close is abandoned and the
        ' form survives.
        Using f As FormsExample.CEX_FRM_ITEM = Open(Of FormsExample.CEX_FRM_ITEM)(), answer As New ControlTests.ModalAnswer With {.Reply = DialogResult.Cancel}
            Key(f, Keys.F5)
            TypeInto(Grid(f), 1, 2, "강판 2T")
            f.Close()
            Application.DoEvents()
            Assert.Equal({"저장되지 않은 데이타가 있습니다." & vbCrLf & "저장후 종료하시겠습니까?"}, answer.Messages)
            Assert.False(f.IsDisposed)
            ' No closes without saving; the count of two shows the question was asked again.
            answer.Reply = DialogResult.No
            f.Close()
            Application.DoEvents()
            Assert.Equal(2, answer.Messages.Count)
            Assert.True(f.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub DisplayGrid_AndTheEisScreens_Query_DisplayGridHidesNewDeleteSave()
        ResetItems()
        ' The three screens are open at once, each with its own grid over the same table.
        Using answer As New ControlTests.ModalAnswer, v As ItemView = Open(Of ItemView)(), ve As ItemViewEis = Open(Of ItemViewEis)(), ue As ItemEditEis = Open(Of ItemEditEis)()
            For Each f As Czz_uif_Base In New Czz_uif_Base() {v, ve, ue}
                Key(f, Keys.F5)
                Assert.Equal({"A001", "A002", "A003", "B001"}, Codes(Grid(f)))
                Assert.Equal(RowStatusEnum.QUERY, f.RowStatus)
            Next
            ' On the display screen the new, delete and save pictures are hidden, not just
            ' disabled, while query stays visible.
            Assert.Equal({False, False, False, True}, {"pcbNew", "pcbDelete", "pcbSave", "pcbQuery"}.Select(Function(n) v.Controls.Find(n, True)(0).Visible).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub Dialog_EscRaisesClosingActionAndCloses()
        Using d As TestDialog = Open(Of TestDialog)()
            Dim closing As Integer = 0
            AddHandler d.ClosingAction, Sub(s, e) closing += 1
            ' Esc raises ClosingAction exactly once and disposes the dialog.
            Key(d, Keys.Escape)
            Assert.True(d.IsDisposed)
            Assert.Equal(1, closing)
        End Using
    End Sub

    ' Enter sends {TAB} through SendKeys, which the modal loop's key preprocessing turns into focus moving on
    ' (DoEvents would hand the key to the text box unprocessed); a multiline text box keeps its Enter.
    <Fact>
    Public Sub Dialog_EnterMovesToTheNextControl_ButNotOutOfAMultilineTextBox()
        ' The session is set by hand because this dialog runs through ShowDialog, which Open does
        ' not use.
        Czz_Ctl_RemotingConfig.ServerIPAddress = "127.0.0.1"
        AuthClient.SetUserInfo("ADMIN", "D100", "", Site)
        Dim focused As New List(Of String)
        Using d As New TestDialog With {.ShowInTaskbar = False}, t As New Timer With {.Interval = 200}
            Assert.True(d.fnCanBeOpened(True))
            Dim tick As Integer = 0
            ' Every 200 ms inside the modal loop: tick 2 focuses First and sends Enter, tick 3
            ' records the focus; tick 4 makes Second multiline and sends Enter there, tick 5
            ' records that focus stayed; tick 6 closes.
            AddHandler t.Tick, Sub()
                                   tick += 1
                                   If tick = 2 Then
                                       d.First.Focus()
                                   ElseIf tick = 4 Then
                                       d.Second.Multiline = True
                                   ElseIf tick = 6 Then
                                       d.Close()
                                   End If
                                   If tick = 2 OrElse tick = 4 Then ControlTests.Raise(d, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                                   If tick = 3 OrElse tick = 5 Then focused.Add(d.ActiveControl.Name)
                               End Sub
            t.Start()
            d.ShowDialog()
        End Using
        Assert.Equal({"txtSecond", "txtSecond"}, focused)
    End Sub

    <Fact>
    Public Sub F11_CapturesTheScreenIntoTheChosenFile()
        ' Any earlier file is deleted so Image.FromFile reads this run's capture.
        Dim file As String = Path.Combine(Path.GetTempPath(), "formtests-capture.jpg")
        IO.File.Delete(file)
        Dim suggested As String = Nothing
        Using f As FormsExample.CEX_FRM_ITEM = Open(Of FormsExample.CEX_FRM_ITEM)(), answer As New ControlTests.ModalAnswer(
                Function(dlg)
                    ' The save dialog's non-empty combo box holds the suggested name; it is
                    ' recorded, replaced by the test path, and Save is pressed.
                    Dim name As Control = dlg.Controls.OfType(Of ComboBox)().First(Function(c) c.Text <> "")
                    suggested = name.Text
                    name.Text = file
                    dlg.Controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
                    Return True
                End Function)
            Key(f, Keys.F11)
            Assert.Empty(answer.Messages)
            Assert.Equal("품목관리(CEX_FRM_ITEM)", suggested)
            Using img As Image = Image.FromFile(file)
                ' The capture covers the whole form, so its size matches the form's.
                Assert.Equal(f.Size, img.Size)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub F10_ListsTheReferencedAssemblies_F3_OpensTheQuickMenuOverTheMenuGrids()
        Dim seen As New List(Of String)
        Using f As FormsExample.CEX_FRM_ITEM = Open(Of FormsExample.CEX_FRM_ITEM)(), answer As New ControlTests.ModalAnswer(
                Function(dlg)
                    ' Returning False leaves every other modal window to ModalAnswer's default
                    ' handling.
                    If TypeOf dlg IsNot Czz_uif_VersionInfoDlg Then Return False
                    Dim g As C1FlexGrid = dlg.Controls.Find("grdData", True)(0)
                    ' The label shows the screen's full type name; the grid's column 1 lists
                    ' referenced assembly names from row 1 down.
                    seen.Add(dlg.Controls.Find("lblFormIDAS", True)(0).Text)
                    seen.AddRange(Enumerable.Range(1, g.Rows.Count - 1).Select(Function(r) CStr(g(r, 1))))
                    dlg.Close()
                    Return True
                End Function)
            Key(f, Keys.F10)
            Assert.Equal("FormsExample.CEX_FRM_ITEM", seen(0))
            Assert.Contains("Milaria.Forms", seen)

            ' The main menu's part, as the example's session sets it up: the sample user's menu grids on a panel.
            Exec("REPLACE INTO CZZ_MENU (CD_SYSTEM, ID_MENU, ID_PARENT, NM_MENU, ID_FORM, NO_ORDER) VALUES ('CE', 'CE00', '', '예제', '', 1), ('CE', 'CE01', 'CE00', '품목 관리', 'CEX_FRM_ITEM', 2)")
            FormsExample.ExampleMain.SetSession()
            ' The main menu panel is kept so it can be checked that the shared menu grid comes
            ' back to it.
            Dim menuPanel As Panel = AuthClient.PnlMainMenu
            Key(f, Keys.F3)
            Dim quick As Czz_QuickMenu = Application.OpenForms.OfType(Of Czz_QuickMenu)().Single()
            ' The quick menu reparents the shared RefGrid into its own pnlData and sets
            ' TY_FromQuick to YX, which becomes YO once chkSDI is checked.
            Assert.Same(quick.pnlData, AuthClient.RefGrid.Parent)
            Assert.Equal("YX", AuthClient.TY_FromQuick)
            CType(quick.Controls.Find("chkSDI", True)(0), CheckBox).Checked = True
            Assert.Equal("YO", AuthClient.TY_FromQuick)
            ' Column 3 holds the form id and column 2 the menu name.
            Dim leaf As Integer = Enumerable.Range(1, quick.trMenu.Rows.Count - 1).Single(Function(r) CStr(quick.trMenu(r, 3)) = "CEX_FRM_ITEM")
            Assert.Equal("품목 관리", quick.trMenu(leaf, 2))
            ' A folder row opens no screen and leaves the quick menu open.
            quick.trMenu.Select(Enumerable.Range(1, quick.trMenu.Rows.Count - 1).First(Function(r) CStr(quick.trMenu(r, 2)) = "예제"), 2)
            Raise(quick.trMenu, "OnDoubleClick", EventArgs.Empty)
            Assert.False(quick.IsDisposed)
            quick.trMenu.Select(leaf, 2)
            ' Double-clicking the leaf closes the quick menu, returns RefGrid to the main panel
            ' and resets TY_FromQuick to N.
            Raise(quick.trMenu, "OnDoubleClick", EventArgs.Empty)
            Assert.True(quick.IsDisposed)
            Assert.Same(menuPanel, AuthClient.RefGrid.Parent)
            Assert.Equal("N", AuthClient.TY_FromQuick)
        End Using
    End Sub

    <Fact>
    Public Sub Query_WithMLoding_ShowsTheLoadingForm()
        Dim shown As Boolean = False
        Using f As FormsExample.CEX_FRM_ITEM = Open(Of FormsExample.CEX_FRM_ITEM)(), answer As New ControlTests.ModalAnswer
            ' The loading form is looked for when AfterSelectData fires, while the query is still
            ' running.
            AddHandler f.AfterSelectData, Sub(s, e) shown = Application.OpenForms.OfType(Of Czz_uif_Loding)().Any()
            f.MLoding = True
            Click(f, "pcbQuery")
            ' Messages are pumped until the status reaches QUERY or ten seconds pass; the
            ' assertions run either way.
            Dim until As Date = Now.AddSeconds(10)
            While f.RowStatus <> RowStatusEnum.QUERY AndAlso Now < until
                Application.DoEvents()
            End While
            Assert.Equal(4, Grid(f).Rows.Count - 1)
            Assert.True(shown)
        End Using
    End Sub

    <Fact>
    Public Sub Help_ReadsNM_WEBHELP_AndOpensItOnTheServer()
        ' The help row maps module CEX and this screen to its page name.
        Exec("REPLACE INTO CZZ_FORM_HELP (CD_MODULE, ID_FORM, NM_WEBHELP) VALUES (@p0, @p1, @p2)", "CEX", "CEX_FRM_ITEM", "cex_item.html")
        ' The browser the screen starts: a stand-in on PATH that writes down its argument.
        Dim bin As String = Path.Combine(Path.GetTempPath(), "formtests-bin")
        Dim record As String = Path.Combine(bin, "url.txt")
        Directory.CreateDirectory(bin)
        File.Delete(record)
        ' A shell script named IExplore.exe writes its first argument into url.txt; chmod makes it
        ' runnable, and putting its folder first on PATH makes it the program the screen starts.
        File.WriteAllText(Path.Combine(bin, "IExplore.exe"), "#!/bin/sh" & vbLf & "echo ""$1"" > " & record & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(bin, "IExplore.exe")).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", bin & ":" & Environment.GetEnvironmentVariable("PATH"))
        Using f As FormsExample.CEX_FRM_ITEM = Open(Of FormsExample.CEX_FRM_ITEM)(), answer As New ControlTests.ModalAnswer
            Click(f, "pcbHelp")
            Dim until As Date = Now.AddSeconds(10)
            ' The browser runs as a separate process, so the test waits up to ten seconds for its
            ' output file.
            While Not File.Exists(record) AndAlso Now < until
                Threading.Thread.Sleep(100)
            End While
            Assert.Empty(answer.Messages)
            ' The address is built from the server address, the DocHelp folder and the page name
            ' from the help row.
            Assert.Equal("http://127.0.0.1/DocHelp/cex_item.html", File.ReadAllText(record).Trim())
        End Using
    End Sub

End Class
