' A search dialog that looks up codes through a stored procedure, shows the result rows in a
' C1FlexGrid and hands the chosen rows back to the Czz_Ctl_DBCodeFind that opened it. The opener
' fills paramDs, dataDs, the search text and the grid settings before showing the form. Load turns
' the paramDs rows into the query parameter list, lays out the grid from dataDs and binds dataDs
' as the first page. Find and Find Next run the procedure again, either replacing the rows or
' appending a further page. OK stores the current row in the opener's arrList, and FormClosing
' then copies every selected grid row into the opener's CFResultDataTB.
Imports Milaria.Business.CommonCom.ClassLib_ComFunction
Imports Milaria.Business.CommonCom.ClassLib_ComVar
Imports Milaria.Library
Imports Milaria.Library.GlobalLibrary
Imports Milaria.Library.GlobalLibrary.ClassLib_EnumInfo


''' <summary>
''' Both paramDs and dataDs must already hold a table at index 0 when the form loads, because Load
''' reads Tables(0) of each without checking.
''' </summary>
Public Class Czz_Ctl_DBCodeFind_Dlg

    ''' <summary>
    ''' Appended to every context string passed to Czz_Ctl_Message.DisplayMsg, so error messages
    ''' name this form.
    ''' </summary>
    Private Const ucME As String = "@Milaria.Forms.Czz_Ctl_DBCodeFind_Dlg]"
    '비밀번호 Hide 
    Protected Const PASSWORDTEXT As String = "********"

    ''' <summary>
    ''' When this equals "CUBECON", SelectData passes an empty last argument; any other value is
    ''' passed as both the first and the last argument.
    ''' </summary>
    Public SelectDB As String = "CUBECON"

    '-프로시져명(private + 사업자(기본값)) 
    Friend strSpName As String
    '-검색어 
    Friend strFindText As String
    '데이터 존재 여부 
    Friend gridCount As Boolean

    ''' <summary>
    ''' Set only by the constructor that takes an opener. btnOK_Click and FormClosing use its
    ''' arrList and CFResultDataTB, so a dialog built with the parameterless constructor must not
    ''' reach OK.
    ''' </summary>
    Private dxOpener As Czz_Ctl_DBCodeFind

    '-비지니스 로직 선언 
    Private _Czz_Biz_Select As Milaria.Business.Czz_Biz_Select

    '-사용자 Parameter정보 
    Friend paramDs As New DataSet

    '-사용자 직접 호출인 경우 
    Friend dataDs As New DataSet

    '-[다음찾기]작업을 위해서 
    Private strFindNext As String = ""

    ''' <summary>
    ''' One-based search kind matching cboFind: 1 searches by code and 2 by name. Find Next also
    ''' uses it as a grid column index, because grid column 1 holds the first result column.
    ''' </summary>
    Friend nTyGubun As Integer

    ''' <summary>
    ''' True when GridColSize is empty. Columns then start at width 50, can be resized, and are
    ''' auto-sized after every bind.
    ''' </summary>
    Private bAutoGridSize As Boolean = True
    Friend Parameters As CodeFindParameters
    ''' <summary>
    ''' Values for the procedure parameters that are not search parameters, used in parameter order.
    ''' </summary>
    Friend UserData As String()
    ''' <summary>
    ''' This array and the Grid* arrays below are indexed by result-column position, so element 0
    ''' configures grid column 1. Each one that is set needs an entry for every result column.
    ''' </summary>
    Friend GridHeadTitle As String()
    Friend GridColSize As Integer()
    Friend GridColVisible As Boolean()
    Friend GridTreeFind As Boolean
    ''' <summary>
    ''' Tree nodes at level GridTreeExpand - 2 or lower start expanded. For example, 2 expands only
    ''' level 0.
    ''' </summary>
    Friend GridTreeExpand As Integer
    Friend GridTreeColor As Boolean
    Friend GridColDataType As System.Type()
    Friend GridColFormat As String()
    Friend GridTextAlignEnum As C1.Win.C1FlexGrid.TextAlignEnum()
    ''' <summary>
    ''' When set, Load sizes the form to the total width of the visible columns.
    ''' </summary>
    Friend AutoWidth As Boolean

    '-[다음찾기를] 위해서 이전의 검색어를 확보하기위해서 
    Public strPreValue As String = ""
    Public DialogNumberOfDataOnGrid As Integer

    ''' <summary>
    ''' IME mode for each combo entry, applied by cboFind_SelectedIndexChanged: Alpha for code and
    ''' Hangul for name.
    ''' </summary>
    Private _FindCondition() As System.Windows.Forms.ImeMode = _
            New System.Windows.Forms.ImeMode() {System.Windows.Forms.ImeMode.Alpha, System.Windows.Forms.ImeMode.Hangul}

    Friend cboFindList() As String = New String() {"코드", "명칭"}  '2010.03.21

    '[다음조건이 암호화 된경우] 
    Public CryptCols As New Dictionary(Of Integer, Czz_Enum_CryptographyType)
    '-[다음조건값]에 사용될 검색값의 암호화여부(SRM-00529)
    ' "검색값"의 암호화 칼럼도 일단 포함
    Private _EncrytTypeFindText As Czz_Enum_CryptographyType = Czz_Enum_CryptographyType.AS_GiVEN


    '초기화  
    Public Sub New()
        MyBase.New()
        '이 호출은 Windows Form 디자이너에 필요합니다.

        'InitializeComponent()로 초기화 기능을 설정합니다.
        InitializeComponent()

    End Sub

    ' Param 이 있는 경우 
    Public Sub New(ByRef opener As Czz_Ctl_DBCodeFind, ByVal spName As String, ByVal strTitle As String)
        MyBase.New()

        '이 호출은 Windows Form 디자이너에 필요합니다.

        'InitializeComponent()로 초기화 기능을 설정합니다.
        InitializeComponent()

        ' Results are written into this opener's arrList and CFResultDataTB.
        dxOpener = opener
        strSpName = spName
        Me.Text = strTitle
    End Sub

    '크기가 조정 가능한 대화상자로 변경 
    Public Property DialogShowAlways As Boolean
    ''' <summary>
    ''' When set, the grid uses ListBox selection so several rows can be picked, and FormClosing
    ''' copies each selected row.
    ''' </summary>
    Public Property YN_MultiRowSel As Boolean
    'Created -> public으로 변경 2010년05월11일
    Public Property EncrytTypeFindText() As Czz_Enum_CryptographyType
        Get
            Return Me._EncrytTypeFindText
        End Get
        Set(ByVal value As Czz_Enum_CryptographyType)
            Me._EncrytTypeFindText = value
        End Set
    End Property

    ''' <summary>
    ''' The steps run in a fixed order: keep the form on screen, take the search text, decide on
    ''' auto-sizing, create the business object, fill the combo, build the parameters, lay out and
    ''' bind the grid, then size the form.
    ''' </summary>
    Private Sub Czz_Ctl_DBCodeFind_Dlg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            'Form크기 조절
            Dim screenSize As Rectangle = Milaria.Library.UILibrary.GetScreenSize()
            ' Pulls the form left when its right edge would pass the screen. For example, with a
            ' screen width of 1280 and a form 400 wide at X 1000: 1280 - 1400 - 2 = -122, plus
            ' 1000 gives X 878, leaving a 2-pixel gap. If it is still negative, X becomes 0.
            Dim HorzMargin As Integer = screenSize.Width - (Me.Size.Width + Me.Location.X) - 2
            If HorzMargin < 0 Then
                HorzMargin += Me.Location.X
                If HorzMargin < 0 Then HorzMargin = 0
                Me.Location = New Point(HorzMargin, Me.Location.Y)
            End If

            ' The same correction is made vertically, but 27 pixels are kept free at the bottom of
            ' the screen.
            Dim VertMargin As Integer = screenSize.Height - (Me.Size.Height + Me.Location.Y) - 27
            If VertMargin < 0 Then
                VertMargin += Me.Location.Y
                If VertMargin < 0 Then VertMargin = 0
                Me.Location = New Point(Me.Location.X, VertMargin)
            End If

            '-[검색어]가 넘겨진경우 
            If Not strFindText.Trim() = "" Then
                Me.txtFind.Text = Me.strFindText
            End If

            '칼럼에 대한 사이즈가 지정되지않은 경우 칼럼의 수에 따라 Auto Setting 
            If GridColSize Is Nothing OrElse GridColSize.Length < 1 Then
                ' Auto-sizing depends only on whether GridColSize has any entries.
                bAutoGridSize = True
            Else
                bAutoGridSize = False
            End If

            '-비지니스 로직 INITIALIZE

            _Czz_Biz_Select = New Milaria.Business.Czz_Biz_CodeFind_Select

            '-콤보셋팅 
            sbCboFindSetting()

            ' A caller that leaves nTyGubun at 0 gets a name search, the second combo entry.
            If nTyGubun = 0 Then
                nTyGubun = 2
            End If
            ' Setting the index raises cboFind_SelectedIndexChanged, which clears the grid. That
            ' is why it runs before the grid is laid out and bound.
            Me.cboFind.SelectedIndex = nTyGubun - 1

            '-화면 INIT 
            sbFormInitSetting1()

            '-Grid  INIT   
            sbGridInitSetting(dataDs)

            ' Binds the rows the caller supplied in dataDs as the first page.
            DataBindtoGrid(dataDs.Tables(0), grdData)

            '칼럼에 대한 사이즈가 지정되지않은 경우 칼럼의 수에 따라 Auto Setting 
            If bAutoGridSize Then
                grdData.AutoSizeCols()
            End If

            '칼럼에 대한 사이즈가 지정되지않은 경우 칼럼의 수에 따라 Auto Setting 
            If AutoWidth Then
                ' Adds up the widths of the visible columns only, including the 20-pixel
                ' row-header column.
                Dim gridWidth As Integer = 0
                Dim gridCols As C1.Win.C1FlexGrid.Column
                For Each gridCols In grdData.Cols
                    If gridCols.Visible Then
                        gridWidth = gridWidth + gridCols.Width
                    End If
                Next
                ' A MaximumSize width of 0 means no maximum. For example, with visible widths
                ' 20 + 80 + 150 and a maximum of 600 or none, the width becomes 280.
                If Me.MaximumSize.Width = 0 OrElse gridWidth < Me.MaximumSize.Width Then
                    ' Adds 30 pixels to the column total for the form's border and scroll bar.
                    Me.Width = gridWidth + 30
                Else
                    Me.Width = Me.MaximumSize.Width
                End If
            End If

            ' Remembers the text, so Enter with unchanged text confirms the selection instead of
            ' searching again.
            strPreValue = txtFind.Text
            '콤보박스 비포커스, txtFind에 포커스, 
            txtFind.Focus()

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[Czz_Ctl_DBCodeFind_Dlg_Load" + ucME)
        End Try
    End Sub

    ''' <summary>
    ''' Fills cboFind from cboFindList. When there are more than two entries, every IME mode is
    ''' replaced by NoControl.
    ''' </summary>
    Private Sub sbCboFindSetting()

        Dim i As Integer

        Try
            Me.cboFind.Items.Clear()

            Me.cboFind.Items.AddRange(cboFindList)

            ' A provisional selection; Load sets the real index from nTyGubun right after this.
            Me.cboFind.SelectedIndex = 1
            '-조건이 3개 이상이 경우 
            If Me.cboFind.Items.Count > 2 Then
                ReDim _FindCondition(Me.cboFind.Items.Count)

                For i = 0 To Me.cboFind.Items.Count - 1
                    _FindCondition(i) = System.Windows.Forms.ImeMode.NoControl
                Next i
            End If

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[sbCboFindSetting" + ucME)
        End Try
    End Sub

    Private Sub sbFormInitSetting()
        Dim param As ParametersInfo
        Try
            param = New ParametersInfo

            With param

                '-SelectStore Parameter정보 
                .Add("@procedure_name", Data.ParameterDirection.Input, _
                      0, 0, 0, Data.SqlDbType.NVarChar)
            End With

            Me.Czz_Parameters.SelectParameters = param

            Me.Panel3.BackColor = MilariaColor.GridFixedColor

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[sbFormInitSetting" + ucME)
        End Try

    End Sub

    ''' <summary>
    ''' Builds Czz_Parameters1 with one input parameter for each paramDs row whose COLUMN_TYPE is
    ''' not 5. When the table has no rows, SelectParameters is left as it was.
    ''' </summary>
    Private Sub sbFormInitSetting1()
        Dim param As ParametersInfo
        Dim sqlType As SqlDbType
        Try
            param = New ParametersInfo

            If Me.paramDs.Tables(0).Rows.Count > 0 Then
                With param
                    Dim i As Integer
                    For i = 0 To Me.paramDs.Tables(0).Rows.Count - 1
                        '-조건에 부합하는 자료만 일단 선별한다.
                        If Me.paramDs.Tables(0).Rows(i).Item("COLUMN_TYPE") <> 5 Then

                            ' The comparison is upper-cased. For example, "int" becomes Int, while
                            ' any name other than INT, CHAR or VARCHAR, such as "nvarchar", falls
                            ' back to VarChar.
                            Select Case CType(Me.paramDs.Tables(0).Rows(i).Item("TYPE_NAME"), String).ToUpper
                                Case "INT"
                                    sqlType = SqlDbType.Int
                                Case "CHAR"
                                    sqlType = SqlDbType.Char
                                Case "VARCHAR"
                                    sqlType = SqlDbType.VarChar
                                Case Else
                                    sqlType = SqlDbType.VarChar
                            End Select

                            '-SelectStore Parameter정보 
                            .Add(CType(Me.paramDs.Tables(0).Rows(i).Item("COLUMN_NAME"), String), Data.ParameterDirection.Input, _
                                    0, 0, 0, sqlType)
                        End If
                    Next
                End With

                Me.Czz_Parameters1.SelectParameters = param

            End If

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[sbFormInitSetting1" + ucME)
        End Try
    End Sub

    ' Grid의 조건변수 할당 
    Private Sub Czz_Parameters_SetParameter(ByVal sender As Object, ByVal e As Milaria.Common.SetParameterEventArgs) _
        Handles Czz_Parameters.SetParameter
        Try
            ' Only the select call is filled, with the procedure name as its single parameter.
            Select Case e.RowData.RowState
                Case ParameterTypeEnum.SelectTYPE
                    e.RowData.Parameters(0).Value = Me.strSpName

            End Select
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[Czz_Parameters_SetParameter" + ucME)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the Czz_Parameters1 values in the order of the paramDs rows, starting at row 1. Search
    ''' parameters come from the dialog's state, and every other parameter takes the next UserData
    ''' value.
    ''' </summary>
    Private Sub Czz_Parameters1_SetParameter(ByVal sender As Object, ByVal e As Milaria.Common.SetParameterEventArgs) _
            Handles Czz_Parameters1.SetParameter
        Try
            Select Case e.RowData.RowState
                Case ParameterTypeEnum.SelectTYPE
                    Dim nExtraParamCount As Integer = 0 '사용자가 추가한 Param수만큼 UserData 배열을 세겠음
                    Dim bIsUserMakedParamName As Boolean = False '파라메타 정보에 사용자가 추가한 것이 있는지?
                    'UserData를 통해 추가된 파라메타 n개
                    If UserData IsNot Nothing Then
                        ' Five rows are fixed: the row-0 entry and the four search parameters. For
                        ' example, 7 rows need exactly 2 UserData values. On a mismatch a message
                        ' is shown and no values are set.
                        If paramDs.Tables(0).Rows.Count - 5 <> UserData.Length Then
                            Czz_Ctl_Message.DisplayMsg("UserData에 값을 넣어 주셔야 합니다.")
                            Return
                        End If
                    End If
                    'Parameter 타입은 검색구분/검색수/검색값/검색다음조건,그외 UserData
                    If Not Parameters Is Nothing AndAlso Parameters.Count = 4 Then
                        'Parameter를 통해 추가된 파라메타
                        For i As Integer = 1 To paramDs.Tables(0).Rows.Count - 1
                            ' Compares the row's COLUMN_NAME with each entry's ParamName. A match
                            ' fills the value from the dialog state that belongs to that
                            ' ParamType. This branch sends the search text without applying
                            ' EncrytTypeFindText.
                            For Each Param As CodeFindParameter In Parameters
                                If paramDs.Tables(0).Rows(i).Item("COLUMN_NAME") = Param.ParamName Then
                                    bIsUserMakedParamName = True
                                    Select Case Param.ParamType
                                        Case CFParamType.TY_GUBUN '검색 구분
                                            e.RowData.Parameters(i - 1).Value = nTyGubun
                                        Case CFParamType.CN_ROW '검색수
                                            e.RowData.Parameters(i - 1).Value = DialogNumberOfDataOnGrid
                                        Case CFParamType.VALUE '검색문자
                                            e.RowData.Parameters(i - 1).Value = Me.strFindText
                                        Case CFParamType.MIN_VALUE '검색다음값
                                            e.RowData.Parameters(i - 1).Value = Me.strFindNext
                                        Case Else
                                    End Select
                                End If
                            Next
                            ' A row that matched no entry takes the next UserData value, so
                            ' UserData must list the extra parameters in paramDs order.
                            If bIsUserMakedParamName = False Then
                                e.RowData.Parameters(i - 1).Value = UserData(nExtraParamCount)
                                nExtraParamCount = nExtraParamCount + 1
                            Else
                                bIsUserMakedParamName = False
                            End If
                        Next
                    Else
                        ' Without a four-entry Parameters list, the search parameters are
                        ' recognised by fixed names.
                        For i As Integer = 1 To paramDs.Tables(0).Rows.Count - 1
                            Select Case paramDs.Tables(0).Rows(i).Item("COLUMN_NAME").ToString
                                Case "@TY_GUBUN" '검색 구분
                                    e.RowData.Parameters(i - 1).Value = nTyGubun
                                Case "@CN_ROW" '검색수
                                    e.RowData.Parameters(i - 1).Value = DialogNumberOfDataOnGrid
                                Case "@VALUE" '검색문자
                                    ' The same cryptography type is applied to both @VALUE and
                                    ' @MIN_VALUE, so the search value and the next-page value are
                                    ' sent in the same form.
                                    Select Case Me.EncrytTypeFindText
                                        Case Czz_Enum_CryptographyType.AES
                                            e.RowData.Parameters(i - 1).Value = Cryptography.Czz_Lib_Cryptography.GetAESEncrypt(Me.strFindText)
                                        Case Czz_Enum_CryptographyType.SHA512
                                            e.RowData.Parameters(i - 1).Value = Cryptography.Czz_Lib_Cryptography.GetSHA512(Me.strFindText)
                                        Case Czz_Enum_CryptographyType.AS_GiVEN
                                            e.RowData.Parameters(i - 1).Value = Me.strFindText
                                    End Select
                                Case "@MIN_VALUE" '검색다음값
                                    Select Case Me.EncrytTypeFindText
                                        Case Czz_Enum_CryptographyType.AES
                                            e.RowData.Parameters(i - 1).Value = Cryptography.Czz_Lib_Cryptography.GetAESEncrypt(Me.strFindNext)
                                        Case Czz_Enum_CryptographyType.SHA512
                                            e.RowData.Parameters(i - 1).Value = Cryptography.Czz_Lib_Cryptography.GetSHA512(Me.strFindNext)
                                        Case Czz_Enum_CryptographyType.AS_GiVEN
                                            e.RowData.Parameters(i - 1).Value = Me.strFindNext
                                    End Select
                                Case Else
                                    ' Every other name consumes UserData in order, as in the
                                    ' branch above.
                                    e.RowData.Parameters(i - 1).Value = UserData(nExtraParamCount)
                                    nExtraParamCount = nExtraParamCount + 1
                            End Select

                        Next
                    End If
            End Select
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[Czz_Parameters1_SetParameter" + ucME)
        End Try
    End Sub

    ''' <summary>
    ''' Lays out a fixed three-column grid: row header, code and name.
    ''' </summary>
    Private Sub sbGridInitSetting()

        Dim g As C1.Win.C1FlexGrid.C1FlexGrid
        Try

            g = Me.grdData

            With g
                .Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular)
                .Styles.Fixed.BackColor = MilariaColor.GridFixedColor
                .Styles.EmptyArea.BackColor = MilariaColor.GridEmptyColor
                .Styles.Frozen.BackColor = MilariaColor.GridFrozenColor

                .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
                .KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
                .KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.None
                .AllowEditing = False

                .Cols.Frozen = 0

                .Rows.Fixed = 1
                .Cols.Fixed = 1

                .Rows.Count = 1
                .Cols.Count = 3

                If Not _YN_MultiRowSel Then
                    .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
                Else
                    .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
                End If

                '칼럼헤드 사이즈 
                For i As Integer = 0 To .Rows.Fixed - 1
                    .Rows(i).Height = 20
                Next

                '-홀수행 색깔  지정 관련 전체 VisibleNo 확보용 
                .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

                .Cols(0).Caption = ""
                .Cols(0).Width = 0 'bug-23703
                .Cols(0).Width = 20
                .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

                .Cols(1).Caption = "코드"
                .Cols(1).Width = 0 'bug-23703
                .Cols(1).Width = 50
                .Cols(1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

                .Cols(2).Caption = "명칭"
                .Cols(2).Width = 0 'bug-23703
                .Cols(2).Width = 50
                .Cols(2).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            End With

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[sbGridInitSetting" + ucME)
        End Try

    End Sub

    ''' <summary>
    ''' Lays out the grid from the result table's schema. Column 0 is a fixed 20-pixel row header,
    ''' so result column i goes into grid column i + 1.
    ''' </summary>
    Private Sub sbGridInitSetting(ByVal dsResult As DataSet)

        Dim i As Integer
        Dim g As C1.Win.C1FlexGrid.C1FlexGrid

        Try
            g = Me.grdData
            With g

                .Font = New System.Drawing.Font("굴림체", 9.0!, System.Drawing.FontStyle.Regular)
                .Styles.Fixed.BackColor = MilariaColor.GridFixedColor
                .Styles.EmptyArea.BackColor = MilariaColor.GridEmptyColor
                .Styles.Frozen.BackColor = MilariaColor.GridFrozenColor

                .AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
                .KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
                .KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.None
                .AllowEditing = False

                .Cols.Frozen = 0

                .Rows.Fixed = 1
                .Cols.Fixed = 1

                .Rows.Count = 1
                ' One grid column per result column plus the row header.
                .Cols.Count = dsResult.Tables(0).Columns.Count + 1

                If Not YN_MultiRowSel Then
                    .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
                Else
                    .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.ListBox
                End If

                If bAutoGridSize Then
                    .AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Columns
                End If


                '칼럼헤드 사이즈 
                For i = 0 To .Rows.Fixed - 1
                    .Rows(i).Height = 20
                Next

                '-홀수행 색깔  지정 관련 전체 VisibleNo 확보용 
                .Styles.Fixed.TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

                .Cols(0).Caption = ""
                .Cols(0).Width = 20
                .Cols(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

                '해더설정  
                For i = 0 To dsResult.Tables(0).Columns.Count - 1
                    ' Without GridHeadTitle, the database column name is used as the caption.
                    If GridHeadTitle Is Nothing Then
                        .Cols(i + 1).Caption = dsResult.Tables(0).Columns(i).ColumnName

                    Else
                        .Cols(i + 1).Caption = GridHeadTitle(i)
                    End If

                    ' Without GridTextAlignEnum, Int32, Decimal, Double and Int64 columns are
                    ' right-aligned and all others are left-aligned.
                    If GridTextAlignEnum Is Nothing Then
                        If dsResult.Tables(0).Columns(i).DataType Is GetType(Int32) Then
                            .Cols(i + 1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        ElseIf dsResult.Tables(0).Columns(i).DataType Is GetType(Decimal) Then
                            .Cols(i + 1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        ElseIf dsResult.Tables(0).Columns(i).DataType Is GetType(Double) Then
                            .Cols(i + 1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        ElseIf dsResult.Tables(0).Columns(i).DataType Is GetType(Int64) Then
                            .Cols(i + 1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                        Else
                            .Cols(i + 1).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.LeftCenter
                        End If
                    Else
                        .Cols(i + 1).TextAlign = GridTextAlignEnum(i)
                    End If

                    If bAutoGridSize Then
                        ' This width is a starting value only; AutoSizeCols runs after each bind
                        ' when auto-sizing is on.
                        .Cols(i + 1).Width = 50
                        .Cols(i + 1).AllowResizing = True
                    Else
                        .Cols(i + 1).Width = GridColSize(i)
                    End If
                    If GridColVisible IsNot Nothing Then
                        .Cols(i + 1).Visible = GridColVisible(i)
                    End If
                    If GridColDataType IsNot Nothing Then
                        .Cols(i + 1).DataType = GridColDataType(i)
                    End If
                    If GridColFormat IsNot Nothing Then
                        .Cols(i + 1).Format = GridColFormat(i)
                    End If
                Next
            End With

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[sbGridInitSetting" + ucME)
        End Try


    End Sub

    ''' <summary>
    ''' Drops all data rows and moves the selection to the header row, so no stale row stays
    ''' selected.
    ''' </summary>
    Private Sub sbGridRemoveSetting()

        Dim g As C1.Win.C1FlexGrid.C1FlexGrid

        Try
            g = Me.grdData
            With g

                ' 이전조회결과 삭제 

                .Rows.Count = .Rows.Fixed
                .Select(.Rows.Fixed - 1, 0)

            End With

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[sbGridRemoveSetting" + ucME)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the procedure with the current parameters and binds the result. Errors are shown and
    ''' not raised, and the cursor is always restored.
    ''' </summary>
    Private Sub SelectData()

        Dim dsResult As DataSet
        Try
            Me.Cursor = Cursors.WaitCursor

            dsResult = New DataSet

            If SelectDB = "CUBECON" Then
                With Me._Czz_Biz_Select
                    ' The parameter argument is built from the list set up in sbFormInitSetting1.
                    .SelectData("CUBECON", dsResult, "", Me.Czz_Parameters1.CreateParameters(True, False, False, False, False, False), _
                                                Me.strSpName, "")
                End With
            Else
                With Me._Czz_Biz_Select
                    .SelectData(SelectDB, dsResult, "", Me.Czz_Parameters1.CreateParameters(True, False, False, False, False, False), _
                                                Me.strSpName, SelectDB)
                End With
            End If


            '데이터존재여부 
            If dsResult.Tables(0).Rows.Count > 0 Then
                ' An empty strFindNext means a new search, so the old rows are removed. A Find
                ' Next keeps them and the new page is appended below.
                If Len(Me.strFindNext.Trim()) = 0 Then
                    sbGridRemoveSetting()
                End If


                ' Rebinds using the layout made at load. sbGridInitSetting is not rerun, so the
                ' result is expected to have the same columns.
                DataBindtoGrid(dsResult.Tables(0), grdData)

                '칼럼에 대한 사이즈가 지정되지않은 경우 칼럼의 수에 따라 Auto Setting 
                If bAutoGridSize Then
                    grdData.AutoSizeCols()
                End If

                '-정상조회 
                btnOk.Enabled = True
                gridCount = True
            Else
                ' When no rows come back, the grid is left unchanged, so an empty Find Next keeps
                ' the earlier page visible.
                btnOk.Enabled = False
                '-조회된 데이터없음 
                gridCount = False
            End If

            txtFind.Focus()

        Catch ex As Exception
            ' Errors are shown here and are not passed on to the caller.
            Czz_Ctl_Message.DisplayMsg(ex, "[SelectData" + ucME)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub SelectParameterData()
        Dim param As String()

        Try
            Me.Cursor = Cursors.WaitCursor

            Dim param1(0) As String
            param1(0) = Me.Czz_Parameters.CreateParameters(True, False, False, False, False, False)

            param = param1

            With _Czz_Biz_Select
                .SelectData(SelectDB, paramDs, "", param, SelectDB)

            End With

        Catch ex As Exception
            Throw New Exception("[SelectData" + ucME, ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Writes dt into the grid below any rows already present and mirrors each row into dataDs. In
    ''' tree mode it then builds the node levels, expansion and highlight.
    ''' </summary>
    Private Sub DataBindtoGrid(ByVal dt As DataTable, ByVal grd As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim colStart As Integer
        Dim row As Integer
        Dim rowIdx As Integer
        Dim col As Integer
        Dim colIndex As Integer
        Dim rowCount As Integer
        Dim getAESDecStr As String
        Try

            ' The count of fixed rows marks where data starts; the fixed columns are blanked for
            ' each new row.
            rowCount = grd.Rows.Fixed
            colStart = grd.Cols.Fixed

            '-Grid  INIT   
            grd.Redraw = False

            rowIdx = 0
            '-해당 구간의 row 증가않하는 행위 
            If grd.Rows.Count = rowCount Then
                '-Fixed 반복문영역의 설정 
                rowIdx = CInt(rowCount)
                ' When the grid has only its header row, the data starts right after the header.
                grd.Rows.Count = dt.Rows.Count + CInt(rowCount)
            Else
                ' Otherwise the new rows are appended. For example, with 1 header and 10 data rows
                ' (Count 11) and 5 new rows, grid rows 11 to 15 are filled.
                rowIdx = grd.Rows.Count
                grd.Rows.Count += dt.Rows.Count
            End If

            ' Starts at the fixed-row count so that row - rowCount indexes dt from 0.
            row = CInt(rowCount)
            For colIndex = rowIdx To grd.Rows.Count - 1

                For col = 0 To colStart - 1
                    grd(colIndex, col) = ""
                Next col

                For col = 0 To dt.Columns.Count - 1
                    ' DBNull is shown as an empty string.
                    If IsDBNull(dt.Rows(row - rowCount).Item(col)) Then
                        grd(colIndex, col + colStart) = ""
                    Else
                        ' The key is the grid column, not the result column, so CryptCols entries
                        ' are offset by the row-header column.
                        If CryptCols.ContainsKey(col + colStart) Then
                            Select Case CryptCols(col + colStart)
                                ' A hashed value cannot be shown, so the mask text is written to
                                ' the grid.
                                Case Czz_Enum_CryptographyType.SHA512
                                    Dim strRepeat As String
                                    strRepeat = PASSWORDTEXT
                                    grd(colIndex, col + colStart) = strRepeat
                                    dataDs.Tables(0).Rows.Add(strRepeat)

                                Case Czz_Enum_CryptographyType.AES
                                    ' AES values are decrypted before they are shown.
                                    getAESDecStr = Cryptography.Czz_Lib_Cryptography.GetAESDecrypt(CStr(dt.Rows(row - rowCount).Item(col)))
                                    grd(colIndex, col + colStart) = getAESDecStr
                                    dataDs.Tables(0).Rows.Add(getAESDecStr)
                            End Select
                        Else
                            grd(colIndex, col + colStart) = dt.Rows(row - rowCount).Item(col)

                        End If
                    End If
                Next col

                '-[다음조건]관련 혹은 조회 순번 확보를 위해  
                dataDs.Tables(0).Rows.Add(dt.Rows(row - rowCount).ItemArray)

                ' Moves to the next source row in step with the grid row.
                row = row + 1
            Next colIndex


            'END // 트리형태로 보여주는 Grid
            If GridTreeFind Then
                ' Builds the tree from grid column 1, using grid column 3 as a numeric depth.
                With grdData
                    'treeStyle 스타일 지정
                    grdData.Tree.Column = 1
                    grdData.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.Complete

                    '트리의 형태로 보여주기 위한 Level 설정
                    For colIndex = .Rows.Count - 1 To .Rows.Fixed Step -1
                        .Rows(colIndex).IsNode = True
                        ' A node's level is its column-3 value minus that of the first data row.
                        ' For example, values 2 and 1 give level 1, so the first row's depth
                        ' becomes level 0.
                        .Rows(colIndex).Node.Level = CInt(grdData.Item(colIndex, 3) - grdData.Item(.Rows.Fixed, 3))
                    Next
                End With

                '밑의 소분류[Sub Level]에 데이터가 없는 경우 해당 줄은 색칠하지 않도록 한다.
                For colIndex = (grdData.Rows.Count - 1) To (grdData.Rows.Fixed) Step -1

                    ' Walks from the bottom up, expanding only the shallow levels set by
                    ' GridTreeExpand.
                    If grdData.Rows(colIndex).Node.Level <= GridTreeExpand - 2 Then
                        grdData.Rows(colIndex).Node.Expanded = True
                    Else
                        grdData.Rows(colIndex).Node.Expanded = False
                    End If
                Next
                ' Highlighting runs after expansion, once every row is a node.
                Me.sbGridColoring()

            End If

            ' Paging is turned off in tree mode, since appended rows would not fit the computed
            ' levels.
            If Me.GridTreeFind Then
                Me.btnFindNext.Enabled = False
            Else
                Me.btnFindNext.Enabled = True
            End If

            grdData.Redraw = True

        Catch ex As Exception
            ' Wraps the error with a display message and passes it to the caller, which shows it.
            Throw New Exception("Data를 화면에 Display 중 오류가 발생하였습니다.[DataBindtoGrid]", ex)
        End Try

    End Sub

    ''' <summary>
    ''' When GridTreeColor is set, every data row whose grid column 4 holds "Y" is filled with the
    ''' highlight colour from column 1 to the last column.
    ''' </summary>
    Private Sub sbGridColoring()
        Dim i As Integer
        Try
            'END // 조회조건으로 달려온 값 색칠
            If Me.GridTreeColor Then
                If grdData.Rows.Count > grdData.Rows.Fixed Then
                    For i = grdData.Rows.Count - 1 To grdData.Rows.Fixed Step -1
                        If grdData.Item(i, 4) = "Y" Then
                            grdData.GetCellRange(i, 1, i, grdData.Cols.Count - 1).StyleNew.BackColor = MilariaColor.GridGangJoColor
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[sbGridColoring" + ucME)
        End Try
    End Sub

    ''' <summary>
    ''' Only an OK result copies data. The result table is rebuilt with one column per arrList
    ''' entry, which btnOK_Click filled with one value per non-fixed grid column.
    ''' </summary>
    Private Sub Czz_Ctl_DBCodeFind_Dlg_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If Me.DialogResult = DialogResult.OK Then

            Dim i As Integer
            Dim row As Integer
            Dim myDC As DataColumn

            Dim selector As C1.Win.C1FlexGrid.CellRange = grdData.Selection
            ' A negative r1 means nothing is selected, and then nothing is copied.
            If selector.r1 >= 0 Then
                Dim dr As DataRow = Me.dataDs.Tables(0).Rows(0)
                ' The columns are cleared and rebuilt each time, so the opener always gets a table
                ' shaped like the current grid.
                dxOpener.CFResultDataTB.Columns.Clear()
                'dt를 만들때 칼럼이 필요하다. 확장성 고려
                For col As Integer = 0 To dxOpener.arrList.Count - 1
                    myDC = New DataColumn

                    ' Names and types come from dataDs table 0, by the same position as the grid
                    ' columns.
                    myDC.ColumnName = Me.dataDs.Tables(0).Columns(col).ColumnName
                    myDC.DataType = dataDs.Tables(0).Columns(col).DataType

                    dxOpener.CFResultDataTB.Columns.Add(myDC)
                Next
                i = 0
                ' Only the selected (picked) rows are copied. Each one overwrites dataDs rows 0, 1,
                ' 2 and so on in turn with grid text before it is imported.
                For row = grdData.Rows.Fixed To grdData.Rows.Count - 1
                    If Not grdData.Rows(row).Selected Then Continue For
                    dr = Me.dataDs.Tables(0).Rows(i)
                    i = i + 1
                    For col As Integer = 0 To dxOpener.arrList.Count - 1
                        ' Cells are copied as text, so the DataType of each column decides whether
                        ' the import can convert them.
                        dr(col) = grdData.Item(row, col + 1).ToString
                    Next
                    dxOpener.CFResultDataTB.ImportRow(dr)
                Next
            End If
        ElseIf Me.DialogResult = DialogResult.No Then
        ElseIf Me.DialogResult = DialogResult.Cancel Then
        End If
    End Sub
    ''' <summary>
    ''' Confirms on a double-click only when there are data rows.
    ''' </summary>
    Private Sub grdData_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles grdData.DoubleClick
        If grdData.Rows.Count > grdData.Rows.Fixed Then
            btnOK_Click(Nothing, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Clears the opener's arrList and refills it with every cell of the current grid row. With no
    ''' data rows the dialog closes as Cancel instead.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim col As Integer
        dxOpener.arrList.Clear()

        If Me.grdData.Rows.Count <= grdData.Rows.Fixed Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Else
            For col = 1 To grdData.Cols.Count - 1
                dxOpener.arrList.Add(grdData.Item(grdData.Row, col))
            Next
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    ''' <summary>
    ''' A Cancel result leaves the opener's result table untouched.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Starts a new search: the text is upper-cased, the search kind is taken from the combo,
    ''' paging is reset and the grid is cleared before querying.
    ''' </summary>
    Private Sub btnFindCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindCode.Click
        '-검색문자 대문자로.............
        Me.txtFind.Text = Me.txtFind.Text.ToUpper
        Me.strFindText = txtFind.Text.Trim()
        Me.nTyGubun = Me.cboFind.SelectedIndex + 1
        Me.strFindNext = ""

        strPreValue = txtFind.Text

        sbGridRemoveSetting()
        '-Form에 정의된 Grid에 인수 넣기 
        SelectData()

    End Sub

    ''' <summary>
    ''' Requests the page after the last shown row. Code searches send that row's code. Name
    ''' searches send its name followed by its code; for example, name "BOLT" with code "A100" sends
    ''' "BOLTA100". With an empty grid the earlier strFindNext is sent again.
    ''' </summary>
    Private Sub btnFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindNext.Click
        If grdData.Rows.Count > grdData.Rows.Fixed Then
            If Me.nTyGubun = 1 Then
                Me.strFindNext = grdData.Item(grdData.Rows.Count - 1, Me.nTyGubun)
            Else
                '2:명칭  코드값.명칭값 형태로 전송 
                Me.strFindNext = grdData.Item(grdData.Rows.Count - 1, Me.nTyGubun) + grdData.Item(grdData.Rows.Count - 1, 1)
            End If
        End If

        ' strFindNext is non-empty here, so SelectData appends instead of replacing.
        SelectData()
        '-다음조회
    End Sub

    ''' <summary>
    ''' Enter on the grid confirms the current row.
    ''' </summary>
    Private Sub grdData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdData.KeyDown
        If e.KeyData = Keys.Enter Then
            btnOK_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Enter confirms when the text has not changed since the last search and searches otherwise.
    ''' Up and Down move the grid's current row while typing focus stays in the text box.
    ''' </summary>
    Private Sub txtFind_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFind.KeyDown
        If e.KeyData = Keys.Enter Then
            If strPreValue = txtFind.Text Then
                btnOK_Click(sender, e)
            Else
                btnFindCode_Click(sender, e)
            End If
        ElseIf e.KeyData = Keys.Down Then
            ' With one header row, the data rows run from 1 to Count - 1, so this stops at the
            ' last data row.
            If grdData.Row + 1 <= grdData.Rows.Count - grdData.Rows.Fixed Then
                grdData.Row += 1
                e.SuppressKeyPress = True
                txtFind.SelectionStart = txtFind.TextLength
            End If
        ElseIf e.KeyData = Keys.Up Then
            ' Stops at the first data row, so the header row is never made current.
            If grdData.Row - 1 >= grdData.Rows.Fixed Then
                grdData.Row -= 1
                txtFind.Focus()
                e.SuppressKeyPress = True
                txtFind.SelectionStart = txtFind.TextLength + 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switching the search kind changes the IME mode and discards the shown rows, so results from
    ''' the other kind cannot be confirmed.
    ''' </summary>
    Private Sub cboFind_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFind.SelectedIndexChanged
        txtFind.ImeMode = _FindCondition(cboFind.SelectedIndex)
        sbGridRemoveSetting()
    End Sub

End Class
