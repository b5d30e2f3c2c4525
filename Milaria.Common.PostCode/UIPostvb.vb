' Shows a lookup dialog that searches postal codes either by address text or by code and lists the
' matches in a grid. Load lays out the grid and then runs the search once. The search button and
' Enter in the text box run the same search. Each search clears earlier data rows, passes one
' value in an XML parameter block to the business select object, binds the returned table and
' rewrites the header captions. OK is enabled only when at least one data row came back, and Enter
' or a double-click in the grid closes the dialog with OK.
Option Strict Off
Option Explicit On


Partial Public Class UIPostvb
    Public _Connection As String = Nothing

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Shared by both search branches; SelectData fills the DataSet it is given under the table
    ''' name passed in.
    ''' </summary>
    Private bizcom As Milaria.Business.Czz_Biz_PostCode_Select = New Milaria.Business.Czz_Biz_PostCode_Select
    Private _grdcount As Integer = 0

    Private Sub UIPostvb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call InitialSetting()
        ' Runs a first search with whatever text and mode the form opens with, after
        ' InitialSetting has sized the grid.
        Call btnPostCode_Click(sender, e)

        Milaria.Library.UILibrary.SetCursor(Me, Cursors.Arrow)

    End Sub


#Region " 확민 / 취소 버튼 "
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
#End Region

    Private Sub btnPostCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPostCode.Click
        Try
            Dim i As Integer

            ' Row 0 is the header row written by SetColumns, so the loop removes Count-1 rows;
            ' with 4 rows, i runs 0 to 2 and removes three.
            _grdcount = grid.Rows.Count

            If _grdcount > 1 Then
                i = 0
                For i = 0 To _grdcount - 2
                    grid.Rows.Remove(grid.RowSel)
                Next
            End If


            If cmb.SelectedIndex = 0 Then '주소로 검색일 경우
                ' An empty address exits after the old rows are cleared, without reaching the
                ' btnOK update at the end.
                If txtPostCode.Text.ToString = "" Then Exit Sub

                Dim ds As New DataSet
                ' Escape keeps characters such as < and & in the typed address from breaking the
                ' XML that carries the @Address value.
                Dim m_params As String() = New String(1) {"<ParametersInfo><SelectParameters><Parameters><Parameter><ParameterName>@Address</ParameterName><Direction>Input</Direction><Precision>0</Precision><Scale>0</Scale><Size>8</Size><SqlDbType>VarChar</SqlDbType></Parameter></Parameters><Rows><Row><Value>" + System.Security.SecurityElement.Escape(txtPostCode.Text.ToString) + "</Value></Row></Rows></SelectParameters></ParametersInfo>", Nothing}
                bizcom.SelectData(AuthClient.CD_DBINFO, ds, "Address", m_params, "address")
                grid.DataSource = ds.Tables("Address")
                SetColumns()

                ' Stays disabled until the text changes again, when txtPostCode_TextChanged
                ' enables it.
                btnPostCode.Enabled = False

                ' A count of 1 means only the header row is left, so there is no match.
                If grid.Rows.Count = 1 Then
                    Czz_Ctl_Message.DisplayMsg("동이름이 잘못되었습니다.", 1, 12)
                    Call Focusing()
                End If
            End If

            If cmb.SelectedIndex = 1 Then '우편번호로 검색일 경우
                Dim mZipcode As String = Nothing
                ' Input longer than seven characters after trimming comes back as the text "false"
                ' instead of the typed value.
                mZipcode = validation(txtPostCode.Text.ToString)
                If Not Milaria.Library.GlobalLibrary.CheckNumeric(mZipcode, False, "") Then
                    Czz_Ctl_Message.DisplayMsg("우편번호를 다시한번확인하세요.", 1, 12)
                    Call Focusing()
                    Exit Sub
                End If

                Dim ds As New DataSet
                Dim m_params As String() = New String(0) {"<ParametersInfo><SelectParameters><Parameters><Parameter><ParameterName>@ZIPCODE</ParameterName><Direction>Input</Direction><Precision>0</Precision><Scale>0</Scale><Size>8</Size><SqlDbType>VarChar</SqlDbType></Parameter></Parameters><Rows><Row><Value>" + mZipcode + "</Value></Row></Rows></SelectParameters></ParametersInfo>"}
                bizcom.SelectData(AuthClient.CD_DBINFO, ds, "ZipCode", m_params, "Zip")
                grid.DataSource = ds.Tables("ZipCode")
                SetColumns()

                btnPostCode.Enabled = False

                If grid.Rows.Count = 1 Then
                    Czz_Ctl_Message.DisplayMsg("우편번호를 다시한번확인하세요.", 1, 12)
                    Call Focusing()
                End If
            End If

            ' Two or more rows means the header plus at least one result; focus moves to the grid
            ' so Enter there confirms.
            If grid.Rows.Count >= 2 Then
                btnOK.Enabled = True
                grid.Focus()
            Else
                btnOK.Enabled = False
            End If
        Catch ex As Exception
            Throw New Exception("", ex)
        End Try
    End Sub

    Private Sub txtPostCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPostCode.TextChanged
        ' Keeps the search button off for empty text, matching the early exit in the address
        ' search.
        If txtPostCode.Text = "" Then
            btnPostCode.Enabled = False
        Else
            btnPostCode.Enabled = True
        End If
    End Sub

    Private Sub txtPostCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPostCode.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then Call btnPostCode_Click(sender, e)
    End Sub

