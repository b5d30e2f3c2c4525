' Runs a paged code-lookup dialog. An opener passes a stored-procedure name, its parameter
' metadata in paramDs and a first page of rows in dataDs, and the form shows them in a C1FlexGrid
' with a ten-at-a-time page strip and a page combo. Each search goes through SelectData, which
' runs the procedure with sTYPE "C" for a total count and then "L" for the rows; page changes go
' through SelectPage, which runs only the row query. Both get their values from
' Czz_Parameters1_SetParameter. DataBindtoGrid writes rows into the grid, decrypting or masking
' columns listed in CryptCols and mirroring each row into dataDs. On OK, btnOK_Click copies the
' current row into the opener's arrList, and FormClosing copies the selected rows, taken from
' dataDs, into the opener's CFResultDataTB.
Imports C1.Win.C1FlexGrid
Imports Milaria.Common.Calendar
Imports Milaria.Business.CommonCom
Imports Milaria.Library.GlobalLibrary
Partial Public Class Czz_Ctl_DBPGCodeFind_Dlg

    Private Chk As Integer = 0
    ''' <summary>
    ''' Text appended to the method name in every error message this form shows, so each DisplayMsg
    ''' call is tagged with the method that caught it.
    ''' </summary>
    Private Const ucME As String = "@Milaria.Forms.Czz_Ctl_DBNewCodeFind_Dlg]"

#Region " 변수, 상수 "
    '======================================================
    'Intranet
    '------------------------------------------------------
    '<변수명 체계>
    'Form		    : FM________
    'TextBox	    : txt_______
    'ComboBox		: cbo_______
    'ListBox		: lst_______
    'Option		    : opt_______
    'CheckBox		: chk_______
    'Label		    : lbl_______    ※변경(예전사양)
    'MaskedEdit	    : msk_______
    'Grid		    : grd_______
    'SSTab		    : sst_______
    'Image		    : img_______
    'Spread		    : spd_______
    'DataCombo	    : dat_______
    'DataList	    : dtl_______
    'Commandbutton	: cmd_______
    'PopupMenu	    : ppm_______
    'Caption		: X_
    '======================================================
    'Header
    Public SelectDB As String = "TELTAVAN"
    ''' <summary>
    ''' Mask written into grid cells whose column is mapped to Czz_Enum_CryptographyType.None in
    ''' CryptCols, and into the matching dataDs row.
    ''' </summary>
    Protected Const PASSWORDTEXT As String = "********"
    ''' <summary>
    ''' strSpName is the procedure run for every search and page. strFindText is the trimmed,
    ''' upper-cased search term, and a value set before Load is copied into txtFind.
    ''' </summary>
    Friend strSpName, strFindText As String
    ''' <summary>
    ''' True after the last query returned at least one row and false after an empty result; only
    ''' SelectData and SelectPage set it.
    ''' </summary>
    Friend gridCount As Boolean
    ''' <summary>
    ''' Opener that receives the chosen values: btnOK_Click fills its arrList and FormClosing
    ''' rebuilds its CFResultDataTB.
    ''' </summary>
    Private dxOpener As Czz_Ctl_DBPGCodeFind
#End Region

#Region " 비즈니스 메서드 정의 "
    ''' <summary>
    ''' Declared as the base select type but created in Load as the code-find subclass. Every query
    ''' in this form goes through it, so Load must run before any search.
    ''' </summary>
    Private _Czz_Biz_Select As Milaria.Business.Czz_Biz_Select
    ''' <summary>
    ''' Empty means a fresh search, so SelectData and SelectPage clear the grid before binding;
    ''' btnFindNext_Click sets it from the last grid row so the next result is appended instead.
    ''' </summary>
    Private strFindNext As String = ""
    ''' <summary>
    ''' True when no GridColSize is given. Columns then start 50 wide, can be resized by the user
    ''' and are auto-sized after every bind.
    ''' </summary>
    Private bAutoGridSize As Boolean = True
    ''' <summary>
    ''' IME mode for txtFind per cboFind index: alphanumeric for the first option, Hangul for the
    ''' second. sbCboFindSetting replaces it with NoControl entries when more than two options are
    ''' listed.
    ''' </summary>
    Private _FindCondition() As System.Windows.Forms.ImeMode = New System.Windows.Forms.ImeMode() {ImeMode.Alpha, ImeMode.Hangul}
    ''' <summary>
    ''' Negated mouse position inside pnlTop at press time; pnlTop_MouseMove adds it to the current
    ''' mouse position to move the form by the drag distance.
    ''' </summary>
    Private mCurrentPosition As Point
    Friend cboFindList() As String = New String() {"코드", "명칭"}
    ''' <summary>
    ''' Table 0 lists the procedure parameters, one row each with COLUMN_NAME, COLUMN_TYPE and
    ''' TYPE_NAME; sbFormInitSetting1 and Czz_Parameters1_SetParameter both walk it by row index.
    ''' </summary>
    Friend paramDs As New System.Data.DataSet
    ''' <summary>
    ''' Table 0 starts with the page handed in by the opener and gains one row per grid row bound,
    ''' so FormClosing can return rows that hold decrypted values.
    ''' </summary>
    Friend dataDs As New System.Data.DataSet
#End Region


#Region " Windows 폼 디자이너에 필요합니다. "
    ''' <summary>
    ''' This constructor leaves dxOpener and strSpName unset, so they must be assigned before OK or
    ''' a search is used.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()
        ' Load and the title-bar drag are wired by hand because these handlers carry no Handles
        ' clause.
        AddHandler Load, AddressOf Czz_Ctl_DBNewCodeFind_Dlg_Load
        AddHandler pnlTop.MouseDown, AddressOf pnlTop_MouseDown
    End Sub

    ''' <summary>
    ''' Main constructor: stores the opener that gets the result, the procedure to run, and the
    ''' title shown in both the window caption and the custom title label.
    ''' </summary>
    Public Sub New(ByRef opener As Milaria.Common.Czz_Ctl_DBPGCodeFind, _
          ByVal spName As String, _
          ByVal strTitle As String)
        MyBase.New()

        InitializeComponent()
        ' Form Load 이벤트에서 옵션을 설정
        dxOpener = opener

        strSpName = spName
        Me.Text = strTitle
        lbltitle.Text = strTitle
        AddHandler Load, AddressOf Czz_Ctl_DBNewCodeFind_Dlg_Load
        AddHandler pnlTop.MouseDown, AddressOf pnlTop_MouseDown
    End Sub
#End Region

    '----------------------------------------------------------
    '<프로그램 설명> 
    ' 기존에 사용하던 Czz_Ctl_DBCodeFind에 지워지던 Control을 꽉 채우도록 Parameter만 설정 
    '----------------------------------------------------------

