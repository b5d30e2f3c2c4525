' Fills a combo box with code/name rows returned by a stored procedure and keeps the codes
' available for lookup. The caller sets SPname and SpParmNm, fills arrParm, then calls
' sbComboSelect. sbComboSelect validates the setup in sbFormInitSetting and builds the XML
' parameter string through Czz_Parameters, whose SetParameter handler copies arrParm values by
' position. It then runs the procedure through the remote select component and loads the first
' result table. The plBinding flag is raised during loading so that lookups and the public
' SelectedIndexChanged event stay quiet until the list is complete.
Imports Milaria
Imports Milaria.Business
Imports Milaria.Business.Security
Imports System.Windows.Forms
Imports System.Data.SqlClient

<System.Drawing.ToolboxBitmap(GetType(Czz_Ctl_DBCombo), "Milaria.Common.Czz_Ctl_DBCombo.bmp")> _
Public Class Czz_Ctl_DBCombo
    Inherits System.Windows.Forms.UserControl

#Region "멤버변수,프로퍼티 선언"
    ''' <summary>
    ''' Appended to method names in error text, giving tags such as
    ''' "[sbComboSelect@Czz_Ctl_DBCombo]".
    ''' </summary>
    Private Const ucMe As String = "@Czz_Ctl_DBCombo]"

    ''' <summary>
    ''' Stored procedure to run; sbFormInitSetting refuses to load when it is blank.
    ''' </summary>
    Public SPname As String = ""
    ''' <summary>
    ''' Parameter values, matched by position to the names in SpParmNm; sbSetNumOfPARM reallocates
    ''' this array and discards earlier values.
    ''' </summary>
    Public arrParm As String() = New String() {""}
    Public ParmCnt As Int16 = 0
    Public ParmNm As String

    ''' <summary>
    ''' Column 0 (the code) of each result row, filled by sbComboSelect.
    ''' </summary>
    Public GetCodeList() As String = New String() {}
    ''' <summary>
    ''' Every column of every result row, indexed as (row, column).
    ''' </summary>
    Public GetCodeList2(,) As String = New String(,) {}

#End Region

#Region "열거형 및 Types"

    Enum DCBO As Integer
        CODE
        NAME
        REF1
        REF2
        REF3
        REF4
        REF5
        REF6
        REF7
        REF8
        REF9
        REF10
    End Enum

    Public Structure Code
        Public nm As String
        Public cd As String
        Public Ref1 As String
        Public Ref2 As String
        Public Ref3 As String
        Public Ref4 As String
        Public Ref5 As String
        Public Ref6 As String
        Public Ref7 As String
        Public Ref8 As String
        Public Ref9 As String
        Public Ref10 As String
    End Structure
#End Region

#Region " Windows Form 디자이너에서 생성한 코드 "

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub
#End Region

#Region "'속성(Properties)"
    ''' <summary>
    ''' The default "CUBECON" is sent to SelectData as an empty database name; any other value is
    ''' passed through.
    ''' </summary>
    Private _SelectDB As String = "CUBECON"
    Public Property SelectDB() As String
        Get
            Return _SelectDB
        End Get
        Set(ByVal Value As String)
            _SelectDB = Value
        End Set
    End Property

    Public Property SpParmNm() As String
        Get
            Return mParmNm
        End Get
        Set(ByVal Value As String)
            mParmNm = Value
            ' Counts the "|"-separated names and resizes arrParm to match, so "A|B|C" gives
            ' ParmCnt 3 and arrParm(0..2), while a blank string gives 0. Set this before filling
            ' arrParm.
            sbSetNumOfPARM(IIf(mParmNm.Trim() = "", 0, mParmNm.Split("|").Length))
        End Set
    End Property


    '란 때 사용하는 doropdownstyle 속성을 처리
    <System.ComponentModel.BrowsableAttribute(True), _
    System.ComponentModel.Description("콤보박스 DropDownStyle을 설정한다."), _
    System.ComponentModel.Category("_Milaria.모양")> _
    Public Property DropDownStyle() As System.Windows.Forms.ComboBoxStyle
        Get
            Return ctlDBCbo.DropDownStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.ComboBoxStyle)
            ctlDBCbo.DropDownStyle = Value
        End Set
    End Property

    <System.ComponentModel.BrowsableAttribute(True), _
    System.ComponentModel.Description("콤보박스 목록에 표시될 최대 엔트리 수를 설정합니다."), _
    System.ComponentModel.Category("_Milaria.모양")> _
    Public Property MaxDropDownItems() As Integer
        Get
            Return ctlDBCbo.MaxDropDownItems
        End Get
        Set(ByVal Value As Integer)
            ctlDBCbo.MaxDropDownItems = Value
        End Set
    End Property

    <System.ComponentModel.BrowsableAttribute(True), _
    System.ComponentModel.Description("컨트롤에 포함된 텍스트입니다."), _
    System.ComponentModel.Category("_Milaria.모양")> _
   Public Overrides Property Text() As String
        Get
            Return ctlDBCbo.Text
        End Get
        Set(ByVal Value As String)

            ctlDBCbo.Text = Value

        End Set
    End Property

    Private _useTotalItem As Boolean = False
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.Category("_Milaria.동작")> _
    <System.ComponentModel.Description("전체선택 여부")> _
    Public Property UseTotalItem() As Boolean
        Get
            Return _useTotalItem
        End Get
        Set(ByVal value As Boolean)
            ' The total and empty items are exclusive: turning one on turns the other off, but
            ' turning one off leaves the other unchanged.
            _useTotalItem = value
            If (value = True) Then
                UseEmptyItem = False
            End If
        End Set
    End Property


    Private _useEmptyItem As Boolean = False
    <System.ComponentModel.Description("빈값선택 여부")> _
    <System.ComponentModel.Category("_Milaria.동작")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Property UseEmptyItem() As Boolean
        Get
            Return _useEmptyItem
        End Get
        Set(ByVal value As Boolean)
            _useEmptyItem = value
            If (value = True) Then
                UseTotalItem = False
            End If
        End Set
    End Property


    Public Property SelectedIndex() As Integer
        Get
            Return ctlDBCbo.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            ctlDBCbo.SelectedIndex = value
        End Set
    End Property
    Public Property SelectedItem() As Object
        Get
            Return ctlDBCbo.SelectedItem
        End Get
        Set(ByVal value As Object)
            ctlDBCbo.SelectedItem = value
        End Set
    End Property

    Private _SelectedValue As Object
    ''' <summary>
    ''' Only stored here and not linked to the combo selection; GetSelectedValue returns the code of
    ''' the current item.
    ''' </summary>
    Public Property SelectedValue() As Object
        Get
            Return _SelectedValue
        End Get
        Set(ByVal value As Object)
            _SelectedValue = value
        End Set
    End Property

    Private _SelectedText As String
    Public Property SelectedText() As String
        Get
            Return _SelectedText
        End Get
        Set(ByVal value As String)
            _SelectedText = value
        End Set
    End Property

    ''' <summary>
    ''' Passes through to the inner combo's BackColor.
    ''' </summary>
    Public Property NewProperty() As Color
        Get
            Return ctlDBCbo.BackColor
        End Get
        Set(ByVal Value As Color)
            ctlDBCbo.BackColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Item names joined with "|", with any total or empty item first, such as "전체|A|B".
    ''' </summary>
    Private _Combolist As String = ""
    Public ReadOnly Property Combolist() As String
        Get
            Return _Combolist
        End Get
    End Property

    Private _Items() As String
    Public ReadOnly Property Items() As String()
        Get
            Return _Items
        End Get
    End Property

    Private _Values() As String
    Public ReadOnly Property Values() As String()
        Get
            Return _Values
        End Get
    End Property

    Private _Result As Dictionary(Of String, String)
    Public ReadOnly Property Result() As Dictionary(Of String, String)
        Get
            Return _Result
        End Get
    End Property

    ''' <summary>
    ''' Finds the code of the current item by matching its text against the name keys in _Result.
    ''' Returns Nothing when nothing is selected or loading is still in progress. Call sbComboSelect
    ''' first so that _Result exists.
    ''' </summary>
    Public Function GetSelectedValue() As String

        If ctlDBCbo.SelectedIndex <> -1 And Not plBinding Then

            For Each d As KeyValuePair(Of String, String) In _Result
                If d.Key = ctlDBCbo.SelectedItem Then
                    Return d.Value
                End If
            Next
        End If

        Return Nothing

    End Function

    Public Function SetSelectedValue(ByVal value As String) As Boolean

        If Not plBinding Then
            Dim index As Integer = 0
            ' The position counted here is used as the combo index, so it matches the item only
            ' while each combo item has exactly one dictionary entry in the same order.
            For Each d As KeyValuePair(Of String, String) In _Result
                If d.Value = value Then
                    ctlDBCbo.SelectedIndex = index
                    Return True
                End If
                index += 1
            Next
        End If
        Return False
    End Function


    <System.ComponentModel.CategoryAttribute("_Milaria")> _
    <System.ComponentModel.DescriptionAttribute("콤보박스 선택후 발생하는 이벤트")> _
    <System.ComponentModel.BrowsableAttribute(True)> _
    Public Event SelectedIndexChanged As EventHandler