#Region "grid 관련"
    Private Sub grid_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Same test as the search: a lone header row leaves nothing to confirm.
        If grid.Rows.Count = 1 Then
            btnOK.Enabled = False
        Else
            btnOK.Enabled = True
        End If
    End Sub

    Private Sub grid_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grid.DoubleClick
        If grid.Rows.Count > 1 And btnOK.Enabled = True Then
            If grid.MouseRow >= 0 And grid.MouseCol >= 0 Then
                ' Confirms only when the pointer is over a cell whose displayed style is named
                ' Focus.
                If grid.GetCellStyleDisplay(grid.MouseRow, grid.MouseCol).Name = "Focus" Then
                    Call btnOK_Click(sender, e)
                End If
            End If
        End If
    End Sub

    Private Sub grid_AfterSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles grid.AfterSort
        grid.RowSel = 0
    End Sub

    Private Sub grid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grid.KeyDown
        If e.KeyCode = Keys.Enter And btnOK.Enabled = True Then Call btnOK_Click(sender, e)
    End Sub
#End Region

    Private Sub SetColumns()

        ' Row 0, columns 1 to 3, hold the captions; this runs again after every rebind so the
        ' header keeps them.
        grid(0, 1) = "우편번호"
        grid(0, 2) = "주 소"
        grid(0, 3) = "나머지"

        ' After a search this 55 replaces the 83 that InitialSetting sets after its own call here.
        grid.Cols.Item(1).Width = 55
        grid.Cols.Item(2).AllowResizing = True


    End Sub

    Private Function validation(ByVal ZIP As String) As String

        ' For "123-456" the length is 7, so it goes on to the library call; a non-empty result is
        ' returned, otherwise the original text.
        If ZIP.Trim.Length > 7 Then
            Return "false"
        End If
        Dim _NumericZIP As String
        _NumericZIP = Milaria.Library.GlobalLibrary.RetrunOnlyNumeric(ZIP)
        If _NumericZIP <> "" Then
            Return _NumericZIP
        Else
            Return ZIP
        End If
    End Function

    Private Sub Focusing()
        ' Selecting all text before focusing means the next typing replaces the rejected entry.
        txtPostCode.SelectAll()
        txtPostCode.Select()
    End Sub

    Private Sub InitialSetting()

        Call SetColumns()

        grid.Rows.Item(0).Height = 20

        grid.Cols.Item(1).Width = 83
        grid.Cols.Item(2).Width = 155
        grid.Cols.Item(3).Width = 83

        ' Both buttons start off; typing enables search, and a search with results enables OK.
        btnPostCode.Enabled = False

        btnOK.Enabled = False

        grid.Styles.Fixed.BackColor = Milaria.Library.MilariaColor.GridFixedColor


    End Sub
End Class
