' Shows a query result in a C1FlexGrid, tracks row edits in the first column and sends them back
' to the database. SelectData fills `ds` and copies it cell by cell into `_KeyGrid`, and
' SortSettingGrid later reorders those same rows through `dv`. AddData and DeleteData set the
' status marks "I", "U" and "D" in column 0. SaveData reads those marks, builds the save
' parameters from the grid and then queries again, so the grid is reloaded from the database after
' every save.
Imports C1.Win.C1FlexGrid
Imports Milaria.Common
Imports Milaria.Common.DataGrid
Imports System.Data

Public Class Czz_uif_UpdateGrid
#Region "Common Function"
#Region "Class Member"
    ''' <summary>
    ''' Suffix for the error tag passed to DisplayMsg, so "[SelectData" &amp; ucME gives a bracketed
    ''' location string.
    ''' </summary>
    Private Const ucME As String = "@Milaria.Forms.Czz_uif_UpdateGrid]"
    ''' <summary>
    ''' Unfiltered view of the first result table, created by SelectData; SortSettingGrid sets its
    ''' Sort and reads rows back in that order.
    ''' </summary>
    Private dv As DataView
    ''' <summary>
    ''' Holds the latest query result; SortSettingGrid reads it and exits when it is Nothing or has
    ''' no tables.
    ''' </summary>
    Private ds As DataSet

#End Region

#Region "Constructor"
    Public Sub New()
        InitializeComponent()
        Me.fnSetResource()
    End Sub

#End Region

#End Region

#Region "SelectData & SaveData & AddData & DeleteData"

