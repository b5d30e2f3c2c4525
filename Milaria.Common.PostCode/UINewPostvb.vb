' A modal postal-code lookup dialog that queries a road-name address web service and lists the
' matches in a C1FlexGrid. A search, started from the button or the Enter key, resets paging to
' page 1 and downloads one 50-row XML page for the typed term. It binds that page's
' newAddressListAreaCdSearchAll table to the grid and copies the selected row's zone number and
' road address into the two read-only boxes. CurrentPage and TotalPage are shared by the search
' and the next/previous handlers, which fetch the same query again at the adjacent page. OK and
' Cancel only set DialogResult and leave the filled boxes as they are.
Imports Milaria.Business
Imports C1.Win.C1FlexGrid

Imports System.Xml
Imports System.Net
Imports System.IO

Public Class UINewPostvb
    Inherits System.Windows.Forms.Form

    Dim bizcom As New Czz_Biz_Common_Select

    ''' <summary>
    ''' The 1-based page number of the last request; each new search resets it to 1, and the
    ''' next/previous buttons move it by one.
    ''' </summary>
    Private CurrentPage As Integer
    ''' <summary>
    ''' The page count read from the response header after a search. It stays 0 when a search
    ''' returns no rows or fails before the header is read, so the next button then reports the last
    ''' page.
    ''' </summary>
    Private TotalPage As Integer
    ''' <summary>
    ''' Falls back to the built-in base address when the PostApiBaseUrl setting is missing; every
    ''' request appends the service path and query string to it.
    ''' </summary>
    Private ReadOnly PostApiBaseUrl As String = If(System.Configuration.ConfigurationManager.AppSettings("PostApiBaseUrl"), "http://openapi.epost.go.kr") '도로명주소 API 주소 (설정 PostApiBaseUrl)

    Public Sub New()
        MyBase.New()

        'Windows Form 디자이너에 필요합니다.
        InitializeComponent()

        'InitializeComponent() 호출 뒤에 초기화 코드를 추가하세요.

    End Sub

    Private Sub UINewPostvb_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles Me.Load
        ' InitialSetting already calls SetColumns, so this second call only applies the same
        ' captions and styles again.
        InitialSetting()
        SetColumns()
        txtSearch.Select()
        Library.UILibrary.SetCursor(Me, Cursors.Arrow)
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnPostCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPostCode.Click
        Try

            ' Clears the boxes and the old rows before the request, so a failed download leaves an
            ' empty grid rather than stale results.
            Call sbGridRemoveSetting()

            Dim dsSeach As New DataSet
            Dim xmlDoc As XmlDocument
            Dim node As XmlNode
            Dim strBufferString As String = ""
            ' page count 및 pageno 
            CurrentPage = 1
            TotalPage = 0

            Dim webClient As WebClient
            webClient = New WebClient
            webClient.Encoding = System.Text.Encoding.UTF8
            xmlDoc = New XmlDocument()
            ' With no resolver, external entities or DTDs referenced by the response are not
            ' fetched.
            xmlDoc.XmlResolver = Nothing

            ' Requests page CurrentPage with 50 rows per page, so TotalPage counts pages of 50.
            strBufferString = webClient.DownloadString(PostApiBaseUrl & "/postal/retrieveNewAdressAreaCdSearchAllService/retrieveNewAdressAreaCdSearchAllService/getNewAddressListAreaCdSearchAll?ServiceKey=YOUR_SERVICE_KEY&countPerPage=50&CurrentPage=" & CurrentPage & "&srchwrd=" & txtSearch.Text)
            xmlDoc.LoadXml(strBufferString)

            Dim ioReader As StringReader = New StringReader(strBufferString)
            ' The same text is parsed twice: the DataSet infers tables for binding, while xmlDoc
            ' is kept for reading the page count.
            dsSeach.ReadXml(ioReader, XmlReadMode.Auto)


            grid.DataSource = dsSeach.Tables("newAddressListAreaCdSearchAll")

            ' Runs after binding so the captions and widths apply to the newly bound columns.
            Call SetColumns()

            ' A count of 1 means only the fixed header row remains, so there were no matches; the
            ' page labels are then left unchanged.
            If grid.Rows.Count = 1 Then
                Call Czz_Ctl_Message.DisplayMsg("검색결과가 없습니다." & vbCrLf & "검색어를 확인하세요.", MsgBoxType_enum.vbOKOnly, MessageType_enum.Information)
                Call Focusing()
                Exit Sub
            Else
                ' The first five characters of column 0 become the zone number, and column 1
                ' becomes the road address, taken from the row the grid makes current after
                ' binding.
                txtZIP1.Text = grid(grid.Row, 0).ToString.Substring(0, 5)
                txtZIP3.Text = grid(grid.Row, 1).ToString
            End If

            node = xmlDoc.SelectSingleNode("NewAddressListResponse")
            ' Reads NewAddressListResponse/cmmMsgHeader/totalPage; a missing node throws into the
            ' Catch below with the grid already filled.
            TotalPage = CDbl(node("cmmMsgHeader")("totalPage").InnerText)
            TotalLable.Text = TotalPage
            PageLable.Text = CurrentPage

        Catch ex As Exception
            Call Czz_Ctl_Message.DisplayMsg(ex, "btnOpenPost_Click", MessageType_enum.Information)
        End Try
    End Sub

    Private Sub grid_AfterRowColChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles grid.AfterRowColChange
        ' Or evaluates both tests, and an invalid old or new range stops the update.
        If Not e.OldRange.IsValid Or Not e.NewRange.IsValid Then Exit Sub
        ' A move that starts from the header row is skipped, so only moves between data rows
        ' rewrite the boxes.
        If e.OldRange.r1 < grid.Rows.Fixed Then Exit Sub

        txtZIP1.Text = grid(grid.Row, 0).ToString.Substring(0, 5)
        txtZIP3.Text = grid(grid.Row, 1).ToString
    End Sub

    Private Sub grid_AfterSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles grid.AfterSort
        ' Sets the selection row back to 0, the fixed header row, after a column sort.
        grid.RowSel = 0
    End Sub

    ''' <summary>
    ''' Writes captions into fixed row 0 and sets widths for three columns; any columns beyond index
    ''' 2 keep their defaults.
    ''' </summary>
    Private Sub SetColumns()
        grid(0, 0) = "구역번호"
        grid(0, 1) = "주  소(도로명)"
        grid(0, 2) = "구주소(지번)"

        grid.Cols(0).Width = 60
        grid.Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
        grid.Cols(0).TextAlign = TextAlignEnum.CenterCenter

        grid.Cols(1).Width = 360
        grid.Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
        grid.Cols(2).Width = 360
        grid.Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter

        With grid
            .Font = New Font("돋움", 9, FontStyle.Regular)
            .Styles.Fixed.BackColor = Library.MilariaColor.GridFixedColor
            .Styles.EmptyArea.BackColor = Library.MilariaColor.GridEmptyColor
            .Styles.Frozen.BackColor = Library.MilariaColor.GridFrozenColor
            .Styles.Fixed.Font = New Font(.Font, FontStyle.Bold)
            .KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
            .AllowEditing = False
            ' One fixed row keeps row 0 as the caption row that the Rows.Count = 1 checks rely on.
            .Rows.Fixed = 1
        End With

    End Sub


    Private Sub Focusing()
        txtSearch.SelectAll()
        txtSearch.Select()
    End Sub


    ''' <summary>
    ''' Called once at load. The read-only colour set here differs from SystemColors.Control, which
    ''' is used when manual entry is switched off.
    ''' </summary>
    Private Sub InitialSetting()
        Call SetColumns()
        Me.BackColor = Library.MilariaColor.PnlDataBackColor
        txtZIP1.BackColor = Library.MilariaColor.ControlReadonlyColor
        txtZIP3.BackColor = Library.MilariaColor.ControlReadonlyColor
    End Sub

    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter runs the same search as the button, with the key event passed in place of a
            ' click.
            btnPostCode_Click(sender, e)
            btnPostCode.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Row count captured at the start of the last clear; it is read only inside
    ''' sbGridRemoveSetting.
    ''' </summary>
    Private _grdcount As Integer = 0
    Private Sub sbGridRemoveSetting()

        txtZIP1.Text = ""
        txtZIP3.Text = ""
        txtNotApart.Text = ""

        _grdcount = grid.Rows.Count

        If _grdcount > 1 Then

            ' Removes Count - 1 rows one at a time at RowSel and keeps the header; for example, 4
            ' rows give 3 removals and leave only row 0.
            For i As Integer = 0 To _grdcount - 2
                grid.Rows.Remove(grid.RowSel)
            Next

        End If

    End Sub

#Region " 추가 이벤트 "

    ''' <summary>
    ''' Clears all three boxes on either toggle. Checking unlocks the zone and address boxes for
    ''' typing, and unchecking locks them again.
    ''' </summary>
    Private Sub chkManual_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkManual.CheckedChanged

        txtZIP1.Text = String.Empty
        txtZIP3.Text = String.Empty
        txtNotApart.Text = String.Empty

        If chkManual.Checked = True Then

            txtZIP1.ReadOnly = False
            txtZIP3.ReadOnly = False

            txtZIP1.BackColor = Color.White
            txtZIP3.BackColor = Color.White

        Else

            txtZIP1.ReadOnly = True
            txtZIP3.ReadOnly = True

            txtZIP1.BackColor = SystemColors.Control
            txtZIP3.BackColor = SystemColors.Control

        End If

    End Sub

#End Region

    Private Sub NextBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextBtn.Click
        ' page count 및 pageno 
        Dim dsSeach As New DataSet
        Dim xmlDoc As XmlDocument
        Dim strBufferString As String = ""

        ' The bounds check runs before any request: with TotalPage 3 and CurrentPage 3, the
        ' message is shown and nothing is fetched.
        If CurrentPage < TotalPage Then
            CurrentPage = CurrentPage + 1
        Else
            Call Czz_Ctl_Message.DisplayMsg("마지막 페이지 입니다.", MsgBoxType_enum.vbOKOnly, MessageType_enum.Information)
            Exit Sub
        End If

        Dim webClient As WebClient
        webClient = New WebClient
        webClient.Encoding = System.Text.Encoding.UTF8
        xmlDoc = New XmlDocument()
        xmlDoc.XmlResolver = Nothing

        ' Uses the search box's current text, so editing the box without searching again changes
        ' what this page fetches.
        strBufferString = webClient.DownloadString(PostApiBaseUrl & "/postal/retrieveNewAdressAreaCdSearchAllService/retrieveNewAdressAreaCdSearchAllService/getNewAddressListAreaCdSearchAll?ServiceKey=YOUR_SERVICE_KEY&countPerPage=50&CurrentPage=" & CurrentPage & "&srchwrd=" & txtSearch.Text)
        xmlDoc.LoadXml(strBufferString)
        Dim ioReader As StringReader = New StringReader(strBufferString)
        dsSeach.ReadXml(ioReader, XmlReadMode.Auto)

        ' Unlike the search button, this clears the old rows only after the new response has been
        ' parsed.
        Call sbGridRemoveSetting()

        grid.DataSource = dsSeach.Tables("newAddressListAreaCdSearchAll")

        Call SetColumns()


        If grid.Rows.Count = 1 Then
            Call Czz_Ctl_Message.DisplayMsg("검색결과가 없습니다." & vbCrLf & "검색어를 확인하세요.", MsgBoxType_enum.vbOKOnly, MessageType_enum.Information)
            Call Focusing()
            Exit Sub
        Else
            txtZIP1.Text = grid(grid.Row, 0).ToString.Substring(0, 5)
            txtZIP3.Text = grid(grid.Row, 1).ToString
            ' Only the page label is updated here; TotalPage keeps the value from the initial
            ' search.
            PageLable.Text = CurrentPage
        End If
    End Sub

    Private Sub PreBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreBtn.Click
        ' page count 및 pageno 
        Dim dsSeach As New DataSet
        Dim xmlDoc As XmlDocument
        Dim strBufferString As String = ""

        ' Stops at page 1; otherwise it steps back and fetches again exactly as NextBtn_Click
        ' does.
        If CurrentPage > 1 Then
            CurrentPage = CurrentPage - 1
        Else
            Call Czz_Ctl_Message.DisplayMsg("첫 페이지 입니다.", MsgBoxType_enum.vbOKOnly, MessageType_enum.Information)
            Exit Sub
        End If

        Dim webClient As WebClient
        webClient = New WebClient
        webClient.Encoding = System.Text.Encoding.UTF8
        xmlDoc = New XmlDocument()
        xmlDoc.XmlResolver = Nothing

        strBufferString = webClient.DownloadString(PostApiBaseUrl & "/postal/retrieveNewAdressAreaCdSearchAllService/retrieveNewAdressAreaCdSearchAllService/getNewAddressListAreaCdSearchAll?ServiceKey=YOUR_SERVICE_KEY&countPerPage=50&CurrentPage=" & CurrentPage & "&srchwrd=" & txtSearch.Text)
        xmlDoc.LoadXml(strBufferString)
        Dim ioReader As StringReader = New StringReader(strBufferString)
        dsSeach.ReadXml(ioReader, XmlReadMode.Auto)

        Call sbGridRemoveSetting()

        grid.DataSource = dsSeach.Tables("newAddressListAreaCdSearchAll")
        Call SetColumns()

        If grid.Rows.Count = 1 Then
            Call Czz_Ctl_Message.DisplayMsg("검색결과가 없습니다." & vbCrLf & "검색어를 확인하세요.", MsgBoxType_enum.vbOKOnly, MessageType_enum.Information)
            Call Focusing()
            Exit Sub
        Else
            txtZIP1.Text = grid(grid.Row, 0).ToString.Substring(0, 5)
            txtZIP3.Text = grid(grid.Row, 1).ToString
            PageLable.Text = CurrentPage
        End If
    End Sub
End Class