#End Region

#Region "이벤트 및 함수"

    Private _czz_Select As Business.Czz_Biz_Common_Select
    Private mParmNm As String = ""
    ''' <summary>
    ''' True while sbComboSelect fills the list; it blocks the public event and both value lookups.
    ''' </summary>
    Private plBinding As Boolean = False

    ''' <summary>
    ''' Checks SPname and ParmCnt, then registers ParmCnt input VarChar parameters named from
    ''' SpParmNm. If ParmCnt is greater than the number of names, indexing the split throws; the
    ''' Catch shows the error and returns False.
    ''' </summary>
    Private Function sbFormInitSetting() As Boolean
        Dim lsMsg As String = ""
        Dim i As Short
        Dim oRecParm As ParametersInfo
        Dim lbValid As Boolean 'Flag. True:Valid / False:InValid

        Try
            oRecParm = New ParametersInfo

            lbValid = True

            If SPname.Trim() = "" Then
                lsMsg = "sp명이 정의되지 않았습니다." & ControlChars.CrLf
                lbValid = False
            End If

            ' Both problems are collected into one message before returning.
            If ParmCnt < 0 Then lsMsg = lsMsg & "파라미터 갯수가 잘못된 값입니다.  ==> " : lbValid = False

            If lbValid = False Then
                MsgBox(lsMsg, MsgBoxStyle.Critical)
                Return False
            End If

            With oRecParm
                .Clear()

                For i = 0 To ParmCnt - 1
                    .Add(mParmNm.Split("|")(i), ParameterDirection.Input, 0, 0, 0, SqlDbType.VarChar)
                Next
            End With

            Czz_Parameters.SelectParameters = oRecParm

            Return True

        Catch ex As Exception

            Call Czz_Ctl_Message.DisplayMsg(ex, "[sbFormInitSetting" & ucMe)

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Copies arrParm into the parameter row by index, so arrParm must hold at least ParmCnt
    ''' entries. An index error is displayed rather than raised.
    ''' </summary>
    Private Sub Czz_Parameters_SetParameter(ByVal sender As Object, ByVal e As SetParameterEventArgs) Handles Czz_Parameters.SetParameter
        Dim i As Int16

        Try
            For i = 0 To ParmCnt - 1
                e.RowData.Parameters(i).Value = arrParm(i)
            Next

        Catch ex As Exception
            Call Czz_Ctl_Message.DisplayMsg(ex, "[Czz_Parameters_SetParameter" & ucMe)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the list. Row column 0 is the code and column 1 is the display name. _Result maps each
    ''' name to its code, and the first row wins when names repeat. On failure, the error is wrapped
    ''' with this method's tag and rethrown.
    ''' </summary>
    Public Sub sbComboSelect()
        Dim DO_DS As DataSet
        Dim Parm As String

        Dim cntCtl As Short
        Dim colCtl As Short

        Try

            plBinding = True
            DO_DS = New DataSet()

            ' The early exit still reaches Finally, which resets plBinding and the cursor.
            If Not sbFormInitSetting() Then
                Exit Sub
            End If

            _czz_Select = CType(Czz_Ctl_RemotingConfig.CreateCOM("Milaria.Business.CommonCom", "Czz_Biz_Common_Select", Nothing), Milaria.Business.Czz_Biz_Common_Select)

            ' Passes True as the first flag only when parameters were registered.
            If ParmCnt = 0 Then
                Parm = Czz_Parameters.CreateParameters(False, False, False, False, False, False)
            Else
                Parm = Czz_Parameters.CreateParameters(True, False, False, False, False, False)
            End If

            ' Lets the XML be shown before it is sent, when the parameter component asks for this.
            If Czz_Parameters.ShowParameterbeforeSubmit Then
                ParameterXMLDialog.OpenDialog(Parm)
            End If

            '** 일반 파라메타
            If _SelectDB = "CUBECON" Then
                _czz_Select.SelectData(AuthClient.CD_DBINFO, DO_DS, "", Parm, SPname, "")
            Else
                _czz_Select.SelectData(AuthClient.CD_DBINFO, DO_DS, "", Parm, SPname, _SelectDB)
            End If

            ' Results are reset before the table is read, so an empty result leaves no names and
            ' no codes.
            _Combolist = ""
            _Result = New Dictionary(Of String, String)

            If DO_DS.Tables(0).Rows.Count > 0 Then
                ctlDBCbo.Items.Clear()
                With DO_DS.Tables(0)
                    Dim nmColIdx As Integer = 0
                    If UseEmptyItem OrElse UseTotalItem Then
                        nmColIdx = 1
                    Else
                        nmColIdx = 0
                    End If

                    ReDim GetCodeList(.Rows.Count - 1)
                    ReDim GetCodeList2(.Rows.Count - 1, .Columns.Count - 1)
                    ' The extra item maps to an empty code and is added before the data rows, so
                    ' it becomes index 0.
                    If UseTotalItem Then
                        _Result.Add("전체", "")
                        GetCodeList(0) = ""
                        GetCodeList2(0, 0) = ""
                        _Combolist = "|전체"
                        ctlDBCbo.Items.Add("전체")
                    End If

                    If UseEmptyItem Then
                        _Result.Add(" ", "")
                        GetCodeList(0) = ""
                        GetCodeList2(0, 0) = ""
                        _Combolist = "| "
                        ctlDBCbo.Items.Add(" ")
                    End If

                    For cntCtl = 0 To .Rows.Count - 1
                        For colCtl = 0 To .Columns.Count - 1
                            GetCodeList2(cntCtl, colCtl) = .Rows(cntCtl)(colCtl)
                        Next
                        GetCodeList(cntCtl) = .Rows(cntCtl).Item(0)
                        ctlDBCbo.Items.Add(.Rows(cntCtl).Item(1))

                        _Combolist = _Combolist + "|" + DO_DS.Tables(0).Rows(cntCtl).Item(1)

                        ' A repeated name is still added to the combo but gets no new dictionary
                        ' entry.
                        If Not _Result.ContainsKey(CStr(DO_DS.Tables(0).Rows(cntCtl).Item(1))) Then
                            _Result.Add(DO_DS.Tables(0).Rows(cntCtl).Item(1), DO_DS.Tables(0).Rows(cntCtl).Item(0))
                        End If

                    Next

                    ' This runs while plBinding is True, so selecting the first item does not
                    ' raise the public event.
                    ctlDBCbo.SelectedIndex = 0

                    ' Drops the leading separator: "|전체|A|B" becomes "전체|A|B", and "|A|B" becomes
                    ' "A|B".
                    _Combolist = _Combolist.Substring(1, _Combolist.Length - 1)

                End With

            Else
                ' With no rows, the old items are removed, leaving no selection and an empty
                ' _Result.
                ctlDBCbo.Items.Clear()
            End If

            plBinding = False

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Throw New Exception("[sbComboSelect" & ucMe, ex)
        Finally
            plBinding = False
            Me.Cursor = Cursors.Arrow
        End Try
    End Sub

    ''' <summary>
    ''' Negative counts are reported and ignored. A count of 0 gives ReDim arrParm(-1), which is an
    ''' empty array.
    ''' </summary>
    Public Sub sbSetNumOfPARM(Optional ByVal pNumber As Short = 0)
        If pNumber < 0 Then
            MsgBox("파라미터 갯수가 잘못된 값입니다.  ==> '" & pNumber.ToString() & "'", MsgBoxStyle.Critical)
        Else
            ParmCnt = pNumber
            ReDim arrParm(ParmCnt - 1)
        End If
    End Sub

    Private Sub Czz_Ctl_DBCombo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Runs at load, replacing any DropDownStyle set earlier; a value set after loading
            ' stays.
            ctlDBCbo.DropDownStyle = ComboBoxStyle.DropDownList
        Catch ex As Exception
            Call Czz_Ctl_Message.DisplayMsg(ex, "[Czz_Ctl_DBCombo_Load" & ucMe)
        End Try
    End Sub

    ' 콤보박스 선택 후, 선택한 결과($가 포함된 결과, 단일 결과)에 대한 처리는 사용자가 이벤트에서 처리한다.
    ' 사용자 이벤트 호출
    Private Sub ctlDBCbo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlDBCbo.SelectedIndexChanged

        ' Relays user selections only; changes made while sbComboSelect is loading are suppressed.
        If Not plBinding Then
            RaiseEvent SelectedIndexChanged(Me, e)
        End If

    End Sub

    ''' <summary>
    ''' Removes only the visible items; _Result, the code arrays and Combolist keep their last
    ''' loaded values.
    ''' </summary>
    Public Sub Clear()
        Try
            ctlDBCbo.Items.Clear()
        Catch ex As Exception
            Call Czz_Ctl_Message.DisplayMsg(ex, "[Czz_Ctl_DBCombo_Clear" & ucMe)
        End Try
    End Sub

#End Region

End Class
