' Loads query results into the key grid and lets them be re-sorted later without another database
' call. SelectData fetches the data into the shared ds field, binds its first table to _KeyGrid
' and keeps a DataView dv over that table. SortSettingGrid then reorders dv and rewrites every
' grid row from it. It depends on an earlier non-empty SelectData and does nothing while ds is
' Nothing or empty.
Imports C1.Win.C1FlexGrid
Imports Milaria.Common
Imports Milaria.Library.GlobalLibrary
Imports Milaria.Common.Message
Imports Milaria.Common.DataGrid


Partial Public Class Czz_uif_DisplayGrid

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        fnSetResource()

    End Sub

#Region "Overridable"
    '------------------------------------------------------------------
    '   M.E 
    '------------------------------------------------------------------
    Const ucME As String = "@Milaria.Forms.Czz_uif_DisplayGrid]"

    ''' <summary>
    ''' Whenever ds holds at least one row, dv is a view over that same first table, because both
    ''' are set in the same SelectData call.
    ''' </summary>
    Private dv As DataView
    Private ds As DataSet

    Protected Overrides Sub SelectData()

        Try

            ' Clear the DataSet.
            ds = New DataSet


            ' 조회조건  생성
            Dim parameters As String = Me.Czz_Parameters.CreateParameters(True, False, False, False, False, False)
            If Me.Czz_Parameters.ShowParameterbeforeSubmit Then
                Milaria.Common.ParameterXMLDialog.OpenDialog(parameters)
            End If

            ' Only Tables(0) of the filled DataSet is read afterwards.
            _Czz_Biz_Select.SelectData(AuthClient.CD_DBINFO, ds, "RESULT", parameters)
            TimeTest.tDBBinding = New System.TimeSpan(Now.Ticks)
            ' An empty result leaves the grid and dv as they were and sets QUERYX, which is why
            ' SortSettingGrid checks the row count before using dv.
            If ds.Tables(0).Rows.Count = 0 Then
                ' 조회원할 자료 존재 하지 않음..
                If Me.Name.ToUpper().StartsWith("DR") Or Me.Name.ToUpper().StartsWith("DX") Then
                End If
                RowStatus = RowStatusEnum.QUERYX
            Else
                ' Bind the data to the grid.
                DataBindtoGrid(ds.Tables(0), _KeyGrid)
                ' popupform 에서 grid cell 찾기 하기 위하여
                RowStatus = RowStatusEnum.QUERY

                'sort 하기 위하여 dim
                dv = New DataView(ds.Tables(0))

            End If

        Catch ex As System.Exception
            ' Clearing ds makes a later SortSettingGrid call skip its work; the original error is
            ' kept as the inner exception.
            ds = Nothing
            RowStatus = RowStatusEnum.EQUERY
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Throw New System.Exception("[SelectData@Milaria.Forms.Czz_uif_DisplayGrid]", ex)
        End Try

    End Sub


    ''' <summary>
    ''' Per SortInfo Grid Cell Sort 코드 (여러번)
    ''' </summary>
    ''' <param name="info"></param>
    ''' <remarks>Per SortInfo Grid Cell Sort 코드 (여러번)</remarks>
    Protected Overrides Sub SortSettingGrid(ByVal info As Milaria.Common.DataGrid.DataGridSortInfo)

        Dim nFixRow As Integer
        Dim nFixCol As Integer
        Dim nRow As Integer
        Dim nCol As Integer

        'DR/DX를 제외한다.
        If Not ds Is Nothing Then
            If ds.Tables(0).Rows.Count = 0 Then
                If Me.Name.ToUpper().StartsWith("DR") Or Me.Name.ToUpper().StartsWith("DX") Then
                End If
            Else
                Try
                    nFixRow = _KeyGrid.Rows.Fixed
                    nFixCol = _KeyGrid.Cols.Fixed

                    ' Redraw is suspended while every row is rewritten, and the Finally block
                    ' turns it back on even if filling fails.
                    _KeyGrid.Redraw = False

                    ' Clear all lines after the header line.
                    _KeyGrid.Rows.RemoveRange(nFixRow, _KeyGrid.Rows.Count - nFixRow)

                    ' Set the grid's row count.
                    _KeyGrid.Rows.Count = ds.Tables(0).Rows.Count + nFixRow


                    ''' for문에서 텍스트 변환  장비-- 시간 소모 때문에 처리 2012.06.22
                    Dim strColl As Object

                    strColl = " "
                    ' Builds the DataView sort expression from info.ColumnList in list order. Grid
                    ' column Index maps to data column Index - 1, and header cell (0, Index) gets
                    ' the matching arrow image. Example: Index 2 descending, then Index 3
                    ' ascending, gives " B Desc, C Asc, ", where B and C are the captions of data
                    ' columns 1 and 2.
                    For nCol = 0 To info.ColumnList.Count - 1
                        If info.ColumnList(nCol).SortFlagsType = SortFlagsSub.Descending Then
                            strColl = strColl & ds.Tables(0).Columns(info.ColumnList(nCol).Index - 1).Caption & " Desc"
                            _KeyGrid.SetCellImage(0, info.ColumnList(nCol).Index, My.Resources.정렬_아래)
                        Else
                            strColl = strColl & ds.Tables(0).Columns(info.ColumnList(nCol).Index - 1).Caption & " Asc"
                            _KeyGrid.SetCellImage(0, info.ColumnList(nCol).Index, My.Resources.정렬_위)
                        End If
                        strColl = strColl & ", "
                    Next
                    ' An empty column list leaves only the leading space, which becomes an empty
                    ' sort. Otherwise the text from the last comma on is cut, so " B Desc, C Asc,
                    ' " becomes " B Desc, C Asc".
                    If strColl = " " Then
                        strColl = ""
                    Else
                        strColl = strColl.Substring(0, strColl.LastIndexOf(","))
                    End If

                    dv.Sort = strColl
                    nRow = nFixRow
                    ' Rows are written in dv's sorted order from the first data row on. Fixed
                    ' columns are blanked, and each value is right-trimmed, with DBNull shown as
                    ' an empty string.
                    For Each drv As DataRowView In dv
                        Dim dr As DataRow
                        dr = drv.Row

                        For nCol = 0 To nFixCol - 1
                            _KeyGrid(nRow, nCol) = ""
                        Next

                        For nCol = 0 To ds.Tables(0).Columns.Count - 1
                            _KeyGrid(nRow, nCol + nFixCol) = If(IsDBNull(dr(nCol)), "", RTrim(dr(nCol)))
                        Next
                        nRow = nRow + 1
                    Next

                    _KeyGrid.Redraw = True

                Catch exSql As System.Data.SqlClient.SqlException
                    Throw exSql

                Catch ex As System.Exception ' In the event of unexpected error.

                    If Me.Name.ToUpper().StartsWith("DR") Or Me.Name.ToUpper().StartsWith("DX") Then
                        Throw New System.Exception("Data를 화면에 Display 중 오류가 발생하였습니다.[DataBindToGrid@Milaria.Forms.Czz_uif_Base]", ex)
                    Else
                        Throw New System.Exception("Data를 화면에 Display 중 오류가 발생하였습니다.[DataBindToGrid@Milaria.Forms.Czz_uif_Base]", ex)
                    End If
                Finally
                    _KeyGrid.Redraw = True
                End Try
            End If
            Me.Cursor = System.Windows.Forms.Cursors.Arrow
        End If
    End Sub
#End Region
End Class
