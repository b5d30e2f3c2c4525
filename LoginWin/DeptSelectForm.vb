' Shows the caller's corporation and department rows in a C1FlexGrid dialog and, when the user
' confirms, copies the chosen row's department code, department name and corporation name into
' properties the caller reads after the dialog closes. On load it checks whether the rows' table
' has an ORDERBYTREE column. That flag, kept in _Tree, chooses a six-column outline layout or a
' four-column flat layout, so setup, filling and reading the selection all use the same column
' positions. The OK button, a double-click and Enter in the grid all read the selected row before
' setting DialogResult to OK. Dragging the top panel moves the window.
Imports C1.Win.C1FlexGrid
Imports Milaria.Common

Public Class DeptSelectForm

    ''' <summary>
    ''' Set once in Load from the presence of the ORDERBYTREE column, then passed to grid setup and
    ''' to the selection read.
    ''' </summary>
    Private _Tree As Boolean
    Private _UserID, _DeptCode, _DeptName, _CorpName As String
    ''' <summary>
    ''' Rows supplied by the caller. There must be at least one row, because Load inspects the table
    ''' through Item(0). The rows need DS_CORP, CD_DEPT and DS_DEPT, plus CD_LOGIN_DEPT and
    ''' ORDERBYTREE in outline mode.
    ''' </summary>
    Public _drDataRows As DataRowCollection
    ''' <summary>
    ''' Suffix appended to the method tag that is passed along with each reported exception.
    ''' </summary>
    Const ucME As String = "@Milaria.Forms.Czz_ChangeBuseo]"
    Const ucFlag As Integer = 0
    Const ucDeptCode As Integer = 3
    Const ucDeptName As Integer = 4
    ''' <summary>
    ''' Negated mouse offset inside pnlTop, recorded at a left-button press; the drag code adds
    ''' later offsets to it.
    ''' </summary>
    Dim mCurrentPosition As New Point(0, 0)

    ''' <summary>
    ''' Leaves the user ID and rows unset, so rows must reach _drDataRows through the public field
    ''' before the form loads, since Load reads them.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Only stores the user ID and the rows; the grid is built later, in Load.
    ''' </summary>
    Public Sub New(ByVal strUserID As String, ByVal DataSrc As DataRowCollection)

        MyBase.New()

        InitializeComponent()

        '// 사용자 ID
        _UserID = strUserID
        _drDataRows = DataSrc

    End Sub

    ''' <summary>
    ''' Filled from grid column 2 of the selected row on confirmation, and read by the caller after
    ''' a DialogResult of OK.
    ''' </summary>
    Public Property DeptCode() As String
        Get
            Return _DeptCode
        End Get
        Set(ByVal Value As String)
            _DeptCode = Value
        End Set
    End Property

    Public Property DeptName() As String
        Get
            Return _DeptName
        End Get
        Set(ByVal Value As String)
            _DeptName = Value
        End Set
    End Property

    ''' <summary>
    ''' Taken from column 1 in outline mode and column 0 in flat mode; both columns hold DS_CORP.
    ''' </summary>
    Public Property CorpName() As String
        Get
            Return _CorpName
        End Get
        Set(ByVal Value As String)
            _CorpName = Value
        End Set
    End Property

    ''' <summary>
    ''' Focusing the grid at once lets Enter and Escape reach grdData_KeyDown without a click first.
    ''' </summary>
    Private Sub Czz_Gyumjik_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown

        grdData.Focus()
    End Sub

    Private Sub Czz_Gyumjik_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim imgList As New ImageList

            imgList.ImageSize = New Size(1, 25)

            ' DataColumnCollection returns Nothing for an unknown name, so a missing column
            ' selects the flat layout. An empty row collection throws here and is caught below.
            If (_drDataRows.Item(0).Table.Columns("ORDERBYTREE") Is Nothing) Then
                _Tree = False

            Else
                _Tree = True

            End If

            ' Setup must run first: it sets the column count and leaves only the caption row, so
            ' the fill can append data rows starting at row 1.
            Call sbGridSetting(_Tree)       ' Grid Set
            Call sbDspGrid(_Tree)           ' [31301090] 부서변경창 : Data를 가져와 Grid에 Display
        Catch ex As Exception

            ' Setup and fill errors are caught here, so the form still opens, possibly with an
            ' incomplete grid.
            Czz_Ctl_Message.DisplayMsg(ex, "[Czz_Gyumjik_Load" & ucME)

        End Try
    End Sub

    ''' <summary>
    ''' If sbGetDeptCode throws, DialogResult is never set and the dialog stays open.
    ''' </summary>
    Private Sub Czz_Ctl_Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Try
            '부서명, 부서코드 설정
            Call sbGetDeptCode(_Tree)

            Me.DialogResult = DialogResult.OK

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[btnOK_Click" & ucME)
        End Try
    End Sub

    ''' <summary>
    ''' The code and name properties keep whatever values they held before.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub grdData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdData.DoubleClick

        Try
            '부서명, 부서코드 설정
            Call sbGetDeptCode(_Tree)

            Me.DialogResult = DialogResult.OK

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[grdData_DoubleClick" & ucME)
        End Try

    End Sub

    Private Sub grdData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdData.KeyDown
        Try
            ' KeyData includes modifiers, so for example Shift+Enter does not match and is
            ' ignored.
            If e.KeyData = Keys.Enter Then
                '부서명, 부서코드 설정
                Call sbGetDeptCode(_Tree)
                Me.DialogResult = DialogResult.OK
            ElseIf e.KeyData = Keys.Escape Then
                Me.Close()
            End If
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[grdData_KeyDown" & ucME)
        End Try
    End Sub

    ''' <summary>
    ''' Both layouts share one fixed caption row and one fixed column, and both hide column 0
    ''' although it is filled with DS_CORP.
    ''' </summary>
    Private Sub sbGridSetting(ByVal bTree As Boolean)

        If bTree = True Then
            With Me.grdData
                .Rows.Fixed = 1
                .Cols.Fixed = 1


                'Row, Col 수 설정
                .Rows.Count = 1
                ' The columns are 0 hidden corporation, 1 corporation name, 2 department code, 3
                ' department name, 4 hidden CD_LOGIN_DEPT and 5 hidden outline level.
                .Cols.Count = 6

                SetGridStyle(grdData)                       '그리드 스타일 지정

                'Column Setting
                .Cols(0).Caption = "법인코드"
                .Cols(0).Width = 100
                .Cols(0).TextAlign = TextAlignEnum.CenterCenter
                .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols(0).AllowEditing = False
                .Cols(0).Visible = False

                .Cols(1).Caption = "법인명"
                .Cols(1).Width = 120
                .Cols(1).TextAlign = TextAlignEnum.LeftCenter
                .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols(1).AllowEditing = False
                .Cols(1).Visible = True

                .Cols(2).Caption = "부서코드"
                .Cols(2).Width = 70
                .Cols(2).TextAlign = TextAlignEnum.CenterCenter
                .Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols(2).AllowEditing = False
                .Cols(2).Visible = True

                .Cols(3).Caption = "부서명"
                .Cols(3).Width = 175
                .Cols(3).TextAlign = TextAlignEnum.LeftCenter
                .Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols(3).AllowEditing = False
                .Cols(3).Visible = True

                .Cols(4).Caption = "부서코드"
                .Cols(4).Width = 175
                .Cols(4).TextAlign = TextAlignEnum.CenterCenter
                .Cols(4).TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols(4).AllowEditing = False
                .Cols(4).Visible = False

                'Tree 안보이기
                .Cols(5).Caption = "레벨"
                .Cols(5).Width = 20
                .Cols(5).TextAlign = TextAlignEnum.CenterCenter
                .Cols(5).TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols(5).AllowEditing = False
                .Cols(5).Visible = False

                'trimming Style
                Dim oTrim As CellStyle = .Styles.Add("myTrimming")
                oTrim.Trimming = StringTrimming.EllipsisCharacter
                ' Overlong text in column 4 is shortened with an ellipsis.
                .Cols(4).Style = .Styles("myTrimming")

                'Tree Style
                Dim csNode As CellStyle = .Styles.Add("Node")
                csNode.Font = New Font(Me.Font, FontStyle.Bold Or FontStyle.Italic)
                ' sbGridColoring later sets the tree column to 1 and the style to Complete after
                ' the rows are added, replacing these two settings.
                .Tree.Column = 0
                .Tree.Style = TreeStyleFlags.ButtonBar
                .Tree.LineColor = Color.DarkBlue
            End With
        Else
            With Me.grdData
                .Rows.Fixed = 1
                .Cols.Fixed = 1


                'Row, Col 수 설정
                .Rows.Count = 1
                ' The flat layout has no level or login-department columns, so sbGetDeptCode reads
                ' only columns 0, 2 and 3 here.
                .Cols.Count = 4

                SetGridStyle(grdData)                       '그리드 스타일 지정

                'Column Setting
                .Cols(0).Caption = "법인코드"
                .Cols(0).Width = 100
                .Cols(0).TextAlign = TextAlignEnum.CenterCenter
                .Cols(0).TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols(0).AllowEditing = False
                .Cols(0).Visible = False

                .Cols(1).Caption = "법인명"
                .Cols(1).Width = 120
                .Cols(1).TextAlign = TextAlignEnum.LeftCenter
                .Cols(1).TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols(1).AllowEditing = False
                .Cols(1).Visible = True

                .Cols(2).Caption = "부서코드"
                .Cols(2).Width = 70
                .Cols(2).TextAlign = TextAlignEnum.CenterCenter
                .Cols(2).TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols(2).AllowEditing = False
                .Cols(2).Visible = True

                .Cols(3).Caption = "부서명"
                .Cols(3).Width = 175
                .Cols(3).TextAlign = TextAlignEnum.LeftCenter
                .Cols(3).TextAlignFixed = TextAlignEnum.CenterCenter
                .Cols(3).AllowEditing = False
                .Cols(3).Visible = True

            End With
        End If

    End Sub

    ''' <summary>
    ''' Shared so that any FlexGrid can receive the same look, row height 22 and the column resizing
    ''' and freezing rules without an instance of this form.
    ''' </summary>
    Public Shared Sub SetGridStyle(ByVal flexgrid As C1.Win.C1FlexGrid.C1FlexGrid)


        With flexgrid
            '--------------------------------
            '그리드 환경설정
            '--------------------------------
            .AutoClipboard = True
            .AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Columns
            .AllowFreezing = C1.Win.C1FlexGrid.AllowFreezingEnum.Both
            .KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross

            .Font = New Font("돋움", 9, FontStyle.Regular)
            .VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Custom
            .BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Flat

            .Rows.DefaultSize = 22

            .Styles.Fixed.Margins.Right = 2
            .Styles.Fixed.Margins.Left = 2

            .Styles.Normal.Margins.Right = 2
            .Styles.Normal.Margins.Left = 2

            .Styles.Normal.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
            .Styles.Normal.Border.Color = Color.FromArgb(134, 174, 200)
            ' With four arguments the first is alpha: 225 of 255 gives a nearly opaque white, and
            ' the highlight and focus colors below use alpha 115, about 45 percent.
            .Styles.Normal.BackColor = Color.FromArgb(225, 255, 255, 255)
            .Styles.Normal.Font = New Font("돋움", 9, FontStyle.Regular)

            .Styles.Highlight.ForeColor = Color.Black
            .Styles.Highlight.BackColor = System.Drawing.Color.FromArgb(115, 178, 235, 244)
            .Styles.Highlight.Border.Color = Color.FromArgb(134, 174, 200)

            .Styles.SelectedRowHeader.BackColor = Color.FromArgb(111, 200, 231)
            .Styles.Frozen.BackColor = Color.FromArgb(245, 245, 245)

            .Styles.Focus.ForeColor = Color.Black
            .Styles.Focus.BackColor = System.Drawing.Color.FromArgb(115, 178, 235, 244)
            .Styles.Focus.Border.Color = Color.FromArgb(134, 174, 200)

            .Styles.Fixed.Border.Style = C1.Win.C1FlexGrid.BorderStyleEnum.Flat
            .Styles.Fixed.Border.Color = Color.FromArgb(37, 78, 127)

            .Styles.Fixed.ForeColor = Color.White
            .Styles.Fixed.BackColor = Color.FromArgb(93, 156, 231)
            .Styles.Fixed.Font = New Font("돋움", 9, FontStyle.Bold)

            .Styles.Editor.BackColor = Color.White
            .Styles.EmptyArea.BackColor = Color.FromArgb(241, 241, 241)
        End With

    End Sub

    ''' <summary>
    ''' [31301090] 부서변경창 : Data를 가져와 Grid에 Display
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub sbDspGrid(ByVal bTree As Boolean)

        ''------------------------------------------------
        ''변경할 사용자 부서정보를  Search하여,
        ''해당하는 법인, 부서에 연결
        ''------------------------------------------------

        Try


            ' Data row i goes to grid row i + 1, because grid row 0 is the fixed caption row.
            Dim i As Integer

            ' This branch reads the field rather than bTree; Load passes the field, so both hold
            ' the same value.
            If _Tree = True Then
                For i = 0 To _drDataRows.Count - 1
                    grdData.Rows.Add()

                    ' Columns 0 and 1 both receive DS_CORP, which lets sbGetDeptCode read the
                    ' corporation from either layout's column.
                    grdData(i + 1, 0) = _drDataRows(i).Item("DS_CORP")
                    grdData(i + 1, 1) = _drDataRows(i).Item("DS_CORP")
                    grdData(i + 1, 2) = _drDataRows(i).Item("CD_DEPT")
                    grdData(i + 1, 3) = _drDataRows(i).Item("DS_DEPT")
                    grdData(i + 1, 4) = _drDataRows(i).Item("CD_LOGIN_DEPT")

                    grdData(i + 1, 5) = _drDataRows(i).Item("ORDERBYTREE")

                    ' ORDERBYTREE becomes the node level. For levels 1, 2, 2, the two level-2 rows
                    ' sit under the level-1 row above them. A non-numeric value makes CInt throw,
                    ' and the exception is rethrown to Load.
                    grdData.Rows(i + 1).IsNode = True
                    grdData.Rows(i + 1).Node.Level = CInt(_drDataRows(i).Item("ORDERBYTREE"))

                Next

                '기본색 설정 및 Levelup Button 설정
                sbGridColoring()
            Else
                For i = 0 To _drDataRows.Count - 1
                    grdData.Rows.Add()

                    grdData(i + 1, 0) = _drDataRows(i).Item("DS_CORP")
                    grdData(i + 1, 1) = _drDataRows(i).Item("DS_CORP")
                    grdData(i + 1, 2) = _drDataRows(i).Item("CD_DEPT")
                    grdData(i + 1, 3) = _drDataRows(i).Item("DS_DEPT")

                Next

            End If

        Catch ex As Exception
            ' The rethrown exception carries only the method tag, and Load's handler reports it.
            Throw New Exception("[sbDspGrid" & ucME)
        End Try

    End Sub

    ''' <summary>
    ''' 트리 설정
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub sbGridColoring()

        ' Runs after all rows exist. It walks from the last row up to the first data row and sets
        ' every node to expanded, whatever its level in column 5, so the whole outline opens
        ' fully.
        Try
            With grdData
                .Tree.Column = 1
                .Tree.Style = TreeStyleFlags.Complete

                Dim i As Integer    'row
                'level과 화살표 설정
                For i = .Rows.Count - 1 To .Rows.Fixed Step -1
                    If .Rows(i).Item(5) = 1 Then
                        .Rows(i).Node.Expanded = True
                    Else
                        .Rows(i).Node.Expanded = True
                    End If
                Next

            End With

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[sbGridColoring" & ucME)
        End Try

    End Sub

    ''' <summary>
    ''' RowSel is the row where the selection ends. For example, RowSel 3 reads data row 2.
    ''' Exceptions are wrapped with the original as the inner exception, and the calling handler
    ''' reports them without setting DialogResult.
    ''' </summary>
    Private Sub sbGetDeptCode(ByVal bTree As Boolean)

        Try
            If bTree = True Then
                '부서명 설정
                _DeptName = grdData(grdData.RowSel, 3)
                '부서코드 설정
                _DeptCode = grdData(grdData.RowSel, 2)
                '법인명 설정
                _CorpName = grdData(grdData.RowSel, 1)
            Else
                '부서명 설정
                _DeptName = grdData(grdData.RowSel, 3)
                '부서코드 설정
                _DeptCode = grdData(grdData.RowSel, 2)
                '법인명 설정
                _CorpName = grdData(grdData.RowSel, 0)
            End If

        Catch ex As Exception
            Throw New Exception("[sbGetDeptCode" & ucME, ex)
        End Try

    End Sub

    Private Sub pnlTop_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlTop.MouseDown
        If e.Button = MouseButtons.Left Then
            ' Pressing at panel point (30, 10) stores (-30, -10).
            mCurrentPosition = New Point(0 - e.X, 0 - e.Y)
        End If
        ' Forwards the panel's event arguments to the form's own mouse-down handling.
        MyBase.OnMouseDown(e)
    End Sub

    Private Sub pnlTop_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlTop.MouseMove
        Try

            If e.Button = MouseButtons.Left Then
                ' With the press stored as (-30, -10) and the mouse now at (35, 12), the form
                ' moves by (5, 2). That brings the cursor back to its original spot on the panel,
                ' so the window follows the drag.
                Me.Location = New Point(Me.Location.X + (mCurrentPosition.X + e.X), Me.Location.Y + (mCurrentPosition.Y + e.Y))
            End If


            MyBase.OnMouseMove(e)
        Catch ex As Exception
            ' Reports the exception text joined to the handler name as one string, so a failed
            ' move step does not break the drag.
            Czz_Ctl_Message.DisplayMsg(ex.ToString + "pnlTop_MouseMove")
        End Try
    End Sub

End Class