#Region "SelectData & SaveData"
  ''' <summary>
  ''' A SqlException is passed on to the caller, while any other error is shown through DisplayMsg
  ''' and the method returns.
  ''' </summary>
  Protected Overrides Sub SelectData()
    Try
      ' 데이터셋 생성
      ds = New DataSet
      ' 1. 파라메터 생성
      Dim XmlString As String = Me.Czz_Parameters.CreateParameters(True, False, False, False, False, False)
      ' Parameter Dialog로 보여주기
      If Czz_Parameters.ShowParameterbeforeSubmit = True Then
        ParameterXMLDialog.OpenDialog(XmlString)
      End If
      TimeTest.tempTime = New System.TimeSpan(Now.Ticks)
      ' 2. biz function call
      _Czz_Biz_Select.SelectData(CD_DBINFO, ds, "RESULT", XmlString)
      ' 3. Data Binding
      TimeTest.tDBBinding = (New System.TimeSpan(Now.Ticks))
      If ds.Tables(0).Rows.Count = 0 Then
        If (Me.Name.ToUpper.StartsWith("DR") Or Me.Name.ToUpper.StartsWith("DX")) Then
        End If
        ' An empty result sets QUERYX and clears the data rows, keeping the fixed header rows.
        _KeyGrid.Rows.Count = _KeyGrid.Rows.Fixed
        RowStatus = RowStatusEnum.QUERYX
      Else
        ' Existing rows beyond the fixed rows are removed first, then the grid is sized to the
        ' table, so a previous result never leaves extra rows behind.
        Try
          Dim RowCount As Integer = _KeyGrid.Rows.Fixed
          Dim ColCount As Integer = _KeyGrid.Cols.Fixed
          _KeyGrid.Redraw = False
          _KeyGrid.Rows.RemoveRange(RowCount, _KeyGrid.Rows.Count() - RowCount)
          _KeyGrid.Rows.Count = ds.Tables(0).Rows.Count() + RowCount
          ' Fixed columns (status marks) are blanked, and table column ii lands in grid column ii
          ' + Cols.Fixed. DBNull becomes "" and other values are right-trimmed, so "AB  " shows as
          ' "AB".
          For kk As Integer = RowCount To _KeyGrid.Rows.Count - 1
            For ii As Integer = 0 To ColCount - 1
              ' I, U, D 상태
              _KeyGrid.Item(kk, ii) = ""
            Next
            For ii As Integer = 0 To ds.Tables(0).Columns.Count - 1
              _KeyGrid.Item(kk, ii + ColCount) = If(IsDBNull(ds.Tables(0).Rows(kk - RowCount).Item(ii)), "", RTrim(ds.Tables(0).Rows(kk - RowCount).Item(ii)))
            Next
          Next
          dv = ds.Tables(0).DefaultView
          _KeyGrid.Redraw = True
        Catch ex As System.Data.SqlClient.SqlException
          Throw ex
        Catch ex As Exception
          If (Me.Name.ToUpper.StartsWith("DR") Or Me.Name.ToUpper.StartsWith("DX")) Then
            Throw New Exception("Data를 화면에 Display 중 오류가 발생하였습니다.[DataBindToGrid@Milaria.Forms.Czz_uif_Base]", ex)
          Else
            Throw New Exception("Data를 화면에 Display 중 오류가 발생하였습니다.[DataBindToGrid@Milaria.Forms.Czz_uif_Base]", ex)
          End If
        End Try
        RowStatus = RowStatusEnum.QUERY
        ' Replaces the view taken on the line above with a new view of the same table, so no Sort
        ' from an earlier query carries over.
        dv = New DataView(ds.Tables(0))
      End If
      Me.Cursor = Cursors.Arrow
    Catch sex As System.Data.SqlClient.SqlException
      Throw sex
    Catch ex As Exception
      Me.Cursor = Cursors.Default
      DisplayMsg(ex, "[SelectData" & ucME)
      Exit Sub
    End Try
  End Sub

  ''' <summary>
  ''' Ends any open cell edit first, so a value still being typed is included before the status
  ''' column is scanned.
  ''' </summary>
  Protected Overrides Sub SaveData()
    Dim ii As Integer
    _KeyGrid.FinishEditing()
    Dim hInsert As Boolean = False
    Dim hDel As Boolean = False
    Dim hUpdate As Boolean = False
    ' Scans column 0 of every data row and records which kinds of change exist; these flags tell
    ' CreateParametersFromGrid which sections to build.
    Try
      ' 상태 설정 T : I, U, D
      For ii = _KeyGrid.Rows.Fixed To _KeyGrid.Rows.Count() - 1
        If _KeyGrid.Item(ii, 0) = "I" Then
          hInsert = True
        ElseIf _KeyGrid.Item(ii, 0) = "D" Then
          hDel = True
        ElseIf _KeyGrid.Item(ii, 0) = "U" Then
          hUpdate = True
        End If
      Next ii
      ' toolbar 조회 버튼 ClickEvent Argument
      Dim e As System.Windows.Forms.ToolBarButtonClickEventArgs
      ' Arguments for the navigator toolbar's button at index 4, used below to rerun the query.
      e = New System.Windows.Forms.ToolBarButtonClickEventArgs(Me.tbrNavigator.Buttons.Item(4))

      ' With no marked rows, nothing is sent to the database, but the query below still runs.
      If hInsert OrElse hDel OrElse hUpdate Then
        ' 1. 파라메터 생성
        Dim XmlString As String
        XmlString = Czz_Parameters.CreateParametersFromGrid(_KeyGrid, hInsert, hDel, hUpdate)
        ' Parameter Dialog로 보여주기
        If Czz_Parameters.ShowParameterbeforeSubmit = True Then
          ParameterXMLDialog.OpenDialog(XmlString)
        End If
        ' 2. biz function call
        _Czz_Biz_Save.SaveData(CD_DBINFO, XmlString)
        ' Reports the time from tGridSaveStart until the save call returns, only when timing is
        ' switched on.
        If TimeTest.doTimeTest = True Then
          TimeTest.tDBBinding = (New System.TimeSpan(Now.Ticks))
          Czz_Ctl_Message.DisplayMsg("0.SaveData Time Record (sec)" & vbCrLf & "1.DB Access Time :" & TimeTest.tDBBinding.Subtract(TimeTest.tGridSaveStart).ToString, MsgBoxType_enum.Tick_Mark, MessageType_enum.ProgramsConstruct, "Perfomance Test")
          TimeTest.doSave = True
        End If
      End If
      ' 다시 조회 실행
      Me.tbrNavigator_ButtonClick(Me, e)
    Catch ex As Exception
      Me.Cursor = Cursors.Default
      Throw New Exception("[SaveData@Milaria.Forms.Czz_uif_UpdateGrid]", ex)
    End Try
  End Sub
