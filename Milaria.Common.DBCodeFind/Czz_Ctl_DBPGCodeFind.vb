' Runs a code lookup through a stored procedure and gives back what was picked, as a string array
' (FindCode) or a DataTable (FindCodeTable); a paged selection dialog opens unless exactly one row
' matches. The constructor reads the procedure's parameter list into paramDs and builds
' Czz_Parameters1 from it. On each query, Czz_Parameters1_SetParameter fills those parameters from
' the find text, the search mode, the paging values and UserData. Every search runs the procedure
' twice: first with type "C" to get a total count in iCT_CNT, then with type "L" to get the rows.
' openDlg and openDlgList copy the public settings onto the one dialog built in the constructor
' and read the selection back from arrList or CFResultDataTB. On the single-row path, CryptCols
' columns are decrypted or masked here; on the dialog path CryptCols is handed to the dialog.
Option Strict Off
Option Explicit On 

Imports System.Windows.Forms
Imports System.Drawing
Imports System.Text

Imports Milaria.Common.Parameters
Imports Milaria.Library.GlobalLibrary._Library
Imports Milaria.Common.Calendar
Imports Milaria.Business
Imports Milaria.Business.BusinessInterface
Imports Milaria.Common.AuthClient
Imports Milaria.Common.Message
Imports Milaria.Common.Cryptography
Imports Milaria.Common.ParametersInfo
Imports Milaria.Common.RemotingConfig
Imports Milaria.Library.GlobalLibrary