#Region " 메서드 정의 "
    '<기능> : 폼 로드시 실행 - 넘겨받은 조회결과, 페이지, 옵션을 화면에 설정
    Private Sub Czz_Ctl_DBNewCodeFind_Dlg_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Order matters: the business object and both parameter lists must exist before the grid
        ' is bound and paged. Any failure is shown in a message and the form still opens.
        Try
            '-[검색어]가 넘겨진경우
            If strFindText IsNot Nothing AndAlso strFindText.Trim() <> "" Then
                txtFind.Text = strFindText
            End If

            '칼럼에 대한 사이즈가 지정되지않은 경우 칼럼의 수에 따라 Auto Setting
            bAutoGridSize = (GridColSize Is Nothing OrElse GridColSize.Length < 1)

            '-비지니스 로직 INITIALIZE
            _Czz_Biz_Select = New Milaria.Business.Czz_Biz_CodeFind_Select

            '-콤보, 파라메타 셋팅
            sbCboFindSetting()
            ' sbFormInitSetting builds the single-parameter list used for the metadata lookup;
            ' sbFormInitSetting1 builds the search parameter list from paramDs.
            sbFormInitSetting()
            sbFormInitSetting1()

            '-옵션 셋팅 (체크박스, 데이터건수 콤보, 사용자 콤보)
            Chk_UsedYN.Visible = IsUseChkBox
            cboLineCount.Visible = CboLineSelect
            ' Index 0 is the entry cboLineCount_SelectedIndexChanged ignores, so this line starts
            ' no query during load.
            cboLineCount.SelectedIndex = 0
            cboUserData.Visible = CboUserDataVisible
            If CboUserDataVisible Then
                ' A width of 0 or less keeps the designer width.
                If CboUserDataWidth > 0 Then cboUserData.Width = CboUserDataWidth
                cboUserData.Items.Clear()
                ' CboUserDataText is pipe-separated, e.g. "All|Open|Closed" gives three items.
                ' CboUserDataValue must list its values in the same order, because
                ' Czz_Parameters1_SetParameter picks from it by the selected index.
                cboUserData.Items.AddRange(CboUserDataText.Split("|"c))
                cboUserData.SelectedIndex = 0
            End If

            '-Grid INIT, 첫 페이지 표시
            sbGridInitSetting(dataDs)
            ' The opener's first page is shown without running a new query.
            DataBindtoGrid(dataDs.Tables(0), grdData)
            If bAutoGridSize Then grdData.AutoSizeCols()

            '-페이지 셋팅
            iSelPageNo = 1
            cboPgNum.Items.Clear()
            tspPgNum.Items.Clear()
            For i As Integer = 1 To iSelPageCount
                cboPgNum.Items.Add(i.ToString)
                tspPgNum.Items.Add(i.ToString)
                tspPgNum.Items(i - 1).AutoToolTip = False
                If i = 1 Then
                    tspPgNum.Items(i - 1).Font = New Font("돋움", 9, FontStyle.Bold)
                Else
                    tspPgNum.Items(i - 1).Font = New Font("돋움", 9, FontStyle.Regular)
                End If
                ' The strip shows one group of ten pages; the navigation buttons rebuild it when
                ' paging crosses a group boundary.
                If i > 10 Then tspPgNum.Items(i - 1).Visible = False
            Next
            ' Raises cboPgNum_SelectedIndexChanged, which returns at once because iSelPageNo is
            ' already 1 and the selected item is "1".
            If cboPgNum.Items.Count > 0 Then cboPgNum.SelectedIndex = 0

            ' Remembered so each cboLineCount choice resizes from the loaded size instead of
            ' growing on every pick.
            OldSize = Me.Size
            ' Pressing Enter in txtFind without changing this text confirms the current row
            ' instead of searching again.
            strPreValue = txtFind.Text
            txtFind.Focus()

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[Czz_Ctl_DBNewCodeFind_Dlg_Load" & ucME, Me)
        End Try
    End Sub

    '<기능> : 드래그 시작 위치 저장
    Private Sub pnlTop_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The offset is stored negated, e.g. a press at (30, 5) in the panel stores (-30, -5).
        mCurrentPosition = New Point(-e.X, -e.Y)
    End Sub

    '<기능> : 폼 로드시 실행..
    Private Sub Czz_Ctl_DBPGCodeFind_Dlg_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' A Rows.Count of 1 means only the header row exists, so focus goes to the search box;
        ' otherwise the grid gets focus for keyboard picking.
        If Me.grdData.Rows.Count = 1 Then
            txtFind.Focus()
        Else
            grdData.Focus()
        End If
    End Sub

    Private Sub sbCboFindSetting()
        Try
            Dim i As Integer
            cboFind.Items.Clear()
            cboFind.Items.AddRange(cboFindList)
            ' Zero means the opener set no option, so the second entry becomes the default.
            ' cboFind.SelectedIndex is one less than nTyGubun, e.g. 2 selects index 1.
            If nTyGubun = 0 Then nTyGubun = 2
            cboFind.SelectedIndex = nTyGubun - 1

            If cboFind.Items.Count > 2 Then
                ' ReDim with the item count gives one more slot than there are items, e.g. three
                ' items give indexes 0 to 3. Every item index then has an entry for
                ' cboFind_SelectedIndexChanged.
                ReDim _FindCondition(cboFind.Items.Count)
                For i = 0 To cboFind.Items.Count - 1
                    _FindCondition(i) = ImeMode.NoControl
                Next i
            End If

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[sbCboFindSetting" & ucME, Me)
        End Try
    End Sub

    '<기능> : Form초기화 설정온
    Private Sub sbFormInitSetting()
        Try
            Dim sps As New ParametersInfo

            With sps
                ' The only value, @procedure_name, is filled with strSpName in
                ' Czz_Parameters_SetParameter.
                .Add("@procedure_name", System.Data.ParameterDirection.Input, 0, 0, 0, System.Data.SqlDbType.NVarChar)
            End With

            Czz_Parameters.SelectParameters = sps

            '배경색셋팅
            pnlPager.BackColor = Milaria.Library.MilariaColor.GridFixedColor

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[sbFormInitSetting" & ucME)
        End Try

    End Sub

    Friend nTyGubun As Int32

    ''' <summary>
    ''' Builds the search parameter list from paramDs table 0, mapping each TYPE_NAME to a
    ''' SqlDbType. An empty table leaves Czz_Parameters1 unchanged.
    ''' </summary>
    Private Sub sbFormInitSetting1()
        Try
            Dim sps As New ParametersInfo
            Dim i1 As Int32
            Dim sqlType As System.Data.SqlDbType
            If paramDs.Tables(0).Rows.Count > 0 Then
                With sps
                    For i1 = 0 To paramDs.Tables(0).Rows.Count - 1
                        ' Rows with COLUMN_TYPE 5 get no parameter, so the list has fewer entries
                        ' than paramDs has rows whenever such a row exists.
                        If paramDs.Tables(0).Rows(i1)("COLUMN_TYPE") <> 5 Then
                            Select Case CStr(paramDs.Tables(0).Rows(i1)("TYPE_NAME")).ToUpper()
                                Case "INT"
                                    sqlType = System.Data.SqlDbType.Int
                                Case "TINYINT"
                                    sqlType = System.Data.SqlDbType.TinyInt
                                Case "CHAR"
                                    sqlType = System.Data.SqlDbType.Char
                                Case "VARCHAR"
                                    sqlType = System.Data.SqlDbType.VarChar
                                Case "DECIMAL"
                                    sqlType = System.Data.SqlDbType.Decimal
                                ' Types not listed, NVARCHAR included, are sent as VarChar.
                                Case Else   'NVARCHAR, CHAR, VARCHAR etc
                                    sqlType = System.Data.SqlDbType.VarChar
                            End Select
                            .Add(CStr(paramDs.Tables(0).Rows(i1)("COLUMN_NAME")), System.Data.ParameterDirection.Input, 0, 0, 0, sqlType)
                        End If
                    Next
                End With
                Czz_Parameters1.SelectParameters = sps
            End If
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[sbFormInitSetting1" & ucME)
        End Try
    End Sub

    ''' <summary>
    ''' Supplies the procedure name as the single value of the metadata lookup when Czz_Parameters
    ''' builds its select parameters.
    ''' </summary>
    Private Sub Czz_Parameters_SetParameter(ByVal sender As Object, ByVal e As Milaria.Common.SetParameterEventArgs) Handles Czz_Parameters.SetParameter
        Try
            Select Case e.RowData.RowState
                Case ParameterTypeEnum.Select
                    e.RowData.Parameters(0).Value = strSpName
            End Select

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[Czz_Parameters_SetParameter" & ucME)
        End Try
    End Sub

    ''' <summary>
    ''' Optional explicit mapping. When it holds exactly five entries, parameters are matched by
    ''' name to a value kind; any other count falls back to matching fixed column names.
    ''' </summary>
    Friend Parameters As NewCodeFindParameters
    ''' <summary>
    ''' Values for procedure parameters that are not recognised by name, used in the order of the
    ''' paramDs rows that need them. For example, two unrecognised parameters take UserData(0) and
    ''' then UserData(1).
    ''' </summary>
    Friend UserData() As String
    '<기능> : ParameterList에 값넣기, Grid에 Select된 Data를 넣는다.
    Private Sub Czz_Parameters1_SetParameter(ByVal sender As Object, ByVal e As Milaria.Common.SetParameterEventArgs) Handles Czz_Parameters1.SetParameter
        Try
            Select Case e.RowData.RowState
                Case ParameterTypeEnum.Select
                    Dim i As Integer, ii As Integer = 0
                    Dim rtnboolean As Boolean = False
                    Dim Chk_Yn As Boolean = False
                    ' @VALUE goes as the opener sends it: a non-empty term AES_ENC encrypted, NONE_ENC
                    ' as its SHA-512 hash, otherwise as typed.
                    Dim findValue As String = strFindText
                    If Not strFindText = "" Then
                        Select Case EncrytTypeFindText
                            Case Czz_Enum_CryptographyType.AES_ENC : findValue = Cryptography.Czz_Lib_Cryptography.GetAESEncrypt(strFindText)
                            Case Czz_Enum_CryptographyType.NONE_ENC : findValue = Cryptography.Czz_Lib_Cryptography.GetSHA512(strFindText)
                        End Select
                    End If
                    ' With more than six parameter rows, UserData is required unless an @CHK_YN
                    ' row is present; otherwise a message is shown and no values are filled.
                    If paramDs.Tables(0).Rows.Count > 6 Then
                        ' The loop starts at 1, like the fill loops below, so row 0 is never
                        ' checked.
                        For i = 1 To paramDs.Tables(0).Rows.Count - 1
                            If paramDs.Tables(0).Rows(i).Item("COLUMN_NAME") = "@CHK_YN" Then
                                Chk_Yn = True
                            End If
                        Next
                        If UserData Is Nothing And Chk_Yn = False Then
                            Czz_Ctl_Message.DisplayMsg("UserData에 값을 넣어 주셔야 합니다.")
                            Exit Sub
                        End If
                    End If


                    ' Nothing, or any count other than five, selects the fixed-name mapping below.
                    If [Parameters] Is Nothing OrElse [Parameters].Count <> 5 Then
                        '기존 메커니즘
                        For i = 1 To paramDs.Tables(0).Rows.Count - 1
                            Select Case paramDs.Tables(0).Rows(i).Item("COLUMN_NAME")
                                Case "@GUBUN_TY"
                                    ' IIf evaluates both branches. With IsUseComboList on, the
                                    ' option number is sent as text, e.g. "2"; otherwise "A" is
                                    ' sent.
                                    e.RowData.Parameters(i - 1).Value = IIf(IsUseComboList, nTyGubun.ToString(), "A")
                                Case "@TYPE_TY"
                                    ' sTYPE is "C" for the count query and "L" for the row query;
                                    ' SelectData and SelectPage switch it around each call.
                                    e.RowData.Parameters(i - 1).Value = sTYPE
                                Case "@PAGE_SZ"
                                    ' Page size comes from DialogNumberOfDataOnGrid, which
                                    ' cboLineCount can change.
                                    e.RowData.Parameters(i - 1).Value = DialogNumberOfDataOnGrid
                                Case "@VALUE"
                                    e.RowData.Parameters(i - 1).Value = findValue
                                Case "@PAGE_NO"
                                    e.RowData.Parameters(i - 1).Value = iSelPageNo
                                Case "@CHK_YN"
                                    ' A checked box sends an empty string and an unchecked box
                                    ' sends "Y".
                                    If Chk_UsedYN.Checked = True Then
                                        e.RowData.Parameters(i - 1).Value = ""
                                    Else
                                        e.RowData.Parameters(i - 1).Value = "Y"
                                    End If
                                Case "@FR_DATE"
                                    ' Dashes are removed from the calendar text, so a yyyy-MM-dd
                                    ' value becomes eight digits.
                                    e.RowData.Parameters(i - 1).Value = Replace(Fr_Date.TextInCalendar, "-", "")
                                Case "@TO_DATE"
                                    e.RowData.Parameters(i - 1).Value = Replace(To_Date.TextInCalendar, "-", "")
                                ' Matches the parameter named by CboUserDataColumnName. For
                                ' example, CboUserDataValue "A|B|C" with index 1 selected sends
                                ' "B". This case is tested after the fixed names, so a fixed name
                                ' never reaches it.
                                Case CboUserDataColumnName
                                    e.RowData.Parameters(i - 1).Value = _CboUserDataValue.Split("|"c)(cboUserData.SelectedIndex)
                                Case Else
                                    ' Any other name takes the next UserData entry. Too few
                                    ' entries raise an exception, which the catch below shows as a
                                    ' message.
                                    e.RowData.Parameters(i - 1).Value = UserData(ii)
                                    ii += 1
                            End Select
                        Next
                    Else
                        ' Param 적용 메커니즘
                        For i = 1 To paramDs.Tables(0).Rows.Count - 1
                            ' Each row is compared with every mapping entry; rtnboolean records
                            ' whether any entry matched, so unmatched rows fall through to
                            ' UserData.
                            For Each np As NewCodeFindParameter In [Parameters]
                                If paramDs.Tables(0).Rows(i).Item("COLUMN_NAME") = np.ParamName Then
                                    rtnboolean = True
                                    Select Case np.ParamType
                                        ' NONE claims the parameter but leaves it without a value,
                                        ' and it does not consume a UserData entry.
                                        Case NewCFParamType.NONE
                                        Case NewCFParamType.GUBUN_TY : e.RowData.Parameters(i - 1).Value = IIf(IsUseComboList, nTyGubun.ToString(), "A")
                                        Case NewCFParamType.TYPE_TY : e.RowData.Parameters(i - 1).Value = sTYPE
                                        Case NewCFParamType.PAGE_SZ : e.RowData.Parameters(i - 1).Value = DialogNumberOfDataOnGrid
                                        Case NewCFParamType.PAGE_NO : e.RowData.Parameters(i - 1).Value = iSelPageNo
                                        Case NewCFParamType.VALUE : e.RowData.Parameters(i - 1).Value = findValue
                                    End Select
                                End If
                            Next

                            If rtnboolean = False Then
                                e.RowData.Parameters(i - 1).Value = UserData(ii)
                                ii += 1
                            Else
                                ' Reset before the next row so a match on one row does not carry
                                ' over.
                                rtnboolean = False
                            End If
                        Next
                    End If
            End Select

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[Czz_Parameters1_SetParameter" & ucME)
        End Try
    End Sub

    ''' <summary>
    ''' Optional per-data-column DataType and Format arrays, indexed like the data columns; when
    ''' given, they need an entry for every column.
    ''' </summary>
    Friend GridColDataType() As System.Type
    Friend GridColFormat() As String
    ''' <summary>
    ''' 그리드 초기화
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub sbGridInitSetting()
        Try
            Dim i As Integer

            With grdData
                .Font = New Font("돋움", 9)                                         '폰트
                .Styles.Fixed.BackColor = Milaria.Library.MilariaColor.GridFixedColor     '고정색설정
                .Styles.EmptyArea.BackColor = System.Drawing.Color.White            'Empty영역 배경색설정
                .Styles.Frozen.BackColor = Milaria.Library.MilariaColor.GridFrozenColor   '고정칼럼색설정
                .Rows.DefaultSize = 30                                              '행간격

                .AllowDragging = AllowDraggingEnum.None                             '칼럼 Drag 불가
                .KeyActionEnter = KeyActionEnum.None                                'Enter키
                .KeyActionTab = KeyActionEnum.None                                  'Tab키
                .AllowEditing = False                                               'Edit불가
                .Cols.Frozen = 0                                                    '칼럼 고정
                .Rows.Fixed = 1                                                     '행수 변경
                .Cols.Fixed = 1                                                     '열수 변경
                .Rows.Count = 1                                                     '행수 변경
                .Cols.Count = 3                                                     '열수 변경

                ' ListBox mode lets several rows be selected, which FormClosing turns into several
                ' result rows.
                If YN_MultiRowSel = False Then
                    .SelectionMode = SelectionModeEnum.Row      'Row 선택, 다중행 선택 안함
                Else
                    .SelectionMode = SelectionModeEnum.ListBox  'Row 선택, 다중행 선택 함
                End If

                For i = 0 To .Rows.Fixed - 1
                    .Rows(i).Height = 20
                Next

                .Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter
                .Cols(0).Caption = ""
                .Cols(0).Width = 0
                .Cols(0).Width = 20
                .Cols(0).TextAlign = TextAlignEnum.CenterCenter

                .Cols(1).Caption = "코드"
                .Cols(1).Width = 0
                .Cols(1).Width = 50
                .Cols(1).TextAlign = TextAlignEnum.CenterCenter
                .Cols(2).Caption = "명칭"
                .Cols(2).Width = 0
                .Cols(2).Width = 50
                .Cols(2).TextAlign = TextAlignEnum.CenterCenter
            End With

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[sbGridInitSetting" & ucME)
        End Try
    End Sub

    ''' <summary>
    ''' Optional per-column settings read by sbGridInitSetting(dsResult). The arrays are indexed by
    ''' data column, so when given they must cover every column of the result.
    ''' </summary>
    Friend GridHeadTitle() As String
    Friend GridColSize() As Integer
    Friend GridColVisible() As Boolean
    ''' <summary>
    ''' GridTreeFind makes the rows an outline keyed on column 3, GridTreeExpand sets how deep nodes
    ''' open, and GridTreeColor enables row coloring from column 4.
    ''' </summary>
    Friend GridTreeFind As Boolean
    Friend GridTreeExpand As Integer
    Friend GridTreeColor As Boolean
    Friend GridTextAlignEnum() As C1.Win.C1FlexGrid.TextAlignEnum
    Friend AutoWidth As Boolean
    ''' <summary>
    ''' Form size captured at the end of Load.
    ''' </summary>
    Friend OldSize As System.Drawing.Size
    ''' <summary>
    ''' 그리드 초기화
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub sbGridInitSetting(ByVal dsResult As System.Data.DataSet)
        Try
            Dim i As Integer

            '단일행, 단일열 선택
            With grdData
                .Font = New Font("돋움", 9)                                         '폰트
                .Styles.Fixed.BackColor = System.Drawing.Color.FromArgb(159, 159, 159) '고정색설정
                .Styles.Fixed.ForeColor = System.Drawing.Color.White               '고정색설정
                .Styles.EmptyArea.BackColor = System.Drawing.Color.White            'Empty영역 배경색설정
                .Styles.Frozen.BackColor = System.Drawing.Color.White               '고정칼럼색설정
                .AllowDragging = AllowDraggingEnum.None                             '칼럼 Drag 불가
                .KeyActionEnter = KeyActionEnum.None                                'Enter키
                .KeyActionTab = KeyActionEnum.None                                  'Tab키
                .AllowEditing = False                                               'Edit불가
                .Rows.DefaultSize = 26                                              '행간격
                .BorderStyle = Util.BaseControls.BorderStyleEnum.None               'Border설정
                .Cols.Frozen = 0                                                    '칼럼 고정
                .Rows.Fixed = 1                                                     '행수 변경
                .Cols.Fixed = 1                                                     '열수 변경
                .Rows.Count = 1                                                     '행수 변경
                ' For example, a result with four columns gives five grid columns, and grid column
                ' n shows data column n - 1.
                .Cols.Count = dsResult.Tables(0).Columns.Count + 1                  '열수 변경 (Data칼럼수 + 1)

                If YN_MultiRowSel = False Then
                    .SelectionMode = SelectionModeEnum.Row      'Row 선택, 다중행 선택 안함
                Else
                    .SelectionMode = SelectionModeEnum.ListBox  'Row 선택, 다중행 선택 함
                End If

                If bAutoGridSize Then
                    .AllowResizing = AllowResizingEnum.Columns   'Resizing 가능
                End If

                For i = 0 To .Rows.Fixed - 1
                    .Rows(i).Height = 30
                Next

                .Styles.Fixed.TextAlign = TextAlignEnum.CenterCenter
                .Cols(0).Caption = ""
                .Cols(0).Width = 0
                .Cols(0).TextAlign = TextAlignEnum.CenterCenter

                For i = 0 To dsResult.Tables(0).Columns.Count - 1
                    If GridHeadTitle Is Nothing Then
                        ' Without GridHeadTitle, the database column name becomes the caption.
                        .Cols(i + 1).Caption = dsResult.Tables(0).Columns(i).ColumnName        '칼럼헤더명 설정
                    Else
                        .Cols(i + 1).Caption = GridHeadTitle(i)        '칼럼헤더명 설정
                    End If
                    If GridTextAlignEnum Is Nothing Then
                        '정렬..숫자형은 오른쪽, 나머지 왼쪽
                        If dsResult.Tables(0).Columns(i).DataType Is GetType(Int32) Then
                            .Cols(i + 1).TextAlign = TextAlignEnum.RightCenter
                        ElseIf dsResult.Tables(0).Columns(i).DataType Is GetType(System.Decimal) Then
                            .Cols(i + 1).TextAlign = TextAlignEnum.RightCenter
                        ElseIf dsResult.Tables(0).Columns(i).DataType Is GetType(System.Double) Then
                            .Cols(i + 1).TextAlign = TextAlignEnum.RightCenter
                        ElseIf dsResult.Tables(0).Columns(i).DataType Is GetType(System.Int64) Then
                            .Cols(i + 1).TextAlign = TextAlignEnum.RightCenter
                        Else
                            .Cols(i + 1).TextAlign = TextAlignEnum.LeftCenter
                        End If
                    Else
                        .Cols(i + 1).TextAlign = GridTextAlignEnum(i)
                    End If
                    If bAutoGridSize Then
                        .Cols(i + 1).Width = 50
                        .Cols(i + 1).AllowResizing = True
                    Else
                        ' With sizes given, GridColSize(i) sets each width, and this method does
                        ' not turn on user resizing.
                        .Cols(i + 1).Width = GridColSize(i)
                    End If
                    If Not GridColVisible Is Nothing Then .Cols(i + 1).Visible = GridColVisible(i)
                    If Not GridColDataType Is Nothing Then .Cols(i + 1).DataType = GridColDataType(i)
                    If Not GridColFormat Is Nothing Then .Cols(i + 1).Format = GridColFormat(i)
                Next

            End With

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[sbGridInitSetting" & ucME)
        End Try
    End Sub

    '<기능> : SelectData시 LoopData제거
    Private Sub sbGridRemoveSetting()
        ' Drops all data rows and selects the header row, which puts DataBindtoGrid back into its
        ' fill-from-top mode.
        Try
            grdData.Rows.Count = grdData.Rows.Fixed
            grdData.Select(grdData.Rows.Fixed - 1, 0)
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[sbGridRemoveSetting" & ucME)
        End Try
    End Sub

    '<기능> : Header Data조회
    Private Sub SelectData()
        ' Runs a full search. A count query rebuilds the page list and navigation buttons, then a
        ' row query fetches the current page, which is bound to the grid before OK, find-next and
        ' gridCount are updated. The page count ends up in iSelPageCount.
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim dsResult As New System.Data.DataSet
            Dim i As Integer = 0
            Dim icount As Integer = 0
            Dim LoginWin As String

            ' A LoginWin set on the form overrides the client's default connection info.
            If _LoginWin <> "" Then
                LoginWin = _LoginWin
            Else
                LoginWin = AuthClient.CD_DBINFO
            End If

            ' With no procedure name nothing is queried, icount stays 0, and iSelPageCount is
            ' reset to 0.
            If strSpName <> "" Then
                'Page수 설정
                If SelectDB = "TELTAVAN" Then

                    ' Count query: sTYPE is still "C" here, and the first cell of the first
                    ' returned row is read as the total row count. The last argument is empty in
                    ' this branch, while the other branch passes SelectDB.
                    _Czz_Biz_Select.SelectData(LoginWin, _
                                                dsResult, _
                                                "", _
                                                Czz_Parameters1.CreateParameters(True, False, False, False, False, False), _
                                                strSpName, _
                                                "")

                    Me.cboPgNum.Items.Clear()
                    Me.tspPgNum.Items.Clear()
                    Dim PageSize As Integer
                    ' No rows means a total of zero. A non-numeric first cell makes Integer.Parse
                    ' throw, and the catch shows the error.
                    If dsResult.Tables(0).Rows.Count = 0 Then
                        PageSize = 0
                    Else
                        PageSize = Integer.Parse(CStr(dsResult.Tables(0).Rows(0).Item(0)))
                    End If

                    Me.cboPgNum.Items.Clear()
                    Me.tspPgNum.Items.Clear()

                    ' 기본 pagesize로 나눈다.
                    If PageSize Mod DialogNumberOfDataOnGrid = 0 Then
                        ' Rounds the page count up by hand. For example, 45 rows at 10 per page
                        ' gives 45 Mod 10 = 5, so Truncate(4.5) + 1 gives 5 pages; 40 rows give
                        ' exactly 4. A page size of 0 makes Mod throw.
                        icount = PageSize / DialogNumberOfDataOnGrid
                    Else
                        icount = Math.Truncate(PageSize / DialogNumberOfDataOnGrid)
                        icount = icount + 1
                    End If
                    For i = 1 To icount
                        Me.cboPgNum.Items.Add(i.ToString)
                        Me.tspPgNum.Items.Add(i.ToString)
                        Me.tspPgNum.Items(i - 1).AutoToolTip = False

                        If i = 1 Then
                            Me.tspPgNum.Items(i - 1).Font = New Font("돋움", 9, FontStyle.Bold)
                        Else
                            Me.tspPgNum.Items(i - 1).Font = New Font("돋움", 9, FontStyle.Regular)
                        End If

                        ' Only the first ten page numbers are visible; later ones stay hidden
                        ' until paging rebuilds the strip.
                        If i > 10 Then
                            Me.tspPgNum.Items(i - 1).Visible = False
                        End If
                    Next

                    If icount <> 0 Then
                        ' Raises cboPgNum_SelectedIndexChanged. Unless iSelPageNo is already 1,
                        ' that handler sets it to 1 and runs SelectPage before the row query
                        ' below, so a new search always lands on page 1.
                        Me.cboPgNum.SelectedIndex = 0
                        Me.btnNext.Enabled = True
                        Me.btnPrev.Enabled = True
                        Me.btnTop.Enabled = True
                        Me.btnBottom.Enabled = True
                        Me.cboPgNum.Enabled = True

                    Else
                        ' With zero pages, a single "1" entry is shown and navigation is disabled;
                        ' SelectedIndex is not set, so no page reload is raised.
                        Me.cboPgNum.Items.Add("1")
                        Me.tspPgNum.Items.Add("1")
                        Me.btnNext.Enabled = False
                        Me.btnPrev.Enabled = False
                        Me.btnTop.Enabled = False
                        Me.btnBottom.Enabled = False
                        Me.cboPgNum.Enabled = False
                    End If

                    'ComboBox에서 Page선택
                    sTYPE = "L"
                    dsResult = New System.Data.DataSet
                    ' Row query for iSelPageNo. sTYPE goes back to "C" right after, so the next
                    ' SelectData starts with a count.
                    _Czz_Biz_Select.SelectData(LoginWin, _
                                               dsResult, _
                                               "", _
                                               Czz_Parameters1.CreateParameters(True, False, False, False, False, False), _
                                               strSpName, _
                                               "")
                    sTYPE = "C"

                Else
                    ' Same sequence as the branch above, except that SelectDB is passed to each
                    ' query.
                    _Czz_Biz_Select.SelectData(LoginWin, _
                                               dsResult, _
                                               "", _
                                               Czz_Parameters1.CreateParameters(True, False, False, False, False, False), _
                                               strSpName, _
                                               SelectDB)

                    Me.cboPgNum.Items.Clear()
                    Me.tspPgNum.Items.Clear()
                    Dim PageSize As Integer
                    If dsResult.Tables(0).Rows.Count = 0 Then
                        PageSize = 0
                    Else
                        PageSize = Integer.Parse(CStr(dsResult.Tables(0).Rows(0).Item(0)))
                    End If
                    ' 기본 pagesize로 나눈다.
                    If PageSize Mod DialogNumberOfDataOnGrid = 0 Then
                        icount = PageSize / DialogNumberOfDataOnGrid
                    Else
                        icount = Math.Truncate(PageSize / DialogNumberOfDataOnGrid)
                        icount = icount + 1
                    End If
                    For i = 1 To icount
                        Me.cboPgNum.Items.Add(i.ToString)
                        Me.tspPgNum.Items.Add(i.ToString)
                        Me.tspPgNum.Items(i - 1).AutoToolTip = False

                        If i = 1 Then
                            Me.tspPgNum.Items(i - 1).Font = New Font("돋움", 9, FontStyle.Bold)
                        Else
                            Me.tspPgNum.Items(i - 1).Font = New Font("돋움", 9, FontStyle.Regular)
                        End If

                        If i > 10 Then
                            Me.tspPgNum.Items(i - 1).Visible = False
                        End If
                    Next

                    If icount <> 0 Then
                        Me.cboPgNum.SelectedIndex = 0
                        Me.btnNext.Enabled = True
                        Me.btnPrev.Enabled = True
                        Me.btnTop.Enabled = True
                        Me.btnBottom.Enabled = True
                        Me.cboPgNum.Enabled = True

                    Else
                        Me.cboPgNum.Items.Add("1")
                        Me.tspPgNum.Items.Add("1")
                        Me.btnNext.Enabled = False
                        Me.btnPrev.Enabled = False
                        Me.btnTop.Enabled = False
                        Me.btnBottom.Enabled = False
                        Me.cboPgNum.Enabled = False
                    End If


                    'ComboBox에서 Page선택
                    sTYPE = "L"
                    dsResult = New System.Data.DataSet
                    _Czz_Biz_Select.SelectData(LoginWin, _
                                               dsResult, _
                                               "", _
                                               Czz_Parameters1.CreateParameters(True, False, False, False, False, False), _
                                               strSpName, _
                                               SelectDB)
                    sTYPE = "C"
                End If

                ' Binding happens only when rows came back; an empty result leaves the grid as it
                ' is and returns focus to the search box.
                If dsResult.Tables(0).Rows.Count > 0 Then
                    ' A fresh search clears the grid first. During find-next the old rows stay,
                    ' and the new rows are appended after them.
                    If Len(strFindNext.Trim) = 0 Then
                        sbGridRemoveSetting()
                        grdData.Select()
                    End If
                    DataBindtoGrid(dsResult.Tables(0), grdData)
                    If bAutoGridSize Then grdData.AutoSizeCols()

                    btnOk.Enabled = True
                    btnFindNext.Enabled = True
                    gridCount = True

                Else
                    btnOk.Enabled = False
                    btnFindNext.Enabled = False
                    gridCount = False
                    txtFind.Select()
                End If
            End If

            ' Written even when no query ran, so the page buttons always work from the last
            ' computed count.
            iSelPageCount = icount


        Catch ex As Exception
            ' Errors are shown here and are not passed on to the caller.
            Czz_Ctl_Message.DisplayMsg(ex, "[SelectData" & ucME, Me)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Reloads only the rows for iSelPageNo with sTYPE "L", without recounting pages. Every page
    ''' button, combo change and strip click calls it.
    ''' </summary>
    Private Sub SelectPage()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Cleared so the grid is always emptied before the new page is bound, never appended
            ' to.
            strFindNext = ""

            Dim dsResult As New System.Data.DataSet
            Dim i As Integer = 0
            Dim LoginWin As String

            If _LoginWin <> "" Then
                LoginWin = _LoginWin
            Else
                LoginWin = AuthClient.CD_DBINFO
            End If

            If strSpName <> "" Then
                If SelectDB = "TELTAVAN" Then

                    'ComboBox에서 Page선택
                    sTYPE = "L"
                    dsResult = New System.Data.DataSet
                    _Czz_Biz_Select.SelectData(LoginWin, _
                                               dsResult, _
                                               "", _
                                               Czz_Parameters1.CreateParameters(True, False, False, False, False, False), _
                                               strSpName, _
                                               "")
                    sTYPE = "C"

                Else

                    'ComboBox에서 Page선택
                    sTYPE = "L"
                    dsResult = New System.Data.DataSet
                    _Czz_Biz_Select.SelectData(LoginWin, _
                                               dsResult, _
                                               "", _
                                               Czz_Parameters1.CreateParameters(True, False, False, False, False, False), _
                                               strSpName, _
                                               SelectDB)
                    sTYPE = "C"
                End If

                If dsResult.Tables(0).Rows.Count > 0 Then
                    If Len(strFindNext.Trim) = 0 Then
                        sbGridRemoveSetting()
                        grdData.Select()
                    End If
                    DataBindtoGrid(dsResult.Tables(0), grdData)
                    If bAutoGridSize Then grdData.AutoSizeCols()

                    btnOk.Enabled = True
                    btnFindNext.Enabled = True
                    gridCount = True

                Else
                    btnOk.Enabled = False
                    btnFindNext.Enabled = False
                    gridCount = False
                    txtFind.Select()

                End If
            End If
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[SelectData" & ucME, Me)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Copies a DataTable into the grid after its fixed rows and columns, either filling from the
    ''' top or appending below existing data, and mirrors every row into dataDs table 0. The tree
    ''' layout and the find-next state are set afterwards.
    ''' </summary>
    Private Sub DataBindtoGrid(ByVal dt As System.Data.DataTable, ByVal grd As C1.Win.C1FlexGrid.C1FlexGrid)
        Try
            Dim i, i1, i2, fxrowscnt, fxcolscnt, i3 As Integer

            fxrowscnt = grd.Rows.Fixed    '그리드의 고정Row수
            fxcolscnt = grd.Cols.Fixed    '그리드의 고정Col수

            ' Redraw stays off until the end so the grid repaints once. An exception skips the
            ' re-enable and is rethrown with an added message for the caller's catch to show.
            grd.Redraw = False

            '#2010년208월11일 - 오류발견
            i3 = 0
            ' With only the header present, rows are written from the first data row. Otherwise
            ' rows are appended: for example, 11 rows (header plus 10) and 10 new rows give 21
            ' rows, with rows 11 to 20 filled.
            If grd.Rows.Count = fxrowscnt Then
                i3 = fxrowscnt
                grd.Rows.Count = dt.Rows.Count + fxrowscnt  '총ROW수
            Else
                i3 = grd.Rows.Count
                grd.Rows.Count = grd.Rows.Count + dt.Rows.Count  '총ROW수
            End If

            ' i walks the source table from index 0 (as i - fxrowscnt), while i1 walks the grid
            ' rows being filled.
            i = fxrowscnt
            For i1 = i3 To grd.Rows.Count - 1
                For i2 = 0 To fxcolscnt - 1
                    grd(i1, i2) = ""
                Next
                For i2 = 0 To dt.Columns.Count - 1
                    If IsDBNull(dt.Rows(i - fxrowscnt).Item(i2)) Then
                        grd(i1, i2 + fxcolscnt) = ""
                    Else
                        ' CryptCols keys are grid column numbers, so data column 0 is key 1 when
                        ' one fixed column exists.
                        If CryptCols.ContainsKey(i2 + fxcolscnt) Then
                            Select Case CryptCols(i2 + fxcolscnt)
                                Case Czz_Enum_CryptographyType.None '' 없음
                                    ' A column mapped to None shows only the mask text.
                                    grd(i1, i2 + fxcolscnt) = PASSWORDTEXT
                                    '복호화 용도의 DataSet 추가에 따른 복호화작업추가
                                    dataDs.Tables(0).Rows.Add(New Object() {PASSWORDTEXT})
                                Case Czz_Enum_CryptographyType.AES '' AES 알고리즘
                                    ' A column mapped to AES has its stored value decrypted and
                                    ' shown. DBNull cells never reach here because they were
                                    ' blanked above.
                                    Dim tmpDecStr As String = Cryptography.Czz_Lib_Cryptography.GetAESDecrypt(CType(dt.Rows(i - fxrowscnt).Item(i2), String))
                                    grd(i1, i2 + fxcolscnt) = tmpDecStr
                                    '복호화 용도의 DataSet 추가에 따른 복호화작업추가
                                    dataDs.Tables(0).Rows.Add(New Object() {tmpDecStr})
                            End Select
                            ' Skips the plain copy below for this column, so a key mapped to any
                            ' type other than None or AES leaves the cell unwritten.
                            Continue For
                        End If

                        ' Trailing spaces are cut before display.
                        grd(i1, i2 + fxcolscnt) = RTrim(dt.Rows(i - fxrowscnt).Item(i2))
                    End If
                Next
                '복호화 용도의 DataSet 추가
                dataDs.Tables(0).Rows.Add(dt.Rows(i - fxrowscnt).ItemArray)

                i = i + 1
            Next

            ' In tree mode, column 3 holds a depth number, and each row's level is its depth minus
            ' the depth of the first data row. For example, depths 2, 3, 3 give levels 0, 1, 1.
            If GridTreeFind Then
                btnFindNext.Visible = True
                With grdData
                    .Tree.Column = 1
                    .Tree.Style = TreeStyleFlags.Complete
                    For i1 = .Rows.Count - 1 To .Rows.Fixed Step -1
                        .Rows(i1).IsNode = True
                        .Rows(i1).Node.Level = grdData(i1, 3) - grdData(.Rows.Fixed, 3)
                    Next
                End With

                For i1 = grdData.Rows.Count - 1 To grdData.Rows.Fixed Step -1
                    ' Rows at level GridTreeExpand - 2 or shallower are opened; for example,
                    ' GridTreeExpand 3 opens levels 0 and 1.
                    If grdData.Rows(i1).Node.Level <= GridTreeExpand - 2 Then
                        grdData.Rows(i1).Node.Expanded = True
                    Else
                        grdData.Rows(i1).Node.Expanded = False
                    End If
                Next

                sbGridColoring()
            End If

            ' After every bind, find-next is turned off in tree mode and on otherwise.
            If GridTreeFind = True Then
                btnFindNext.Enabled = False
            Else
                btnFindNext.Enabled = True
            End If

            grdData.Redraw = True

        Catch ex As Exception
            Throw New Exception("Data를 화면에 Display 중 오류가 발생하였습니다.[DataBindtoGrid]", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills paramDs from the metadata query that Czz_Parameters builds with strSpName;
    ''' sbFormInitSetting1 reads the result. Errors are rethrown to the caller tagged with this
    ''' form.
    ''' </summary>
    Private Sub SelectParameterData()
        Try
            Me.Cursor = Cursors.WaitCursor

            'Parameter설정
            Dim ss As String() = New String() {Czz_Parameters.CreateParameters(True, False, False, False, False, False)}

            _Czz_Biz_Select.SelectData(AuthClient.CD_DBINFO, _
                                       paramDs, _
                                       "", _
                                       ss, _
                                       SelectDB)

        Catch ex As Exception
            Throw New Exception("[SelectData" & ucME, ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Colors a whole data row, from column 1 to the last, when its column 4 holds "Y"; does
    ''' nothing unless GridTreeColor is set.
    ''' </summary>
    Private Sub sbGridColoring()
        Try
            If GridTreeColor = False Then Exit Sub
            Dim i As Integer

            ' Walks the data rows bottom-up; with only the header present, nothing happens.
            If grdData.Rows.Count > grdData.Rows.Fixed Then
                For i = grdData.Rows.Count - 1 To grdData.Rows.Fixed Step -1 '전행을 차례로 처리
                    If grdData(i, 4) = "Y" Then '그룹코드이면 
                        '그룹코드이면 배경색을 노란색으로 지정 
                        grdData.GetCellRange(i, 1, i, grdData.Cols.Count - 1).StyleNew.BackColor = Milaria.Library.MilariaColor.GridGangJoColor
                    End If
                Next i
            End If

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[sbGridColoring" & ucME)
        End Try
    End Sub

#End Region

#Region " COMPONENT 이벤트 메서드 정의 "
    ''' <summary>
    ''' Sets the form height to fit one page of rows: 35, plus 26 per row (the default row height),
    ''' plus the top panel, wj and the pager, plus 15 when the visible columns are wider than the
    ''' grid. For example, 10 rows give 295 plus the panel heights.
    ''' </summary>
    Private Sub grdData_AfterResizeColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles grdData.AfterResizeColumn
        Dim tH As Integer = 0
        Dim i As Integer = 0
        For i = 0 To grdData.Cols.Count - 1
            If grdData.Cols(i).Visible Then
                tH = tH + grdData.Cols(i).Width
            End If
        Next
        Dim tt As Integer
        If grdData.Width >= tH Then
            tt = 0
        Else
            tt = 15
        End If

        Me.Height = 35 + DialogNumberOfDataOnGrid * 26 + _
                    pnlTop.Height + wj.Height + pnlPager.Height + tt
    End Sub

    ''' <summary>
    ''' On OK, returns the selected rows to the opener; any other result leaves CFResultDataTB
    ''' untouched.
    ''' </summary>
    Private Sub Czz_Ctl_DBPGCodeFind_Dlg_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If DialogResult = System.Windows.Forms.DialogResult.OK Then
            If grdData.Selection.r1 >= 0 Then
                Dim item As Integer
                Dim dCol As DataColumn
                Dim row As Integer
                Dim col As Integer
                Dim dr As DataRow = dataDs.Tables(0).Rows(0)

                ' The result table gets the first arrList.Count columns of dataDs table 0, with
                ' names and types copied, so btnOK_Click must already have filled arrList.
                dxOpener.CFResultDataTB.Columns.Clear()

                For col = 0 To dxOpener.arrList.Count - 1
                    dCol = New DataColumn
                    dCol.ColumnName = dataDs.Tables(0).Columns(col).ColumnName
                    dCol.DataType = dataDs.Tables(0).Columns(col).DataType
                    dxOpener.CFResultDataTB.Columns.Add(dCol)
                Next

                item = 0

                ' The n-th selected grid row is paired with the n-th row of dataDs. That row's
                ' first columns are overwritten with the grid text before it is imported.
                For row = 0 To grdData.Rows.Count - 1
                    If grdData.Rows(row).Selected = True Then
                        dr = dataDs.Tables(0).Rows(item) '복호화관련 객체를 가져오게 한다.
                        item = item + 1
                        '코드
                        For col = 0 To dxOpener.arrList.Count - 1
                            ' Grid column col + 1 holds data column col because of the one fixed
                            ' column.
                            dr(col) = grdData(row, col + 1).ToString
                        Next

                        '복호화상태의 datarow를 복사한다.
                        dxOpener.CFResultDataTB.ImportRow(dr)
                    End If
                Next

            End If
        ElseIf DialogResult = System.Windows.Forms.DialogResult.No Then
        ElseIf DialogResult = System.Windows.Forms.DialogResult.Cancel Then
        End If
    End Sub

    ''' <summary>
    ''' A double-click confirms only when data rows exist.
    ''' </summary>
    Private Sub grdData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdData.DoubleClick
        If grdData.Rows.Count > grdData.Rows.Fixed Then
            btnOK_Click(Nothing, Nothing)
        End If
    End Sub

    '----------------------------------------------------------
    '<프로그램 설명> 
    '본 Form의 사용자 Object의 이벤트를 관리한다.
    '----------------------------------------------------------
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        '선택Data넘기기
        dxOpener.arrList.Clear()
        ' With no data rows, the dialog closes as Cancel instead of OK.
        If grdData.Rows.Count <= grdData.Rows.Fixed Then
            DialogResult = Windows.Forms.DialogResult.Cancel '7/15/2008
        Else
            ' The current row's values from every data column, in grid order, become the opener's
            ' arrList.
            For i As Integer = 1 To grdData.Cols.Count - 1
                dxOpener.arrList.Add(grdData(grdData.Row, i))
            Next
            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Starts a fresh search: upper-cases the box, records the option and term the parameters read,
    ''' and clears the grid. With IsUseIndispensable on, fewer than two characters stop it before
    ''' the query.
    ''' </summary>
    Private Sub btnFindCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindCode.Click
        'Data얻어오기
        txtFind.Text = txtFind.Text.ToUpper
        strFindText = txtFind.Text.Trim
        nTyGubun = cboFind.SelectedIndex + 1
        strFindNext = ""
        strPreValue = txtFind.Text

        sbGridRemoveSetting()

        If IsUseIndispensable Then
            If txtFind.Text.Length < 2 Then
                Czz_Ctl_Message.DisplayMsg("검색값을 두글자 이상 압력 하세요.", MsgBoxType_enum.Exclamation)
                Exit Sub
            End If
        End If

        SelectData()

    End Sub

    ''' <summary>
    ''' Loads more rows after the last one shown. When at least one data row exists, strFindNext is
    ''' taken from the last row, so SelectData appends instead of clearing.
    ''' </summary>
    Private Sub btnFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindNext.Click
        'Data얻어오기

        If IsUseIndispensable Then
            If txtFind.Text.Length < 2 Then
                Czz_Ctl_Message.DisplayMsg("검색값을 두글자 이상 압력 하세요.", MsgBoxType_enum.Exclamation)
                Exit Sub
            End If
        End If

        If grdData.Rows.Count > grdData.Rows.Fixed Then
            ' Option 1 takes column 1 alone; otherwise column nTyGubun is joined with column 1,
            ' e.g. "ABC" and "12" give "ABC12".
            If nTyGubun = 1 Then
                strFindNext = grdData(grdData.Rows.Count - 1, nTyGubun)
            Else 'Code는 문자+숫자로 혼용되므로 
                strFindNext = grdData(grdData.Rows.Count - 1, nTyGubun) + grdData(grdData.Rows.Count - 1, 1)
            End If
        End If

        SelectData()

    End Sub

    Private Sub grdData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdData.KeyDown
        ' Enter confirms and Escape cancels from the grid, the same keys txtFind_KeyDown uses.
        If e.KeyData = Keys.Enter Then
            btnOK_Click(sender, e)
        ElseIf e.KeyData = Keys.Escape Then
            btnCancel_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Text at the last search; on Enter it decides between confirming and searching again.
    ''' </summary>
    Public strPreValue As String = ""
    Private Sub txtFind_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFind.KeyDown
        If e.KeyData = Keys.Enter Then
            ' Unchanged text confirms the current row; edited text runs a new search.
            If strPreValue = txtFind.Text Then
                btnOK_Click(sender, e)
            Else
                btnFindCode_Click(sender, e)
            End If
        ElseIf e.KeyData = Keys.Down Then
            ' Down moves the grid cursor while a further data row exists, and the key is
            ' suppressed so the caret stays at the end of the text.
            If grdData.Row + 1 <= (grdData.Rows.Count - grdData.Rows.Fixed) Then
                grdData.Row = grdData.Row + 1
                e.SuppressKeyPress = True        '커서 이동 방지
                txtFind.SelectionStart = txtFind.TextLength
            End If
        ElseIf e.KeyData = Keys.Up Then
            ' Up stops at the first data row and never moves onto the header.
            If grdData.Row - 1 >= grdData.Rows.Fixed Then
                grdData.Row = grdData.Row - 1
                txtFind.Focus()
                e.SuppressKeyPress = True        '커서 이동 방지
                txtFind.SelectionStart = txtFind.TextLength + 1
            End If
        ElseIf e.KeyData = Keys.Escape Then
            btnCancel_Click(sender, e)
        End If
    End Sub

    Private Sub cboFind_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFind.SelectedIndexChanged
        ' Applies the IME mode for the chosen option and clears the grid, so old results are not
        ' mixed with the new option.
        txtFind.ImeMode = _FindCondition(cboFind.SelectedIndex)
        sbGridRemoveSetting()
    End Sub

    ''' <summary>
    ''' Jumps to page 1 and rebuilds the strip as the first group: ten pages when more than nine
    ''' exist, otherwise all of them, with page 1 bold.
    ''' </summary>
    Private Sub btnTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTop.Click
        Dim i As Int32
        Me.cboPgNum.Items.Clear()
        Me.tspPgNum.Items.Clear()

        If Me.iSelPageCount > 9 Then
            For i = 1 To 10
                Me.cboPgNum.Items.Add(i.ToString)
                Me.tspPgNum.Items.Add(i.ToString)
                Me.tspPgNum.Items(i - 1).AutoToolTip = False

                If i = 1 Then
                    Me.tspPgNum.Items(i - 1).Font = New Font("돋움", 9, FontStyle.Bold)
                Else
                    Me.tspPgNum.Items(i - 1).Font = New Font("돋움", 9, FontStyle.Regular)
                End If
                If i > 10 Then
                    Me.tspPgNum.Items(i - 1).Visible = False
                End If
            Next
        Else
            For i = 1 To Me.iSelPageCount
                Me.cboPgNum.Items.Add(i.ToString)
                Me.tspPgNum.Items.Add(i.ToString)
                Me.tspPgNum.Items(i - 1).AutoToolTip = False

                If i = 1 Then
                    Me.tspPgNum.Items(i - 1).Font = New Font("돋움", 9, FontStyle.Bold)
                Else
                    Me.tspPgNum.Items(i - 1).Font = New Font("돋움", 9, FontStyle.Regular)
                End If
            Next
        End If
        Me.iSelPageNo = 1
        SelectPage()
    End Sub

    ''' <summary>
    ''' ipageset starts at 0 and only matters in the page-1 case, which re-bolds item 0, unbolds
    ''' item 1 and runs no query.
    ''' </summary>
    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        Dim i As Int32
        Dim ipageset As Int32
        If Me.iSelPageNo = 1 Then
            If Me.tspPgNum.Items.Count > ipageset + 1 Then
                Me.tspPgNum.Items(ipageset + 1).Font = New Font("돋움", 9, FontStyle.Regular)
            End If
            Me.tspPgNum.Items(ipageset).Font = New Font("돋움", 9, FontStyle.Bold)
            Exit Sub
        End If

        ' The page's index within its ten-page group; 0 means the current page opens a group. For
        ' example, at page 11 the previous group is rebuilt as items 1 to 10, with 10 bold.
        ipageset = (Me.iSelPageNo - 1) Mod 10
        If ipageset = 0 Then
            Me.cboPgNum.Items.Clear()
            Me.tspPgNum.Items.Clear()

            For i = 1 To 10
                Me.cboPgNum.Items.Add((i + Me.iSelPageNo - 11).ToString)
                Me.tspPgNum.Items.Add((i + Me.iSelPageNo - 11).ToString)
                Me.tspPgNum.Items(i - 1).AutoToolTip = False

                If i = 10 Then
                    Me.tspPgNum.Items(i - 1).Font = New Font("돋움", 9, FontStyle.Bold)
                Else
                    Me.tspPgNum.Items(i - 1).Font = New Font("돋움", 9, FontStyle.Regular)
                End If
            Next
        Else
            ' Within a group, the bold moves one item left. For example, at page 14, ipageset 3
            ' becomes 2, item 3 (page 14) turns regular and item 2 (page 13) turns bold.
            ipageset = ipageset - 1
            Me.tspPgNum.Items(ipageset + 1).Font = New Font("돋움", 9, FontStyle.Regular)
            Me.tspPgNum.Items(ipageset).Font = New Font("돋움", 9, FontStyle.Bold)
        End If
        Me.iSelPageNo = Me.iSelPageNo - 1
        SelectPage()
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim i As Int32, icount As Int32
        Dim ipageset As Int32
        ' Nothing happens on the last page.
        If Me.iSelPageNo + 1 > Me.iSelPageCount Then
            Exit Sub
        End If

        ' 0 means the current page ends a group, e.g. page 10 or 20, so the strip is rebuilt with
        ' the next pages.
        ipageset = (Me.iSelPageNo Mod 10)

        If ipageset = 0 Then
            ' For example, page 10 of 23 shows pages 11 to 20, while page 20 of 23 shows only 21
            ' to 23.
            If Me.iSelPageNo + 10 > Me.iSelPageCount Then
                icount = Me.iSelPageCount - Me.iSelPageNo
            Else
                icount = 10
            End If

            Me.cboPgNum.Items.Clear()
            Me.tspPgNum.Items.Clear()
            For i = 1 To icount
                Me.cboPgNum.Items.Add((i + Me.iSelPageNo).ToString)
                Me.tspPgNum.Items.Add((i + Me.iSelPageNo).ToString)
                Me.tspPgNum.Items(i - 1).AutoToolTip = False

                If i = 1 Then
                    Me.tspPgNum.Items(i - 1).Font = New Font("돋움", 9, FontStyle.Bold)
                Else
                    Me.tspPgNum.Items(i - 1).Font = New Font("돋움", 9, FontStyle.Regular)
                End If
            Next
        Else
            ' Within a group, the bold moves one item right. For example, at page 3, ipageset is
            ' 3, item 2 (page 3) turns regular and item 3 (page 4) turns bold.
            Me.tspPgNum.Items(ipageset - 1).Font = New Font("돋움", 9, FontStyle.Regular)
            Me.tspPgNum.Items(ipageset).Font = New Font("돋움", 9, FontStyle.Bold)
        End If

        Me.iSelPageNo = Me.iSelPageNo + 1
        SelectPage()
    End Sub

    Private Sub BtnBottom_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBottom.Click
        Dim i As Int32
        Dim ipageset As Int32

        ' Size of the last group: 23 pages give 3 (pages 21 to 23) and 20 pages give 10 (pages 11
        ' to 20). Zero pages build no items and set page 0.
        ipageset = Me.iSelPageCount Mod 10
        If ipageset = 0 AndAlso Me.iSelPageCount > 0 Then ipageset = 10
        Me.cboPgNum.Items.Clear()
        Me.tspPgNum.Items.Clear()

        For i = 1 To ipageset
            Me.cboPgNum.Items.Add((Me.iSelPageCount - ipageset + i).ToString)
            Me.tspPgNum.Items.Add((Me.iSelPageCount - ipageset + i).ToString)
            Me.tspPgNum.Items(i - 1).AutoToolTip = False

            If i = ipageset Then
                Me.tspPgNum.Items(i - 1).Font = New Font("돋움", 9, FontStyle.Bold)
            Else
                Me.tspPgNum.Items(i - 1).Font = New Font("돋움", 9, FontStyle.Regular)
            End If
        Next
        Me.iSelPageNo = Me.iSelPageCount
        SelectPage()
    End Sub

    Private Sub cboPgNum_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPgNum.SelectedIndexChanged
        ' Skips the reload when staying on page 1; this is how the SelectedIndex = 0 resets in
        ' Load and SelectData avoid a second query.
        If Me.iSelPageNo = 1 And Me.iSelPageNo = Integer.Parse(Me.cboPgNum.SelectedItem) Then Exit Sub
        Me.iSelPageNo = Integer.Parse(Me.cboPgNum.SelectedItem)
        SelectPage()
    End Sub

    Private Sub pnlTop_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlTop.MouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Adding the stored negated press offset to the current mouse position gives the drag
            ' distance. For example, pressed at (30, 5) and now at (40, 8), the form moves by (10,
            ' 3).
            Me.Location = New Point(Me.Location.X + (Me.mCurrentPosition.X + e.X), Me.Location.Y + (Me.mCurrentPosition.Y + e.Y))
        End If
        MyBase.OnMouseMove(e)
    End Sub

    ''' <summary>
    ''' This and the hover and leave pairs below only swap button images.
    ''' </summary>
    Private Sub btnExit_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.MouseHover
        btnExit.BackgroundImage = My.Resources.ResourceFind.버튼_팝업_닫기_오버
    End Sub
    Private Sub btnExit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.MouseLeave
        btnExit.BackgroundImage = My.Resources.ResourceFind.버튼_팝업_닫기
    End Sub

    Private Sub btnFindCode_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindCode.MouseHover
        btnFindCode.BackgroundImage = My.Resources.ResourceFind.버튼_팝업_검색하기_오버
    End Sub
    Private Sub btnFindCode_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFindCode.MouseLeave
        btnFindCode.BackgroundImage = My.Resources.ResourceFind.버튼_팝업_검색하기
    End Sub

    Private Sub btnTop_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTop.MouseHover
        btnTop.Image = My.Resources.ResourceFind.버튼_페이지전환_좌1_오버
    End Sub
    Private Sub btnTop_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTop.MouseLeave
        btnTop.Image = My.Resources.ResourceFind.버튼_페이지전환_좌1
    End Sub
    Private Sub btnPrev_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrev.MouseHover
        btnPrev.Image = My.Resources.ResourceFind.버튼_페이지전환_좌2_오버
    End Sub
    Private Sub btnPrev_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrev.MouseLeave
        btnPrev.Image = My.Resources.ResourceFind.버튼_페이지전환_좌2
    End Sub

    Private Sub btnNext_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.MouseHover
        btnNext.Image = My.Resources.ResourceFind.버튼_페이지전환_우2_오버
    End Sub
    Private Sub btnNext_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.MouseLeave
        btnNext.Image = My.Resources.ResourceFind.버튼_페이지전환_우2
    End Sub
    Private Sub btnBottom_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBottom.MouseHover
        btnBottom.Image = My.Resources.ResourceFind.버튼_페이지전환_우1_오버
    End Sub
    Private Sub btnBottom_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBottom.MouseLeave
        btnBottom.Image = My.Resources.ResourceFind.버튼_페이지전환_우1
    End Sub

    Private Sub btnCancel_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.MouseHover
        btnCancel.BackgroundImage = My.Resources.ResourceFind.버튼_팝업_취소_오버
    End Sub
    Private Sub btnCancel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.MouseLeave
        btnCancel.BackgroundImage = My.Resources.ResourceFind.버튼_팝업_취소
    End Sub
    Private Sub btnOK_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.MouseHover
        btnOk.BackgroundImage = My.Resources.ResourceFind.버튼_팝업_확인_오버
    End Sub
    Private Sub btnOK_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.MouseLeave
        btnOk.BackgroundImage = My.Resources.ResourceFind.버튼_팝업_확인
    End Sub

    ''' <summary>
    ''' Fits the middle panel to the page strip and sizes pnlPage around it; pnlPage_SizeChanged
    ''' then centers it.
    ''' </summary>
    Private Sub tspPgNum_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tspPgNum.SizeChanged
        pnlPageCenter.Width = tspPgNum.Width - 1
        pnlPage.Width = pnlPageCenter.Width + pnlPageLeft.Width + pnlPageRight.Width
    End Sub

    Private Sub pnlPage_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlPage.SizeChanged
        ' Centers pnlPage horizontally in the pager; for example, a pager 400 wide and a page
        ' panel 200 wide give x = 100.
        pnlPage.Location = New Point((pnlPager.Width - pnlPage.Width) / 2, pnlPage.Location.Y)
    End Sub

    ''' <summary>
    ''' Loads the clicked page directly, then makes only the clicked item bold.
    ''' </summary>
    Private Sub tspPgNum_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tspPgNum.ItemClicked
        iSelPageNo = CInt(e.ClickedItem.Text)

        SelectPage()

        For i As Int32 = 0 To tspPgNum.Items.Count - 1
            tspPgNum.Items(i).Font = New Font("돋움", 9, FontStyle.Regular)
        Next

        e.ClickedItem.Font = New Font("돋움", 9, FontStyle.Bold)
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub cboLineCount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboLineCount.KeyDown
        If e.KeyData = Keys.Escape Then
            btnCancel_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Each pick resets the form to the size from Load and sets the page size before running a full
    ''' search. Index 1 uses 65530 rows per page, and every choice except index 2 widens the form by
    ''' 18.
    ''' </summary>
    Private Sub cboLineCount_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLineCount.SelectedIndexChanged
        If cboLineCount.SelectedIndex = 0 Then
            Exit Sub
        End If
        If cboLineCount.SelectedIndex = 1 Then
            Me.Size = OldSize
            Me.Size = New System.Drawing.Size(Me.Size.Width + 18, Me.Size.Height)
            DialogNumberOfDataOnGrid = 65530
            SelectData()
        ElseIf cboLineCount.SelectedIndex = 2 Then
            Me.Size = OldSize
            DialogNumberOfDataOnGrid = 10
            SelectData()
        ElseIf cboLineCount.SelectedIndex = 3 Then
            Me.Size = OldSize
            Me.Size = New System.Drawing.Size(Me.Size.Width + 18, Me.Size.Height)
            DialogNumberOfDataOnGrid = 20
            SelectData()
        ElseIf cboLineCount.SelectedIndex = 4 Then
            Me.Size = OldSize
            Me.Size = New System.Drawing.Size(Me.Size.Width + 18, Me.Size.Height)
            DialogNumberOfDataOnGrid = 30
            SelectData()
        ElseIf cboLineCount.SelectedIndex = 5 Then
            Me.Size = OldSize
            Me.Size = New System.Drawing.Size(Me.Size.Width + 18, Me.Size.Height)
            DialogNumberOfDataOnGrid = 40
            SelectData()
        ElseIf cboLineCount.SelectedIndex = 6 Then
            Me.Size = OldSize
            Me.Size = New System.Drawing.Size(Me.Size.Width + 18, Me.Size.Height)
            DialogNumberOfDataOnGrid = 50
            SelectData()
        End If

    End Sub

    Private Sub Chk_UsedYN_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_UsedYN.CheckedChanged
        'Data얻어오기
        txtFind.Text = txtFind.Text.ToUpper
        strFindText = txtFind.Text.Trim
        nTyGubun = cboFind.SelectedIndex + 1
        strFindNext = ""
        strPreValue = txtFind.Text

        sbGridRemoveSetting()

        If IsUseIndispensable Then
            If txtFind.Text.Length < 2 Then
                Czz_Ctl_Message.DisplayMsg("검색값을 두글자 이상 압력 하세요.", MsgBoxType_enum.Exclamation)
                Exit Sub
            End If
        End If

        SelectData()
    End Sub
#End Region

#Region " 사용자 정의 메서드, 속성 "
    Public DialogNumberOfDataOnGrid As Integer
    Public Dialog As Integer
    Public iSelPageNo As Integer = 0        '페이징버튼에 따른 페이지번호
    Public iSelPageCount As Integer = 0     '총 페이지 수
    Private sTYPE As String = "C"

    ''' <summary>
    ''' Maps a grid column number to a crypto type; DataBindtoGrid reads it for each non-null cell.
    ''' </summary>
    Public CryptCols As New Dictionary(Of Integer, Czz_Enum_CryptographyType)

    Public Property FrDate() As String
        Get
            Return Fr_Date.TextInCalendar
        End Get
        Set(ByVal value As String)
            Fr_Date.TextInCalendar = value
        End Set
    End Property

    Public Property ToDate() As String
        Get
            Return To_Date.TextInCalendar
        End Get
        Set(ByVal value As String)
            To_Date.TextInCalendar = value
        End Set
    End Property

    ''' <summary>
    ''' Shows or hides the date panel.
    ''' </summary>
    Public Property IsUseDate() As Boolean
        Get
            Return PanelDate.Visible
        End Get
        Set(ByVal value As Boolean)
            PanelDate.Visible = value
        End Set
    End Property

    Public Property IsDatePanalXY() As System.Drawing.Point
        Get
            Return PanelDate.Location
        End Get
        Set(ByVal value As System.Drawing.Point)
            PanelDate.Location = value
        End Set
    End Property

    Public Property DialogShowAlways As Boolean
    Public Property YN_MultiRowSel As Boolean
#End Region

    '2009.09.15 복호화 속성 추가
#Region "복호화 속성"
    '<프로그램 설명>
    '속성 : 복호화 유형에 따른 작업을 수행한다.
    Public Property EncrytTypeFindText As Czz_Enum_CryptographyType = Czz_Enum_CryptographyType.SHA256
#End Region


#Region "Grid Combox Enable/Disable Property"

    Public Property IsUseComboList() As Boolean
        Get
            Return _IsUseComboList
        End Get
        Set(ByVal value As Boolean)
            _IsUseComboList = value
            pnlSearchImg.Visible = Not value
            cboFind.Visible = value
        End Set
    End Property
    Private _IsUseComboList As Boolean

#End Region

#Region "CheckBox Add Property"
    ''' <summary>
    ''' Controls only whether Chk_UsedYN is visible, and only at Load.
    ''' </summary>
    Public Property IsUseChkBox() As Boolean
        Get
            Return _IsUseChkBox
        End Get
        Set(ByVal value As Boolean)
            _IsUseChkBox = value
        End Set
    End Property
    Private _IsUseChkBox As Boolean

    Public Property IsChkBoxValue() As Boolean
        Get
            Return _IsChkBoxValue
        End Get
        Set(ByVal value As Boolean)
            _IsChkBoxValue = value
        End Set
    End Property
    Private _IsChkBoxValue As Boolean
#End Region

#Region "검색최저글자수 적용"
    ''' <summary>
    ''' When true, searches, find-next and check-box toggles need at least two characters in
    ''' txtFind.
    ''' </summary>
    Public Property IsUseIndispensable() As Boolean
        Get
            Return _IsUseIndispensable
        End Get
        Set(ByVal value As Boolean)
            _IsUseIndispensable = value
        End Set
    End Property
    Private _IsUseIndispensable As Boolean = False
#End Region

#Region "다이어로그 프로퍼티"
    '다이어로그 너비 고정시키기
    Public Property DialogWidthSetting() As Boolean
        Get
            Return _DialogWidthSetting
        End Get
        Set(ByVal value As Boolean)
            _DialogWidthSetting = value
        End Set
    End Property
    Private _DialogWidthSetting As Boolean = False

    '다이어로브 높이(row) 고정시키기
    Public Property DialogHeightSetting() As Boolean
        Get
            Return _DialogHeightSetting
        End Get
        Set(ByVal value As Boolean)
            _DialogHeightSetting = value
        End Set
    End Property
    Private _DialogHeightSetting As Boolean = False

#End Region

#Region "데이터건수 콤보 선택사용유무"

    ''' <summary>
    ''' Shows the rows-per-page combo at Load.
    ''' </summary>
    Public Property CboLineSelect() As Boolean
        Get
            Return _CboLineSelect
        End Get
        Set(ByVal value As Boolean)
            _CboLineSelect = value
        End Set
    End Property
    Private _CboLineSelect As Boolean = False
#End Region

#Region "데이터건수 콤보 옆에 콤보박스 하나 추가"

    ''' <summary>
    ''' When set before Load, the extra combo is shown and filled from CboUserDataText; its
    ''' selection feeds the parameter named CboUserDataColumnName.
    ''' </summary>
    Public Property CboUserDataVisible() As Boolean
        Get
            Return _CboUserDataVisible
        End Get
        Set(ByVal value As Boolean)
            _CboUserDataVisible = value
        End Set
    End Property
    Private _CboUserDataVisible As Boolean = False
    Public Property CboUserDataText() As String
        Get
            Return _CboUserDataText
        End Get
        Set(ByVal value As String)
            _CboUserDataText = value
        End Set
    End Property
    Private _CboUserDataText As String
    Public Property CboUserDataValue() As String
        Get
            Return _CboUserDataValue
        End Get
        Set(ByVal value As String)
            _CboUserDataValue = value
        End Set
    End Property
    Private _CboUserDataValue As String
    Public Property CboUserDataWidth() As Integer
        Get
            Return _CboUserDataWidth
        End Get
        Set(ByVal value As Integer)
            _CboUserDataWidth = value
        End Set
    End Property
    Private _CboUserDataWidth As Integer
    Public Property CboUserDataColumnName() As String
        Get
            Return _CboUserDataColumnName
        End Get
        Set(ByVal value As String)
            _CboUserDataColumnName = value
        End Set
    End Property
    Private _CboUserDataColumnName As String
#End Region

#Region "LoginWIn 별도로 사용 필요"

    ''' <summary>
    ''' When not empty, this connection info replaces AuthClient.CD_DBINFO for searches;
    ''' SelectParameterData always uses the client's value.
    ''' </summary>
    Public Property LoginWin() As String
        Get
            Return _LoginWin
        End Get
        Set(ByVal value As String)
            _LoginWin = value
        End Set
    End Property
    Private _LoginWin As String = String.Empty
#End Region
End Class