#End Region

#Region "AddData & DeleteData"
  ''' <summary>
  ''' A new row always goes directly below the fixed rows, at the top of the data, and is marked
  ''' "I".
  ''' </summary>
  Protected Overrides Sub AddData()
    Try
      ' FixedData: Add
      _KeyGrid.Rows.Insert(_KeyGrid.Rows.Fixed)
      ' FixedData: 내용
      _KeyGrid(_KeyGrid.Rows.Fixed, 0) = "I"
      _KeyGrid.Select(_KeyGrid.Rows.Fixed, 1)
      ' GridData : 칼럼별 기본값 추가
      Dim cDc As Short
      ' Column 0 holds the status and is skipped. String, DateTime and untyped columns get "", and
      ' any other typed column gets 0.
      For cDc = 1 To _KeyGrid.Cols.Count - 1
        If Not _KeyGrid.Cols(cDc).DataType Is Nothing Then
          If _KeyGrid.Cols(cDc).DataType.ToString = "System.String" Or _KeyGrid.Cols(cDc).DataType.ToString = "System.DateTime" Then
            _KeyGrid(_KeyGrid.Rows.Fixed, cDc) = ""
          Else
            _KeyGrid(_KeyGrid.Rows.Fixed, cDc) = 0
          End If
        Else
          _KeyGrid(_KeyGrid.Rows.Fixed, cDc) = ""
        End If
      Next
    Catch ex As Exception
      Throw New Exception("[AddData@Milaria.Forms.Czz_uif_UpdateGrid]")
    End Try
  End Sub
  ''' <summary>
  ''' Delete acts as a toggle on the row at the top of the selection. An "I" row is removed
  ''' outright. A "U" row becomes "D" with UserData "UD", and deleting it again restores "U". An
  ''' unmarked row goes "" to "D" and back to "".
  ''' </summary>
  Protected Overrides Sub DeleteData()
    Try
      Dim NowRow As Integer = _KeyGrid.Selection.r1
      Dim SelectCells As C1.Win.C1FlexGrid.CellRange = _KeyGrid.Selection
      Dim NowStatus As String
      '이상한 인수 입력
      If NowRow < 0 Then Exit Sub
      NowStatus = CType(_KeyGrid.Item(NowRow, 0), String)
      If NowStatus = "I" Then
        '신규 try again
        _KeyGrid.Rows.Remove(NowRow)
      ElseIf NowStatus = "D" Then
        '삭제 untry
        If _KeyGrid.Rows(NowRow).UserData = "UD" Then
          _KeyGrid.Item(NowRow, 0) = "U"
          _KeyGrid.Rows(NowRow).UserData = Nothing
        Else
          _KeyGrid.Item(NowRow, 0) = ""
        End If
      ElseIf NowStatus = "U" Then
        '수정후 삭제 -> 무조건 삭제
        _KeyGrid.Rows(NowRow).UserData = "UD"
        _KeyGrid.Item(NowRow, 0) = "D"
      Else
        '정상 -> 삭제
        _KeyGrid.Item(NowRow, 0) = "D"
      End If
      ' When no data rows remain, for example after removing the only inserted row, the delete and
      ' save controls are disabled.
      If _KeyGrid.Rows.Count() = _KeyGrid.Rows.Fixed Then
        Me.tbbDelete.Enabled = False
        Me.tbbSave.Enabled = False
        Me.pcbDelete.Enabled = False
        Me.pcbSave.Enabled = False
      End If
    Catch ex As Exception
      Throw New Exception("[DeleteData@Milaria.Forms.Czz_uif_UpdateGrid]")
    End Try
  End Sub
#End Region

  ''' <summary>
  ''' Requires a prior SelectData, since it sorts `dv` and rebuilds the grid from `ds`. Rows added
  ''' in the grid are not in `ds` and are dropped, and every status cell is reset to "".
  ''' </summary>
  Protected Overrides Sub SortSettingGrid(ByVal info As DataGridSortInfo)
    Dim sortColumn As Object
    ' Nothing has been queried yet, or the query failed, so there is nothing to sort.
    If ds Is Nothing OrElse ds.Tables.Count = 0 Then Exit Sub
    If ds.Tables(0).Rows.Count = 0 Then
      If (Me.Name.ToUpper.StartsWith("DR") Or Me.Name.ToUpper.StartsWith("DX")) Then
      End If
    Else
      Try
        Dim RowCount As Integer = _KeyGrid.Rows.Fixed
        Dim ColCount As Integer = _KeyGrid.Cols.Fixed
        _KeyGrid.Redraw = False

        _KeyGrid.Rows.Count = ds.Tables(0).Rows.Count() + RowCount

        sortColumn = " "

        ' Grid column Index maps to table column Index - 1, named by its Caption. For captions A
        ' (Desc) then B (Asc), this builds " A Desc, B Asc, ". The header cell in row 0 also gets
        ' a down or up arrow image.
        For colCnt As Integer = 0 To info.ColumnList.Count - 1
          If info.ColumnList(colCnt).SortFlagsType = SortFlagsSub.Desc Then
            sortColumn += ds.Tables(0).Columns(info.ColumnList(colCnt).Index - 1).Caption + " Desc"
            _KeyGrid.SetCellImage(0, info.ColumnList(colCnt).Index, My.Resources.정렬_아래)
          Else
            sortColumn += ds.Tables(0).Columns(info.ColumnList(colCnt).Index - 1).Caption + " Asc"
            _KeyGrid.SetCellImage(0, info.ColumnList(colCnt).Index, My.Resources.정렬_위)
          End If

          sortColumn += ", "
        Next colCnt

        ' An empty ColumnList leaves only the initial " ", so the grid is not reordered. Otherwise
        ' the text is cut at the last comma to drop the trailing ", ".
        If sortColumn = " " Then
          _KeyGrid.Redraw = True
          Exit Sub
        Else
          sortColumn = sortColumn.Substring(0, sortColumn.LastIndexOf(","))
        End If

        dv.Sort = sortColumn

        Dim row As Integer = RowCount
        ' Rows are written back in the view's sorted order, with the same null and trim rules as
        ' SelectData.
        For Each drv As DataRowView In dv
          Dim dr As DataRow = drv.Row
          For ii As Integer = 0 To ColCount - 1
            _KeyGrid.Item(row, ii) = ""
          Next
          ' cC index에 데이타 입력
          For ii As Integer = 0 To ds.Tables(0).Columns.Count - 1
            _KeyGrid.Item(row, ii + ColCount) = If(IsDBNull(dr.Item(ii)), "", RTrim(dr.Item(ii)))
          Next
          row += 1
        Next

        _KeyGrid.Redraw = True

      Catch ex As System.Data.SqlClient.SqlException
        Throw ex
      Catch ex As Exception
        If (Me.Name.ToUpper.StartsWith("DR") Or Me.Name.ToUpper.StartsWith("DX")) Then
          Throw New Exception("Data를 화면에 Display 중 오류가 발생하였습니다.[DataBindToGrid@Milaria.Forms.Czz_uif_Base]", ex)
        Else
          Throw New Exception("Data를 화면에 Display 중 오류가 발생하였습니다.[DataBindToGrid@Milaria.Forms.Czz_uif_Base]", ex)
        End If
      Finally
        _KeyGrid.Redraw = True
      End Try
    End If
    Me.Cursor = Cursors.Arrow
  End Sub
#End Region

End Class