''' <summary>
''' Each instance is bound to one procedure and one database when it is constructed. Its parameter
''' metadata is read once and reused, and nTyGubun, once chosen, keeps its value for the instance's
''' lifetime.
''' </summary>
Public Class Czz_Ctl_DBPGCodeFind

    ''' <summary>
    ''' Database name passed to the business select. The value "CUBECON" is special-cased in both
    ''' searches, which then pass an empty string as the database argument instead.
    ''' </summary>
    Dim SelectDB As String
    ''' <summary>
    ''' Shown instead of the value of a CryptCols column whose type is NONE_ENC.
    ''' </summary>
    Protected Const PASSWORDTEXT As String = "********"

    ''' <summary>
    ''' Single dialog instance, created at the end of the constructor with Me and reused by every
    ''' openDlg and openDlgList call. Settings one search leaves on it stay for the next unless they
    ''' are overwritten.
    ''' </summary>
    Dim dx As Czz_Ctl_DBPGCodeFind_Dlg
    ''' <summary>
    ''' Sent as the TYPE_TY parameter. It is "C" between searches and is "L" only while the second,
    ''' row-fetching query of a search builds its parameters.
    ''' </summary>
    Dim sTYPE As String
    ''' <summary>
    ''' Business object used for every database call here: the metadata lookup in SelectParamData
    ''' and both queries of each search.
    ''' </summary>
    Dim _Czz_Biz_Select As New Milaria.Business.Czz_Biz_CodeFind_Select
    Friend WithEvents Czz_Parameters As Czz_Ctl_Parameters
    ''' <summary>
    ''' Holds one input parameter per metadata row of paramDs, except rows whose COLUMN_TYPE is 5.
    ''' It is built in sbFormInitSetting1 and filled on every query by Czz_Parameters1_SetParameter.
    ''' </summary>
    Friend WithEvents Czz_Parameters1 As Czz_Ctl_Parameters

    ''' <summary>
    ''' Parameter metadata of strSpName, filled by SelectParamData. Table 0 has COLUMN_NAME,
    ''' TYPE_NAME and COLUMN_TYPE per row and drives both the parameter list and the value mapping.
    ''' </summary>
    Dim paramDs As DataSet
    ''' <summary>
    ''' Upper-cased find text of the current search. The VALUE parameter is built from this, while
    ''' the dialog receives the text as the caller typed it.
    ''' </summary>
    Dim strFindText As String
    ''' <summary>
    ''' Selection buffer for FindCode. openDlg clears it before the dialog opens and copies it into
    ''' the returned array after an OK; it is Friend, and the dialog is constructed with Me.
    ''' </summary>
    Friend arrList As ArrayList

    ''' <summary>
    ''' Result table for the dialog path of FindCodeTable. openDlgList clears it and returns this
    ''' same instance every time, so rows a caller keeps by reference are emptied when the next list
    ''' search starts.
    ''' </summary>
    Friend CFResultDataTB As DataTable

    Dim strTitle As String
    ''' <summary>
    ''' Stored procedure that is searched. With an empty name, FindCode returns an empty array and
    ''' FindCodeTable an empty table, without querying.
    ''' </summary>
    Dim strSpName As String

    ''' <summary>
    ''' Copied to the dialog's MaximumSize on each open; an empty Size means the form has no
    ''' maximum.
    ''' </summary>
    Friend DialogMaxSize As Size

    ''' <summary>
    ''' Optional map from procedure parameter names to roles. Czz_Parameters1_SetParameter matches
    ''' names against it only when it holds exactly five entries; otherwise fixed parameter names
    ''' decide.
    ''' </summary>
    Public Parameters As NewCodeFindParameters
    ''' <summary>
    ''' 검색팝업창 grid의 트리메뉴기능사용유무
    ''' </summary>
    ''' <remarks>기본값은 False이고 트리메뉴기능을 사용할경우 True로 설정한다.</remarks>
    Public GridTreeFind As Boolean
    ''' <summary>
    ''' 트리메뉴기능 사용시 초기로드후 펼쳐지는 depth
    ''' </summary>
    Public GridTreeExpand As Integer
    ''' <summary>
    ''' 트리메뉴 기능 사용시 역순위 행에 색깔조절
    ''' </summary>
    ''' <remarks>기본값은 False이고 트리메뉴기능을 사용할경우 True로 설정한다.</remarks>
    Public GridTreeColor As Boolean
    ''' <summary>
    ''' 그리드head Text(문자열배열) Visible(부울배열) 설정하는 변수
    ''' </summary>
    ''' <remarks>첫번째열 Head이름 txtFind.Text 두번째열 Head CODENUM txtCode.Tag 세번째열 Head CODENAME txtCodeName.Tag </remarks>
    Public GridColVisible() As Boolean
    ''' <summary>
    ''' 그리드 헤드타이틀 변수
    ''' </summary>
    ''' <remarks>문자열배열로 넘긴다.</remarks>
    Public GridHeadTitle() As String
    ''' <summary>
    ''' 그리드컬럼넓이를 조절하는 변수
    ''' </summary>
    ''' <remarks>현재 오른쪽설정값은 왼쪽부터 코드, 코드명, 업체명, 생성자로 고정시킨다 CodeFind사용시값을 문자열배열로 설정안하면 모두 200</remarks>
    Public GridColSize() As Integer

    ''' <summary>
    ''' Forwarded to the dialog by openDlg only.
    ''' </summary>
    Public GridColDataType() As Type
    ''' <summary>
    ''' 그리드내 데이타 표시형식
    ''' </summary>
    ''' <remarks>배열로 넘기면 각 자료별 형식에 맞게 표시한다. 사용방법(DateTime, Int16, Date)</remarks>
    Public GridColFormat() As String

    ''' <summary>
    ''' Find Dialog Box의 타이틀 지정
    ''' </summary>
    ''' <remarks>문자열로 넘긴다.</remarks>
    Public DialogTitle As String

    ''' <summary>
    ''' Search-mode list for the dialog's cboFind. FindCode reads its Length while nTyGubun is still
    ''' 0 and the text does not start with a two-byte character, so it must not be Nothing in that
    ''' case.
    ''' </summary>
    Public CboFindList() As String
    ''' <summary>
    ''' When True, a single matching row, or none, still opens the dialog instead of being returned
    ''' directly or ending the search.
    ''' </summary>
    Public DialogShowAlways As Boolean

    ''' <summary>
    ''' When set, the dialog opens at this control's screen position; otherwise it opens at the
    ''' mouse cursor.
    ''' </summary>
    Public ControlforDialogPosition As Control
    Public AutoWidth As Boolean
    ''' <summary>
    ''' Find Dialog Box의 높이
    ''' </summary>
    ''' <remarks>숫자로 넘긴다.</remarks>
    Public DialogHeight As Integer
    ''' <summary>
    ''' Find Dialog Box의 넓이
    ''' </summary>
    ''' <remarks>숫자로 넘긴다.</remarks>
    Public DialogWidth As Integer
    ''' <summary>
    ''' Find Dialog Box 한번에 데이타를 가져올 수 있는 Data의 수
    ''' </summary>
    ''' <remarks>숫자로 넘긴다.</remarks>
    Public DialogNumberOfDataOnGrid As Integer

    ''' <summary>
    ''' Values for procedure parameters that no rule covers, taken in order, one entry per such
    ''' parameter. It needs at least as many entries as there are uncovered parameters.
    ''' </summary>
    Public UserData() As String

    ''' <summary>
    ''' 1-based search mode, where 0 means not chosen yet. It is sent as GUBUN_TY when
    ''' IsUseComboList is True and picks the index of cboFind in the dialog.
    ''' </summary>
    Public nTyGubun As Integer 'sp에 구분값 갯수

    ''' <summary>
    ''' Set by each search: True when the procedure returned rows, False when the dialog opens on an
    ''' empty result. It is then forwarded to the dialog.
    ''' </summary>
    Public gridCount As Boolean '사용자 데이터가 한명이면 true

    ''' <summary>
    ''' Total match count, parsed from the first cell of the first query. openDlg and openDlgList
    ''' turn it into a page count.
    ''' </summary>
    Public iCT_CNT As Integer

    ''' <summary>
    ''' Maps 1-based result column positions to how each column is shown. It is passed to the dialog
    ''' and also applied here to a single returned row.
    ''' </summary>
    Public CryptCols As Dictionary(Of Integer, Czz_Enum_CryptographyType)
    ''' <summary>
    ''' Chooses how non-empty find text becomes the VALUE parameter: AES_ENC passes it through
    ''' GetAESEncrypt, NONE_ENC through GetSHA512, and SHA_ENC sends it unchanged.
    ''' </summary>
    Public EncrytTypeFindText As Czz_Enum_CryptographyType
    ''' <summary>
    ''' 조회기간 설정
    ''' </summary>
    ''' <remarks>리턴 날자 ex) 20091201~20091205</remarks>
    Public Property FrDate As String
    ''' <summary>
    ''' Forwarded with FrDate to the dialog. The initial query does not read these; it fills FR_DATE
    ''' and TO_DATE from the server time instead.
    ''' </summary>
    Public Property ToDate As String
    ''' <summary>
    ''' 조회기간 설정
    ''' </summary>
    ''' <remarks>출력여부 ex) True or Flase</remarks>
    Public Property IsUseDate As Boolean

    ''' <summary>
    ''' 조회기간설정 위치 설정
    ''' </summary>
    ''' <remarks>출력위치 설정 ex)New Point(100,150)</remarks>
    Public Property IsDatePanalXY As Point

    ''' <summary>
    ''' 콤보리스트 사용여부 설정
    ''' </summary>
    ''' <remarks>리턴 Boolean ex) True or Flase</remarks>
    Public Property IsUseComboList As Boolean

    ''' <summary>
    ''' 조회기간 설정
    ''' </summary>
    ''' <remarks>리턴 체크박스값이 꺼져있으면 ""</remarks>
    Public Property IsUseChkBox As Boolean

    ''' <summary>
    ''' 실제출력여부 설정
    ''' </summary>
    ''' <remarks>True 이면 체크박스값 체크해제시 ""</remarks>
    Public Property IsChkBoxValue As Boolean

    ''' <summary>
    ''' 검색인자값 필수체크여부 설정
    ''' </summary>
    ''' <remarks>리턴 Boolean ex) True or Flase</remarks>
    Public Property IsUseIndispensable As Boolean
    ''' <summary>
    ''' Window that the cover form and the error messages are tied to. The Form overloads of
    ''' FindCode and FindCodeTable set it from the given form's TopLevelControl.
    ''' </summary>
    Private _Owner As Form
    Private _FindOwner As Form
    Private _DialogWidthSetting As Boolean
    Private _DialogHeightSetting As Boolean
    Public Property Owner As Form
        Get
            Return _Owner
        End Get
        Set(value As Form)
            _Owner = value
        End Set
    End Property
    Public Property FindOwner As Form
        Get
            Return Nothing
        End Get
        Set(value As Form)
            _FindOwner = value
        End Set
    End Property
    Public Property DialogWidthSetting As Boolean
        Get
            Return _DialogWidthSetting
        End Get
        Set(value As Boolean)
            _DialogWidthSetting = value
        End Set
    End Property
    Public Property DialogHeightSetting As Boolean
        Get
            Return _DialogHeightSetting
        End Get
        Set(value As Boolean)
            _DialogHeightSetting = value
        End Set
    End Property

    ''' <summary>
    ''' 조회 SP, 다이얼로그 제목, 조회 DB, LoginWin으로 코드파인드를 만들고 SP의 파라미터 정보를 읽어 둔다.
    ''' </summary>
    Public Sub New(ByVal spName As String, ByVal title As String, ByVal db As String, ByVal loginWin As String)
        ' Order matters in this constructor: sbFormInitSetting must build the metadata parameter
        ' before SelectParamData sends it, and sbFormInitSetting1 needs the paramDs that this
        ' query fills.
        strSpName = spName
        strTitle = title
        DialogTitle = title
        SelectDB = db
        _LoginWin = loginWin
        ' Each search starts in count mode; see the two queries in FindCode.
        sTYPE = "C"

        Parameters = New NewCodeFindParameters
        arrList = New ArrayList
        CFResultDataTB = New DataTable
        paramDs = New DataSet

        Czz_Parameters = New Czz_Ctl_Parameters
        Czz_Parameters1 = New Czz_Ctl_Parameters

        '-SP 파라미터 정보 조회
        sbFormInitSetting()
        SelectParamData()
        sbFormInitSetting1()

        ' The dialog is created last and receives Me, so it is available to the forwarding
        ' properties as soon as construction ends.
        dx = New Czz_Ctl_DBPGCodeFind_Dlg(Me, strSpName, strTitle)
    End Sub

    ''' <summary>
    ''' Passed straight through to the dialog, which exists from the end of the constructor on.
    ''' </summary>
    Public Property GridTextAlignEnum As C1.Win.C1FlexGrid.TextAlignEnum()
        Get
            Return dx.GridTextAlignEnum
        End Get
        Set(value As C1.Win.C1FlexGrid.TextAlignEnum())
            dx.GridTextAlignEnum = value
        End Set
    End Property
    ''' <summary>
    ''' 콤보박스 라인 선택 사용여부 설정 ( True - 사용 )
    ''' </summary>
    Private _cboLineSelect As Boolean
    Public Property CboLineSelect As Boolean
        Get
            Return _cboLineSelect
        End Get
        Set(value As Boolean)
            _cboLineSelect = value
        End Set
    End Property

    Private _CboUserDataVisible As Boolean
    Private _CboUserDataText As String
    Private _CboUserDataValue As String
    Private _CboUserDataWidth As Integer
    Private _CboUserDataColumnName As String

    Public Property LoginWin As String

    Public Property CboUserDataVisible As Boolean
        Get
            Return _CboUserDataVisible
        End Get
        Set(value As Boolean)
            _CboUserDataVisible = value
        End Set
    End Property
    Public Property CboUserDataText As String
        Get
            Return _CboUserDataText
        End Get
        Set(value As String)
            _CboUserDataText = value
        End Set
    End Property
    Public Property CboUserDataValue As String
        Get
            Return _CboUserDataValue
        End Get
        Set(value As String)
            _CboUserDataValue = value
        End Set
    End Property
    Public Property CboUserDataWidth As Integer
        Get
            Return _CboUserDataWidth
        End Get
        Set(value As Integer)
            _CboUserDataWidth = value
        End Set
    End Property
    Public Property CboUserDataColumnName As String
        Get
            Return _CboUserDataColumnName
        End Get
        Set(value As String)
            _CboUserDataColumnName = value
        End Set
    End Property

    Private Sub sbFormInitSetting()
        Try
            Dim xParamInfo As New ParametersInfo
            'Project_NameMeta
            With xParamInfo
                .Add("@procedure_name", ParameterDirection.Input, 0, 0, 0, SqlDbType.NVarChar) 'ProcedureCON
            End With
            'Project_NameCON
            Czz_Parameters.SelectParameters = xParamInfo

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[sbFormInitSetting@Czz_Ctl_DBNewCodeFind]", Owner)
        End Try
    End Sub

    ''' <summary>
    ''' Turns each metadata row of paramDs into an input parameter of Czz_Parameters1, in row order,
    ''' skipping rows whose COLUMN_TYPE is 5. With no table or no rows, Czz_Parameters1 gets no
    ''' SelectParameters.
    ''' </summary>
    Private Sub sbFormInitSetting1()
        Try
            If paramDs.Tables.Count = 0 Then Exit Sub

            Dim xParamInfo As New ParametersInfo
            'Project_NameMeta
            If paramDs.Tables(0).Rows.Count > 0 Then
                With xParamInfo
                    For index = 0 To paramDs.Tables(0).Rows.Count - 1
                        ' With Option Strict Off, the column value is compared with 5 at run time.
                        If paramDs.Tables(0).Rows(index)("COLUMN_TYPE") <> 5 Then
                            Dim DbType As SqlDbType
                            ' Type names are upper-cased first, so "int" and "INT" both map to
                            ' Int. Any name not listed, such as NVARCHAR or DATETIME, is sent as
                            ' VarChar.
                            Select Case CType(paramDs.Tables(0).Rows(index)("TYPE_NAME"), String).ToUpper
                                Case "INT"
                                    DbType = SqlDbType.Int
                                Case "TINYINT"
                                    DbType = SqlDbType.TinyInt
                                Case "CHAR"
                                    DbType = SqlDbType.Char
                                Case "VARCHAR"
                                    DbType = SqlDbType.VarChar
                                Case Else
                                    DbType = SqlDbType.VarChar
                            End Select
                            .Add(CType(paramDs.Tables(0).Rows(index)("COLUMN_NAME"), String), ParameterDirection.Input, 0, 0, 0, DbType) 'ProcedureCON
                        End If

                    Next
                End With
                'Project_NameCON
                Czz_Parameters1.SelectParameters = xParamInfo
            End If
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[sbFormInitSetting@Czz_Ctl_DBNewCodeFind]", Owner)
        End Try
    End Sub

    ''' <summary>
    ''' Configures the shared dialog from this object's public settings and shows it modally above a
    ''' cover form on the owner window. It returns a copy of arrList after OK, or an empty array
    ''' otherwise; on an exception it shows the error, closes the cover and returns Nothing.
    ''' </summary>
    Private Function openDlg(ByVal strFindText As String, ByVal ds As DataSet) As String()
        Dim f As Czz_Ctl_BottomLayerOut = Nothing
        Dim rtnArr() As String
        Try
            ' Starts as an empty array, so a cancelled dialog yields length 0, which FindCode then
            ' turns into Nothing.
            ReDim rtnArr(-1)

            dx.CryptCols = CryptCols
            dx.EncrytTypeFindText = EncrytTypeFindText

            ' Both branches set a Manual start position because WinForms honours Location only in
            ' that mode.
            If ControlforDialogPosition Is Nothing Then
                dx.StartPosition = FormStartPosition.Manual
                dx.Location = Cursor.Position
            Else
                dx.StartPosition = FormStartPosition.Manual
                dx.Location = Milaria.Library.UILibrary.ControlPositionatScreen(ControlforDialogPosition)
            End If

            ' The title is written only while the dialog text is empty, so the first title set on
            ' dx stays for later searches.
            If dx.Text = "" Then
                dx.Text = DialogTitle
                dx.lbltitle.Text = DialogTitle
            End If
            ' Next, the 1-based nTyGubun becomes the 0-based index of cboFind, with 0 treated as
            ' 2: nTyGubun 0 selects index 1, 1 selects 0, and 3 selects 2.
            dx.strFindText = strFindText

            ''Paramit 사용하더라도 위에 허용후 다시 쓰이게됨
            dx.cboFind.SelectedIndex = If(nTyGubun = 0, 2, nTyGubun) - 1


            dx.UserData = UserData

            dx.paramDs = paramDs
            dx.dataDs = ds

            dx.GridHeadTitle = GridHeadTitle

            dx.GridColSize = GridColSize


            dx.GridColVisible = GridColVisible

            dx.GridTreeFind = GridTreeFind
            dx.GridTreeExpand = GridTreeExpand
            dx.GridTreeColor = GridTreeColor

            dx.cboFindList = CboFindList
            dx.GridColDataType = GridColDataType
            dx.GridColFormat = GridColFormat

            dx.Height = DialogHeight
            dx.Width = DialogWidth
            dx.AutoWidth = AutoWidth
            dx.MaximumSize = DialogMaxSize
            dx.CboLineSelect = CboLineSelect
            dx.DialogNumberOfDataOnGrid = DialogNumberOfDataOnGrid


            dx.Parameters = Parameters
            dx.gridCount = gridCount
            ' Cleared before the dialog opens, so the returned array holds only this dialog's
            ' selection.
            arrList.Clear()
            ' OK starts disabled when there is nothing to pick, which happens only in the
            ' DialogShowAlways case with zero rows.
            If ds.Tables(0).Rows.Count < 1 Then
                dx.btnOk.Enabled = False
            Else
                dx.btnOk.Enabled = True
            End If
            dx.nTyGubun = nTyGubun


            ' Page count is the ceiling of iCT_CNT / DialogNumberOfDataOnGrid, with a minimum of
            ' 1. For example, 45 rows at 20 per page give 45 Mod 20 = 5, then Truncate(2.25) + 1 =
            ' 3 pages; 40 rows give exactly 2; 0 rows give 0, raised to 1.
            ' DialogNumberOfDataOnGrid must be above zero.
            Dim nPageCount As Integer = 0
            If iCT_CNT Mod DialogNumberOfDataOnGrid = 0 Then
                nPageCount = iCT_CNT / DialogNumberOfDataOnGrid
            Else
                nPageCount = Math.Truncate(iCT_CNT / DialogNumberOfDataOnGrid)
                nPageCount = nPageCount + 1
            End If
            If nPageCount = 0 Then nPageCount = 1
            dx.iSelPageCount = nPageCount

            dx.IsUseComboList = IsUseComboList


            dx.IsUseChkBox = IsUseChkBox
            dx.IsChkBoxValue = IsChkBoxValue

            dx.IsUseDate = IsUseDate
            dx.IsDatePanalXY = IsDatePanalXY

            dx.FrDate = FrDate
            dx.ToDate = ToDate

            dx.CboUserDataText = CboUserDataText
            dx.CboUserDataValue = CboUserDataValue
            dx.CboUserDataVisible = CboUserDataVisible
            dx.CboUserDataWidth = CboUserDataWidth
            dx.CboUserDataColumnName = CboUserDataColumnName

            dx.IsUseIndispensable = IsUseIndispensable

            dx.DialogWidthSetting = DialogWidthSetting
            dx.DialogHeightSetting = DialogHeightSetting

            dx.LoginWin = LoginWin


            ' A cover form is shown over the owner window for as long as the modal dialog is open.
            ' With no owner, it is shown without its position or size set here.
            f = New Czz_Ctl_BottomLayerOut
            If Not _Owner Is Nothing Then
                f.Owner = _Owner

                'ComboBox처리
                If _Owner.TopLevelControl.ToString() = _Owner.Name Then
                    f.Location = _Owner.Location
                    f.Size = _Owner.Size
                Else
                    f.Location = _Owner.TopLevelControl.Location
                    f.Size = _Owner.TopLevelControl.Size

                End If

            End If
            f.Show()

            ' Both outcomes close the cover; only OK copies arrList, element by element, into the
            ' array that is returned.
            If dx.ShowDialog = Windows.Forms.DialogResult.OK Then
                f.Close()
                ReDim rtnArr(arrList.Count - 1)
                For indx As Integer = 0 To arrList.Count - 1
                    rtnArr(indx) = arrList.Item(indx)
                Next
            Else
                f.Close()
            End If
            ' Clears the search box of the reused dialog so it does not show this search's text
            ' the next time it opens.
            dx.txtFind.Text = ""
            Return rtnArr
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[openDlg@Czz_Ctl_DBNewCodeFind]", Owner)
            If Not f Is Nothing Then
                f.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Multi-row counterpart of openDlg, used by FindCodeTable. It turns on row multi-select,
    ''' clears CFResultDataTB and returns that table after either dialog result. It sets neither the
    ''' dialog title nor GridColDataType, GridColFormat or IsDatePanalXY, so dx keeps the values it
    ''' already holds; on an exception it returns Nothing.
    ''' </summary>
    Private Function openDlgList(ByVal strFindText As String, ByVal ds As DataSet) As DataTable
        Try

            Dim myArrays(-1)() As String
            dx.CryptCols = CryptCols
            dx.EncrytTypeFindText = EncrytTypeFindText

            If ControlforDialogPosition Is Nothing Then
                dx.StartPosition = FormStartPosition.Manual
                dx.Location = Cursor.Position
            Else
                dx.StartPosition = FormStartPosition.Manual
                dx.Location = Milaria.Library.UILibrary.ControlPositionatScreen(ControlforDialogPosition)
            End If

            dx.YN_MultiRowSel = True
            dx.strFindText = strFindText

            ''Paramit 사용하더라도 위에 허용후 다시 쓰이게됨
            dx.cboFind.SelectedIndex = If(nTyGubun = 0, 2, nTyGubun) - 1


            dx.UserData = UserData

            dx.paramDs = paramDs
            dx.dataDs = ds

            dx.GridHeadTitle = GridHeadTitle

            dx.GridColSize = GridColSize


            dx.GridColVisible = GridColVisible

            dx.GridTreeFind = GridTreeFind
            dx.GridTreeExpand = GridTreeExpand
            dx.GridTreeColor = GridTreeColor

            dx.cboFindList = CboFindList

            dx.Height = DialogHeight
            dx.Width = DialogWidth
            dx.AutoWidth = AutoWidth
            dx.MaximumSize = DialogMaxSize
            dx.DialogNumberOfDataOnGrid = DialogNumberOfDataOnGrid


            dx.Parameters = Parameters
            dx.gridCount = gridCount
            Dim result As Integer = 0
            CFResultDataTB.Clear()
            If ds.Tables(0).Rows.Count < 1 Then
                dx.btnOk.Enabled = False
            Else
                dx.btnOk.Enabled = True
            End If

            dx.nTyGubun = nTyGubun


            ' Same ceiling page count with a minimum of 1 as in openDlg.
            Dim nPageCount As Integer = 0
            If iCT_CNT Mod DialogNumberOfDataOnGrid = 0 Then
                nPageCount = iCT_CNT / DialogNumberOfDataOnGrid
            Else
                nPageCount = Math.Truncate(iCT_CNT / DialogNumberOfDataOnGrid)
                nPageCount = nPageCount + 1
            End If
            If nPageCount = 0 Then nPageCount = 1
            dx.iSelPageCount = nPageCount

            dx.IsUseComboList = IsUseComboList
            dx.IsUseChkBox = IsUseChkBox
            dx.IsChkBoxValue = IsChkBoxValue
            dx.IsUseDate = IsUseDate
            dx.FrDate = FrDate
            dx.ToDate = ToDate
            dx.CboUserDataText = CboUserDataText
            dx.CboUserDataValue = CboUserDataValue
            dx.CboUserDataVisible = CboUserDataVisible
            dx.CboUserDataWidth = CboUserDataWidth
            dx.CboUserDataColumnName = CboUserDataColumnName
            dx.CboLineSelect = CboLineSelect
            dx.LoginWin = LoginWin
            dx.IsUseIndispensable = IsUseIndispensable

            dx.DialogWidthSetting = DialogWidthSetting
            dx.DialogHeightSetting = DialogHeightSetting

            Dim f As New Czz_Ctl_BottomLayerOut
            If Not _Owner Is Nothing Then
                f.Owner = _Owner

                'ComboBox처리
                If _Owner.TopLevelControl.ToString() = _Owner.Name Then
                    f.Location = _Owner.Location
                    f.Size = _Owner.Size
                Else
                    f.Location = _Owner.TopLevelControl.Location
                    f.Size = _Owner.TopLevelControl.Size
                End If
            End If
            f.Show()

            ' Here the dialog result only closes the cover; the rows come from CFResultDataTB in
            ' either case.
            If dx.ShowDialog = Windows.Forms.DialogResult.OK Then
                f.Close()
            Else
                f.Close()
            End If
            dx.txtFind.Text = ""
            Return CFResultDataTB
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[openDlgList@Czz_Ctl_DBPGCodeFind]")

        End Try
    End Function

    ''' <summary>
    ''' Searches with empty text, using whatever Owner is already set.
    ''' </summary>
    Public Function FindCode() As String()
        Return FindCode("")
    End Function

    ''' <summary>
    ''' Owner becomes the form's top-level control, converted to Form at run time under Option
    ''' Strict Off. These overloads have no handler, so a Nothing form raises straight to the
    ''' caller.
    ''' </summary>
    Public Function FindCode(ByVal bControl As Form) As String()
        Owner = bControl.TopLevelControl

        Return FindCode("")
    End Function

    Public Function FindCode(ByVal strFindText As String, ByVal bControl As Form) As String()
        Owner = bControl.TopLevelControl

        Return FindCode(strFindText)
    End Function

    ''' <summary>
    ''' Runs the search and returns the chosen row's column values: directly for one row, from the
    ''' dialog otherwise. It returns Nothing when nothing matches without DialogShowAlways, when
    ''' text is too short under IsUseIndispensable, when the dialog gives no selection, or on an
    ''' exception.
    ''' </summary>
    Public Function FindCode(ByVal strFindText As String) As String()
        Try
            ' The upper-cased copy feeds the VALUE parameter, while the parameter as passed in
            ' goes to the dialog.
            Me.strFindText = strFindText.ToUpper()
            Dim strLoginWin As String
            ' An empty LoginWin falls back to CD_DBINFO as the connection argument.
            If Not _LoginWin = "" Then
                strLoginWin = _LoginWin
            Else
                strLoginWin = CD_DBINFO
            End If
            ' nTyGubun is a 1-based index into cboFind. When it is 0 it is picked once. It becomes
            ' 2 if the first character takes two bytes in Korean code page 949, else 1 if
            ' CboFindList has one entry or the text is not empty. Empty text with several entries
            ' leaves 0, which the dialog takes as 2, as its Load does. Once set, it stays for
            ' later searches on this instance.
            If nTyGubun = 0 Then
                If Len(strFindText) > 0 AndAlso System.Text.Encoding.GetEncoding(949).GetByteCount(strFindText.Chars(0)) = 2 Then
                    nTyGubun = 2
                ElseIf CboFindList.Length = 1 Then
                    nTyGubun = 1
                ElseIf Len(strFindText) <> 0 Then
                    nTyGubun = 1
                End If
            End If

            Dim ds As New DataSet
            Dim Result() As String = {}
            ' This check runs after nTyGubun is chosen, so even a rejected search fixes the mode.
            ' Length counts characters, so one Korean syllable fails the two-character rule just
            ' as one Latin letter does.
            If IsUseIndispensable = True Then
                If strFindText.Length < 2 Then
                    Czz_Ctl_Message.DisplayMsg("검색값을 두글자 이상 입력 하십시요.", MsgBoxType_enum.Information)
                    Exit Function
                End If
            End If
            If Not strSpName = "" Then

                ' Both branches run the procedure twice with the same parameters except TYPE_TY.
                ' The first result's first cell becomes iCT_CNT, or 0 when no row comes back; the
                ' second query fetches page 1 of the rows. For "CUBECON", the database argument is
                ' an empty string.
                If SelectDB = "CUBECON" Then
                    _Czz_Biz_Select.SelectData(strLoginWin, ds, "", Czz_Parameters1.CreateParameters(True, False, False, False, False, False), strSpName, "")
                    If ds.Tables(0).Rows.Count = 0 Then
                        iCT_CNT = 0
                    Else
                        ' Integer.Parse raises if the first cell is not integer text, which ends
                        ' the search through the Catch.
                        iCT_CNT = Integer.Parse(ds.Tables(0).Rows(0).Item(0))

                    End If
                    ' Switching to "L" before CreateParameters makes the handler send it as
                    ' TYPE_TY. Resetting it to "C" afterwards readies the next search's count
                    ' query.
                    sTYPE = "L"

                    ds = New DataSet
                    _Czz_Biz_Select.SelectData(strLoginWin, ds, "", Czz_Parameters1.CreateParameters(True, False, False, False, False, False), strSpName, "")
                    sTYPE = "C"
                Else
                    _Czz_Biz_Select.SelectData(strLoginWin, ds, "", Czz_Parameters1.CreateParameters(True, False, False, False, False, False), strSpName, SelectDB)
                    If ds.Tables(0).Rows.Count = 0 Then
                        iCT_CNT = 0
                    Else
                        iCT_CNT = Integer.Parse(ds.Tables(0).Rows(0).Item(0))

                    End If
                    sTYPE = "L"
                    ds = New DataSet
                    _Czz_Biz_Select.SelectData(strLoginWin, ds, "", Czz_Parameters1.CreateParameters(True, False, False, False, False, False), strSpName, SelectDB)
                    sTYPE = "C"
                End If

                ' With zero rows and DialogShowAlways False, the function ends returning Nothing,
                ' without a message.
                If ds.Tables(0).Rows.Count < 1 And DialogShowAlways = False Then
                    '항상 디폴드창 노출이 아니고 행의 수가 없으면 종료
                    Exit Function
                ElseIf ds.Tables(0).Rows.Count = 1 And DialogShowAlways = False Then '1건 일 경우
                    ' A single row is returned without showing a dialog.
                    gridCount = True
                    ReDim Result(ds.Tables(0).Columns.Count - 1)
                    For indx As Integer = 0 To ds.Tables(0).Columns.Count - 1
                        ' CryptCols keys are 1-based column positions, hence indx + 1. Each
                        ' listed column follows its own type in CryptCols: AES_ENC is
                        ' decrypted, NONE_ENC is masked with PASSWORDTEXT, and SHA_ENC is passed
                        ' through because a hash cannot be turned back. CryptCols must not be
                        ' Nothing on this path.
                        If CryptCols.ContainsKey(indx + 1) = True Then
                            Select Case CryptCols(indx + 1)
                                Case Czz_Enum_CryptographyType.AES_ENC
                                    Result(indx) = Czz_Lib_Cryptography.GetAESDecrypt(ds.Tables(0).Rows(0).Item(indx))
                                Case Czz_Enum_CryptographyType.NONE_ENC
                                    Result(indx) = PASSWORDTEXT
                                Case Czz_Enum_CryptographyType.SHA_ENC
                                    '되돌릴수 없습니다.
                                    Result(indx) = ds.Tables(0).Rows(0).Item(indx)
                            End Select
                        Else
                            Result(indx) = ds.Tables(0).Rows(0).Item(indx)
                        End If

                    Next
                ElseIf ds.Tables(0).Rows.Count = 1 And DialogShowAlways = True Or ds.Tables(0).Rows.Count > 1 Then
                    ' Reached for one row with DialogShowAlways True, or for any result of two or
                    ' more rows, because And binds tighter than Or in the condition above.
                    gridCount = True
                    Result = openDlg(strFindText, ds)
                ElseIf ds.Tables(0).Rows.Count = 0 Then
                    ' Reachable only with DialogShowAlways True: the dialog opens on an empty
                    ' result with gridCount False and OK disabled.
                    gridCount = False
                    Result = openDlg(strFindText, ds)
                End If

                ' An empty array, as from a cancelled dialog, becomes Nothing, so callers need to
                ' test for Nothing alone.
                If Not Result Is Nothing Then
                    If Result.Length < 1 Then Result = Nothing
                End If

                Return Result
            Else
                Return Result
            End If
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[FindCode@Czz_Ctl_DBNewCodeFind]", Owner)
        End Try
    End Function

    Public Function FindCodeTable() As DataTable
        Return FindCodeTable("")
    End Function

    Public Function FindCodeTable(ByVal bControl As Form) As DataTable
        Owner = bControl.TopLevelControl

        Return FindCodeTable("")
    End Function
    Public Function FindCodeTable(ByVal strFindText As String, ByVal bControl As Form) As DataTable
        Owner = bControl.TopLevelControl

        Return FindCodeTable(strFindText)
    End Function

    ''' <summary>
    ''' Same search as FindCode, but it returns a DataTable: the procedure's own table for one row,
    ''' CFResultDataTB from the dialog otherwise, and Nothing when there is no row to return. Unlike
    ''' FindCode, it shows a message when nothing matches and DialogShowAlways is False.
    ''' </summary>
    Public Function FindCodeTable(ByVal strFindText As String) As DataTable
        Try
            Me.strFindText = strFindText.ToUpper()
            Dim strLoginWin As String
            If Not _LoginWin = "" Then
                strLoginWin = _LoginWin
            Else
                strLoginWin = CD_DBINFO
            End If
            ' Same one-time choice of nTyGubun as in FindCode.
            If nTyGubun = 0 Then
                If Len(strFindText) > 0 AndAlso System.Text.Encoding.GetEncoding(949).GetByteCount(strFindText.Chars(0)) = 2 Then
                    nTyGubun = 2
                ElseIf CboFindList.Length = 1 Then
                    nTyGubun = 1
                ElseIf Len(strFindText) <> 0 Then
                    nTyGubun = 1
                End If
            End If

            Dim ds As New DataSet
            Dim Result As New DataTable
            If IsUseIndispensable = True Then
                If strFindText.Length < 2 Then
                    Czz_Ctl_Message.DisplayMsg("검색값을 두글자 이상 입력 하십시요.", MsgBoxType_enum.Information)
                    Exit Function
                End If
            End If
            If Not strSpName = "" Then


                ' Same count-then-rows pair of queries as in FindCode, including the switch of
                ' sTYPE.
                If SelectDB = "CUBECON" Then
                    _Czz_Biz_Select.SelectData(strLoginWin, ds, "", Czz_Parameters1.CreateParameters(True, False, False, False, False, False), strSpName, "")
                    If ds.Tables(0).Rows.Count = 0 Then
                        iCT_CNT = 0
                    Else
                        iCT_CNT = Integer.Parse(ds.Tables(0).Rows(0).Item(0))

                    End If
                    sTYPE = "L"

                    ds = New DataSet
                    _Czz_Biz_Select.SelectData(strLoginWin, ds, "", Czz_Parameters1.CreateParameters(True, False, False, False, False, False), strSpName, "")
                    sTYPE = "C"
                Else
                    _Czz_Biz_Select.SelectData(strLoginWin, ds, "", Czz_Parameters1.CreateParameters(True, False, False, False, False, False), strSpName, SelectDB)
                    If ds.Tables(0).Rows.Count = 0 Then
                        iCT_CNT = 0
                    Else
                        iCT_CNT = Integer.Parse(ds.Tables(0).Rows(0).Item(0))

                    End If
                    sTYPE = "L"
                    ds = New DataSet
                    _Czz_Biz_Select.SelectData(strLoginWin, ds, "", Czz_Parameters1.CreateParameters(True, False, False, False, False, False), strSpName, SelectDB)
                    sTYPE = "C"
                End If

                If ds.Tables(0).Rows.Count < 1 And DialogShowAlways = False Then
                    '항상 디폴드창 노출이 아니고 행의 수가 없으면 종료
                    Czz_Ctl_Message.DisplayMsg("검색된 자료가 없습니다.", MsgBoxType_enum.Information)
                    Exit Function
                ElseIf ds.Tables(0).Rows.Count = 1 And DialogShowAlways = False Then '1건 일 경우
                    gridCount = True
                    For indx As Integer = 0 To ds.Tables(0).Columns.Count - 1
                        ' Values are replaced in place in the row of the returned table: AES_ENC
                        ' columns go through GetAESDecrypt, NONE_ENC columns become PASSWORDTEXT,
                        ' and SHA_ENC columns stay as stored. As in FindCode, CryptCols must not
                        ' be Nothing here.
                        If CryptCols.ContainsKey(indx + 1) = True Then
                            Select Case CryptCols(indx + 1)
                                Case Czz_Enum_CryptographyType.AES_ENC
                                    ds.Tables(0).Rows(0).Item(indx) = Czz_Lib_Cryptography.GetAESDecrypt(ds.Tables(0).Rows(0).Item(indx))
                                Case Czz_Enum_CryptographyType.NONE_ENC
                                    ds.Tables(0).Rows(0).Item(indx) = PASSWORDTEXT
                                Case Czz_Enum_CryptographyType.SHA_ENC
                                    '되돌릴수 없습니다.
                            End Select
                        End If

                    Next
                    ' The procedure's table itself is returned, not a copy.
                    Result = ds.Tables(0)
                ElseIf ds.Tables(0).Rows.Count = 1 And DialogShowAlways = True Or ds.Tables(0).Rows.Count > 1 Then
                    gridCount = True
                    ' Same precedence as in FindCode: one row with DialogShowAlways True, or two
                    ' or more rows.
                    Result = openDlgList(strFindText, ds)
                ElseIf ds.Tables(0).Rows.Count = 0 Then
                    gridCount = False
                    Result = openDlgList(strFindText, ds)
                End If

                ' An empty table, as from a dialog with no selection, becomes Nothing.
                If Not Result Is Nothing Then
                    If Result.Rows.Count < 1 Then Result = Nothing
                End If

                Return Result
            Else
                Return Result
            End If
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[FindCodeTable@Czz_Ctl_DBPGCodeFind]")
        End Try

    End Function


    Private Sub SelectParamData()
        Try
            Dim strRemContype As String

            Dim param(0) As String
            param(0) = Czz_Parameters.CreateParameters(True, False, False, False, False, False)
            If Not _LoginWin = "" Then
                strRemContype = _LoginWin
            Else
                strRemContype = CD_DBINFO
            End If

            _Czz_Biz_Select.SelectData(strRemContype, paramDs, "", param, SelectDB)
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[SelectParamData@Czz_Ctl_DBNewCodeFind]", Owner)
        End Try
    End Sub
    ''' <summary>
    ''' Supplies strSpName as the value of the only metadata parameter while it is being selected.
    ''' </summary>
    Private Sub Czz_Parameters_SetParameter(sender As Object, e As SetParameterEventArgs) Handles Czz_Parameters.SetParameter
        Try
            Select Case e.RowData.RowState
                Case ParameterTypeEnum.Selecting
                    e.RowData.Parameters(0).Value = strSpName

            End Select
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[Czz_Parameters_SetParameter@Czz_Ctl_DBNewCodeFind]", Owner)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the values of Czz_Parameters1 for each query. Metadata row i sets parameter i - 1, and
    ''' row 0 is never visited, so the mapping holds only when the first metadata row is the one
    ''' sbFormInitSetting1 left out and no other row was skipped. Values come from role or name
    ''' rules; any parameter no rule covers takes the next UserData entry.
    ''' </summary>
    Private Sub Czz_Parameters1_SetParameter(sender As Object, e As SetParameterEventArgs) Handles Czz_Parameters1.SetParameter
        Try
            Select Case e.RowData.RowState
                Case ParameterTypeEnum.Selecting
                    Dim i, j As Integer
                    Dim chk As Boolean = False
                    ' j is the next unused UserData index, advanced once for each parameter that
                    ' no rule covers.
                    j = 0
                    Dim GSYN_CHK As Boolean = False
                    'data_find.sp에 chk_yn변수 추가
                    If paramDs.Tables(0).Rows.Count > 6 Then
                        For i = 1 To paramDs.Tables(0).Rows.Count - 1
                            If paramDs.Tables(0).Rows(i)("COLUMN_NAME") = "@CHK_YN" Then
                                GSYN_CHK = True
                            End If
                        Next i
                        If UserData Is Nothing And GSYN_CHK = False Then
                            Czz_Ctl_Message.DisplayMsg("UserData에 값을 넣어 주셔야 합니다.")
                            Exit Sub
                        End If
                    End If
                    If (Not Parameters Is Nothing) Then
                        ' Name matching is used only with exactly five role entries. Each metadata
                        ' name is looked up in Parameters, and chk records whether one matched, so
                        ' unmatched names fall through to UserData.
                        If Parameters.Count = 5 Then
                            For i = 1 To paramDs.Tables(0).Rows.Count - 1
                                For Each p As NewCodeFindParameter In Parameters
                                    If paramDs.Tables(0).Rows(i)("COLUMN_NAME") = p.ParamName Then
                                        chk = True
                                        Select Case p.ParamType
                                            Case NewCFParamType.NONE

                                            Case NewCFParamType.GUBUN_TY                                                'gubun
                                                ' GUBUN gets nTyGubun as text when IsUseComboList is
                                                ' True, otherwise the fixed "A"; for example,
                                                ' nTyGubun 2 is sent as "2".
                                                e.RowData.Parameters(i - 1).Value = CType(IIf(_IsUseComboList = True, nTyGubun.ToString(), "A"), String)

                                            Case NewCFParamType.TYPE_TY                                                 'type
                                                e.RowData.Parameters(i - 1).Value = sTYPE

                                            Case NewCFParamType.PAGE_SZ                                                 'pagesize
                                                ' Page size DialogNumberOfDataOnGrid with page
                                                ' number 1 means the query returns only the first
                                                ' page; iCT_CNT tells the dialog how many pages
                                                ' exist.
                                                e.RowData.Parameters(i - 1).Value = DialogNumberOfDataOnGrid
                                            Case NewCFParamType.PAGE_NO                                                 'pageno
                                                e.RowData.Parameters(i - 1).Value = 1
                                            Case NewCFParamType.VALUE
                                                ' Empty find text is sent as empty in every mode;
                                                ' only non-empty text goes through the conversion
                                                ' chosen by EncrytTypeFindText.
                                                If Not strFindText = "" Then
                                                    Select Case EncrytTypeFindText
                                                        Case Czz_Enum_CryptographyType.AES_ENC
                                                            e.RowData.Parameters(i - 1).Value = Czz_Lib_Cryptography.GetAESEncrypt(strFindText)
                                                        Case Czz_Enum_CryptographyType.NONE_ENC
                                                            e.RowData.Parameters(i - 1).Value = Czz_Lib_Cryptography.GetSHA512(strFindText)
                                                        Case Czz_Enum_CryptographyType.SHA_ENC
                                                            e.RowData.Parameters(i - 1).Value = strFindText
                                                    End Select

                                                Else
                                                    e.RowData.Parameters(i - 1).Value = strFindText
                                                End If
                                        End Select
                                    End If
                                Next
                                ' No role matched this name, so it takes the next UserData value;
                                ' a matched name only resets chk for the next name.
                                If chk = False Then
                                    e.RowData.Parameters(i - 1).Value = UserData(j)
                                    j = j + 1
                                Else
                                    chk = False
                                End If
                            Next
                        Else
                            ' Without five role entries, fixed parameter names decide the values.
                            ' Select Case tests its cases in order, so a CboUserDataColumnName
                            ' equal to one of the fixed names never reaches its own case.
                            For i = 1 To paramDs.Tables(0).Rows.Count - 1
                                Select Case paramDs.Tables(0).Rows(i)("COLUMN_NAME")
                                    Case "@GUBUN_TY"
                                        e.RowData.Parameters(i - 1).Value = CType(IIf(_IsUseComboList = True, nTyGubun.ToString(), "A"), String)
                                    Case "@TYPE_TY"
                                        e.RowData.Parameters(i - 1).Value = sTYPE
                                    Case "@PAGE_SZ"
                                        e.RowData.Parameters(i - 1).Value = DialogNumberOfDataOnGrid
                                    Case "@VALUE"
                                        If Not strFindText = "" Then
                                            Select Case EncrytTypeFindText
                                                Case Czz_Enum_CryptographyType.AES_ENC
                                                    e.RowData.Parameters(i - 1).Value = Czz_Lib_Cryptography.GetAESEncrypt(strFindText)
                                                Case Czz_Enum_CryptographyType.NONE_ENC
                                                    e.RowData.Parameters(i - 1).Value = Czz_Lib_Cryptography.GetSHA512(strFindText)
                                                Case Czz_Enum_CryptographyType.SHA_ENC
                                                    e.RowData.Parameters(i - 1).Value = strFindText
                                            End Select

                                        Else
                                            e.RowData.Parameters(i - 1).Value = strFindText
                                        End If
                                    Case "@PAGE_NO"
                                        e.RowData.Parameters(i - 1).Value = 1
                                    Case "@CHK_YN"
                                        ' @CHK_YN is sent empty when IsChkBoxValue is True and as
                                        ' "Y" otherwise.
                                        If IsChkBoxValue = True Then
                                            e.RowData.Parameters(i - 1).Value = ""
                                        Else
                                            e.RowData.Parameters(i - 1).Value = "Y"
                                        End If
                                    Case "@FR_DATE"
                                        ' FR_DATE takes the first seven characters of the first
                                        ' server-time element, appends "-01" and drops the
                                        ' hyphens; for text in yyyy-MM-dd form, this gives the
                                        ' first day of that month as yyyyMM01. TO_DATE drops the
                                        ' hyphens from the whole element.
                                        e.RowData.Parameters(i - 1).Value = Replace(AuthClient.fnGetServerTime()(0).Substring(0, 7) + "-01", "-", "")
                                    Case "@TO_DATE"
                                        e.RowData.Parameters(i - 1).Value = Replace(AuthClient.fnGetServerTime()(0), "-", "")
                                    Case CboUserDataColumnName
                                        ' Only the part of the combo value before the first "|" is
                                        ' sent; a value without "|" is sent whole.
                                        e.RowData.Parameters(i - 1).Value = _CboUserDataValue.Split("|"c)(0)
                                    Case Else
                                        ' UserData needs an entry for every parameter that reaches
                                        ' this case; otherwise the index raises and the handler
                                        ' shows the error.
                                        e.RowData.Parameters(i - 1).Value = UserData(j)
                                        j = j + 1
                                End Select
                            Next
                        End If
                    Else
                        ' With Parameters Nothing, the same fixed-name mapping applies as in the
                        ' branch above.
                        For i = 1 To paramDs.Tables(0).Rows.Count - 1
                            Select Case paramDs.Tables(0).Rows(i)("COLUMN_NAME")
                                Case "@GUBUN_TY"
                                    e.RowData.Parameters(i - 1).Value = CType(IIf(_IsUseComboList = True, nTyGubun.ToString(), "A"), String)
                                Case "@TYPE_TY"
                                    e.RowData.Parameters(i - 1).Value = sTYPE
                                Case "@PAGE_SZ"
                                    e.RowData.Parameters(i - 1).Value = DialogNumberOfDataOnGrid
                                Case "@VALUE"
                                    If Not strFindText = "" Then
                                        Select Case EncrytTypeFindText
                                            Case Czz_Enum_CryptographyType.AES_ENC
                                                e.RowData.Parameters(i - 1).Value = Czz_Lib_Cryptography.GetAESEncrypt(strFindText)
                                            Case Czz_Enum_CryptographyType.NONE_ENC
                                                e.RowData.Parameters(i - 1).Value = Czz_Lib_Cryptography.GetSHA512(strFindText)
                                            Case Czz_Enum_CryptographyType.SHA_ENC
                                                e.RowData.Parameters(i - 1).Value = strFindText
                                        End Select

                                    Else
                                        e.RowData.Parameters(i - 1).Value = strFindText
                                    End If
                                Case "@PAGE_NO"
                                    e.RowData.Parameters(i - 1).Value = 1
                                Case "@CHK_YN"
                                    If IsChkBoxValue = True Then
                                        e.RowData.Parameters(i - 1).Value = ""
                                    Else
                                        e.RowData.Parameters(i - 1).Value = "Y"
                                    End If
                                Case "@FR_DATE"
                                    e.RowData.Parameters(i - 1).Value = Replace(AuthClient.fnGetServerTime()(0).Substring(0, 7) + "-01", "-", "")
                                Case "@TO_DATE"
                                    e.RowData.Parameters(i - 1).Value = Replace(AuthClient.fnGetServerTime()(0), "-", "")
                                Case CboUserDataColumnName
                                    e.RowData.Parameters(i - 1).Value = _CboUserDataValue.Split("|"c)(0)
                                Case Else
                                    e.RowData.Parameters(i - 1).Value = UserData(j)
                                    j = j + 1
                            End Select
                        Next
                    End If

            End Select
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[Czz_Parameters1_SetParameter@Czz_Ctl_DBNewCodeFind]", Owner)
        End Try

    End Sub

    ''' <summary>
    ''' Param Add
    ''' </summary>
    ''' <param name="pName1">Parameter Name</param>
    ''' <param name="pType1">Parameter Type</param>
    ''' <param name="pName2">Parameter Name</param>
    ''' <param name="pType2">Parameter Type</param>
    ''' <param name="pName3">Parameter Name</param>
    ''' <param name="pType3">Parameter Type</param>
    ''' <param name="pName4">Parameter Name</param>
    ''' <param name="pType4">Parameter Type</param>
    ''' <param name="pName5">Parameter Name</param>
    ''' <param name="pType5">Parameter Type</param>
    ''' <remarks>최대 파라메터</remarks>
    Public Sub ParamAdd(ByVal pName1 As String, ByVal pType1 As NewCFParamType _
                        , ByVal pName2 As String, ByVal pType2 As NewCFParamType _
                        , ByVal pName3 As String, ByVal pType3 As NewCFParamType _
                        , ByVal pName4 As String, ByVal pType4 As NewCFParamType _
                        , ByVal pName5 As String, ByVal pType5 As NewCFParamType)
        ' Forwards five name and role pairs to Parameters; the handler matches names against it
        ' only when Parameters.Count is 5.
        Parameters.Add(pName1, pType1, pName2, pType2, pName3, pType3, pName4, pType4, pName5, pType5)
    End Sub

End Class
