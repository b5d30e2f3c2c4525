' Keeps one row status for a form and lets it drive toolbar enablement, a status-bar record count
' and authority-based locking. Edits in the key grid capture the cell's text when editing starts.
' When the text changes, and neither the row nor the column forbids it, the row is flagged "U" in
' column 0 and the status moves to UPDATE, which recomputes the buttons through the property
' setter. DataBindtoGrid refills the grid's data rows from a DataTable. SetControl walks container
' children and hands each one to SetControlInList and then SetControlInDetail.
Imports Milaria.Library.GlobalObject
Imports Milaria.Library.GlobalLibrary
Imports System.Data.SqlClient
Imports Milaria.Business.Interface
Imports Milaria.Common.Czz_Ctl_Message
Imports Milaria.Common.Czz_Ctl_DropDown
Imports Milaria.Common.Czz_dpb_Auth
Imports Milaria.Common.Czz_Ctl_DBCodeFind
Imports Milaria.Common.Czz_dpb_DocuAttach
Imports System.Data
Imports System.io
Imports Milaria.Common.Czz_dfm_SetupFTP
Imports Milaria.Common.Czz_dfm_TempQueries
Imports Milaria.Common.Czz_dfm_Logon
Imports Milaria.Common.Czz_dfm_Findsome


Partial Public Class Czz_uif_Base
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read and cleared only in sbGridChangeEdit: when True, one qualifying change notification is
    ''' skipped without flagging the row, and the flag is reset to False.
    ''' </summary>
    Private ESCkeyDown As Boolean

#Region " Property "

    ' 화면에서 Current Row Status 관리용
    Public Property RowStatus() As RowStatusEnum
        Get
            Return _RowStatus

        End Get
        Set(ByVal Value As RowStatusEnum)
            Dim TmpSelCount As Integer

            ' The field must be stored before SetButtonEnable runs, because that method selects on
            ' _RowStatus rather than on the incoming value.
            _RowStatus = Value

            Call SetButtonEnable()

            TmpSelCount = 0

            ' Only the QUERY status adds SettleRowCountFromQuery to the total shown; every other
            ' status adds nothing.
            If RowStatus = RowStatusEnum.QUERY Then
                TmpSelCount = SettleRowCountFromQuery
            Else
                TmpSelCount = 0
            End If

            '-> 자료건수: 1 - 20건 형식의 MSG 처리
            If _KeyGrid Is Nothing Then
                stbMsg = "자료건수 : 0 - 0 건 / " & _RowStatus.ToString
            ElseIf _KeyGrid.Rows.Count = 0 Then
                stbMsg = "자료건수 : 0 - 0 건 / " & _RowStatus.ToString
            ElseIf RowStatus = RowStatusEnum.INIT Or RowStatus = RowStatusEnum.QUERYX Or _KeyGrid.Rows.Count = 0 Then
                stbMsg = "자료건수 : 0 - 0 건 / " & _RowStatus.ToString
            Else
                ' The first number is the selected row's 1-based data position, not a range start.
                ' Example: Rows.Fixed 1, RowSel 3, Rows.Count 21, SettleRowCountFromLoading 0,
                ' QUERY with SettleRowCountFromQuery 0 gives "자료건수 : 3 - 20 건 / QUERY".
                stbMsg = "자료건수 : " & AmtCommaAdd(_KeyGrid.RowSel - _KeyGrid.Rows.Fixed + 1) & " - " & AmtCommaAdd(_KeyGrid.Rows.Count - _KeyGrid.Rows.Fixed + SettleRowCountFromLoading + TmpSelCount) & " 건 / " & _RowStatus.ToString
            End If

            ' Reapplied here because SetButtonEnable returns early, before its own authority
            ' block, whenever a row is flagged I, U or D. An empty authority list, or "R" as its
            ' fourth entry, locks New, Delete and Save on both button sets.
            If CurrentAuth.UserAuth.Count = 0 OrElse CurrentAuth.UserAuth.Item(3) = "R" Then
                tbbNew.Enabled = False
                tbbDelete.Enabled = False
                tbbSave.Enabled = False
                pcbNew.Enabled = False
                pcbDelete.Enabled = False
                pcbSave.Enabled = False
            End If

        End Set
    End Property

    Private _isSDISetting As Boolean
    Private _isSDI As Boolean

    Public Property isSDI() As Boolean
        Get
            Return _isSDI
        End Get
        Set(ByVal Value As Boolean)
            _isSDI = Value
            _isSDISetting = Value

            winSizeSetting()

            ' False gives a standard sizable window: the header and all eight edge and corner
            ' panels are hidden, and pcbCallSDI is shown.
            If Not _isSDI Then
                pnlHeader.Visible = False
                pcbCallSDI.Visible = True
                pnlTopSize.Visible = False
                pnlLeftSize.Visible = False
                pnlRightSize.Visible = False
                pnlBottomSize.Visible = False
                pnlLTSize.Visible = False
                pnlLBSize.Visible = False
                pnlRTSize.Visible = False
                pnlRBSize.Visible = False
                Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
            Else
                pnlHeader.Visible = True
                pcbCallSDI.Visible = False
                pnlTopSize.Visible = True
                pnlLeftSize.Visible = True
                pnlRightSize.Visible = True
                pnlBottomSize.Visible = True
                pnlLTSize.Visible = True
                pnlLBSize.Visible = True
                pnlRTSize.Visible = True
                pnlRBSize.Visible = True
                Me.WindowState = FormWindowState.Normal
                Me.FormBorderStyle = FormBorderStyle.None
            End If
        End Set
    End Property
#End Region

#Region " Database Operation "

    ''' <summary>
    ''' Replaces every non-fixed row and copies DataTable column j into grid column j + Cols.Fixed.
    ''' Example: 1 fixed row, 1 fixed column and a 3×4 table give Rows.Count 4, with data in rows
    ''' 1–3 and columns 1–4. The column count is not adjusted here.
    ''' </summary>
    Protected Overridable Sub DataBindtoGrid(ByVal dt As DataTable, ByVal grd As Milaria.Common.DataGrid.Czz_Ctl_DataGrid)
        Try
            Dim intCurrentGridRow As Integer
            Dim intCurrentGridCol As Integer
            Dim i As Integer


            intCurrentGridRow = grd.Rows.Fixed
            intCurrentGridCol = grd.Cols.Fixed

            grd.Redraw = False

            ' Removing the old rows and then setting Count leaves exactly dt.Rows.Count data rows;
            ' an empty table leaves only the fixed rows.
            grd.Rows.RemoveRange(intCurrentGridRow, grd.Rows.Count - intCurrentGridRow)
            grd.Rows.Count = dt.Rows.Count + intCurrentGridRow

            For i = intCurrentGridRow To grd.Rows.Count - 1

                ' Blanking the fixed columns includes column 0, the row flag read by the edit
                ' handlers and SetButtonEnable, so freshly bound rows start unflagged.
                For j As Integer = 0 To intCurrentGridCol - 1
                    'Data binding하기 전 해당 cell row data null 시킴
                    grd.Item(i, j) = ""
                Next

                For j As Integer = 0 To dt.Columns.Count - 1
                    grd.Item(i, j + intCurrentGridCol) = dt.Rows(i - intCurrentGridRow)(j)
                Next
            Next

            grd.Redraw = True

        Catch ex As Exception
            ' Any failure during the fill is rethrown as a new exception carrying the original as
            ' its inner exception.
            If Me.Name.ToUpper.StartsWith("DR") Or Me.Name.ToUpper.StartsWith("DX") Then 'Report, Process로 시작되는 경우만 처리
                Throw New Exception("Data를 화면에 Display 중 오류가 발생하였습니다.[DataBindToGrid@Milaria.Forms.Czz_uif_Base]", ex)
            Else
                Throw New Exception("Data를 화면에 Display 중 오류가 발생하였습니다.[DataBindToGrid@Milaria.Forms.Czz_uif_Base]", ex)
            End If

        End Try

    End Sub


#End Region

#Region " Grid Event & Method "

    ''' <summary>
    ''' Text of the edited cell captured at StartEdit; AfterEdit and ChangeEdit compare against it
    ''' to decide whether the row really changed.
    ''' </summary>
    Dim BeforeEdit As String
    ''' <summary>
    ''' Reset to False in AfterEdit and set True at the end of every ChangeEdit. After the first
    ''' change notification, later ones flag the row even if the editor text matches BeforeEdit
    ''' again.
    ''' </summary>
    Dim IsRowColChanged As Boolean
    ''' <summary>
    ''' Each grid handler forwards to an overridable method, so derived forms can replace the
    ''' behaviour without rewiring events.
    ''' </summary>
    Private Sub _KeyGrid_StartEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles __KeyGrid.StartEdit
        sbGridStartEdit(e)
    End Sub

    Private Sub _KeyGrid_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles __KeyGrid.AfterEdit
        sbGridAfterEdit(e)
    End Sub

    Private Sub _KeyGrid_ChangeEdit(ByVal sender As Object, ByVal e As System.EventArgs) Handles __KeyGrid.ChangeEdit
        sbGridChangeEdit(e)
    End Sub


    Private Sub grdData_BeforeSort(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) Handles __KeyGrid.BeforeSort

    End Sub

    Protected Overridable Sub sbGridStartEdit(ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        ' Only data cells are captured; clicks on fixed rows or columns leave the previous
        ' BeforeEdit value in place.
        If e.Row > _KeyGrid.Rows.Fixed - 1 AndAlso e.Col > _KeyGrid.Cols.Fixed - 1 Then
            BeforeEdit = CStr(_KeyGrid(e.Row, e.Col))
        End If
    End Sub

    Protected Overridable Sub sbGridAfterEdit(ByVal e As C1.Win.C1FlexGrid.RowColEventArgs)
        Dim strUserData() As String = New String() {}
        Dim i As Integer
        Dim blnChangable As Boolean = True

        ' Column UserData is treated as a String array of "key;value" entries. Any
        ' "CHANGABLE;FALSE" entry (case-insensitive) blocks flagging. Because And does not
        ' short-circuit, every entry is split twice and must contain a ";". The column is taken
        ' from ColSel, not e.Col.
        If _KeyGrid.Cols(_KeyGrid.ColSel).UserData IsNot Nothing Then
            strUserData = CType(_KeyGrid.Cols(_KeyGrid.ColSel).UserData, String())
            For i = 0 To strUserData.Length - 1
                If strUserData(i).ToString.Split(";"c)(0).ToUpper = "CHANGABLE" And strUserData(i).ToString.Split(";"c)(1).ToUpper = "FALSE" Then
                    blnChangable = False
                    Exit For
                End If
            Next
        End If

        IsRowColChanged = False

        ' A row is flagged only outside INIT and QUERYX, on a data cell, when column 0 is still
        ' empty, so rows already marked I, U or D keep their mark.
        If (_RowStatus <> RowStatusEnum.INIT AndAlso _RowStatus <> RowStatusEnum.QUERYX) AndAlso _KeyGrid.Row > _KeyGrid.Rows.Fixed - 1 AndAlso _KeyGrid.Col > _KeyGrid.Cols.Fixed - 1 Then
            If _KeyGrid(_KeyGrid.Row, 0) = "" AndAlso _KeyGrid(_KeyGrid.Row, _KeyGrid.Col) <> BeforeEdit Then
                If blnChangable Then
                    _KeyGrid(_KeyGrid.Row, 0) = "U"
                    ' Assigning through the property, not the field, triggers SetButtonEnable and
                    ' the status-bar refresh.
                    RowStatus = RowStatusEnum.UPDATE
                End If
            End If
        End If
    End Sub

    Protected Overridable Sub sbGridChangeEdit(ByVal e As System.EventArgs)
        Dim strUserData() As String = New String() {}
        Dim i As Integer
        Dim blnChangable As Boolean = True

        If _KeyGrid.Cols(_KeyGrid.ColSel).UserData IsNot Nothing Then
            strUserData = CType(_KeyGrid.Cols(_KeyGrid.ColSel).UserData, String())
            For i = 0 To strUserData.Length - 1
                If strUserData(i).ToString.Split(";"c)(0).ToUpper = "CHANGABLE" And strUserData(i).ToString.Split(";"c)(1).ToUpper = "FALSE" Then
                    blnChangable = False
                    Exit For
                End If
            Next
        End If

        If (_RowStatus <> RowStatusEnum.INIT AndAlso _RowStatus <> RowStatusEnum.QUERYX) AndAlso _KeyGrid.Row > _KeyGrid.Rows.Fixed - 1 AndAlso _KeyGrid.Col > _KeyGrid.Cols.Fixed - 1 Then
            ' Compares the live editor text, so the row is flagged while typing rather than only
            ' when the edit ends.
            If _KeyGrid(_KeyGrid.Row, 0) = "" AndAlso (IsRowColChanged OrElse _KeyGrid.Editor.Text <> BeforeEdit) Then
                If Not ESCkeyDown Then
                    If blnChangable Then
                        _KeyGrid(_KeyGrid.Row, 0) = "U"
                        RowStatus = RowStatusEnum.UPDATE
                    End If
                Else
                    ESCkeyDown = False
                End If
            End If
        End If

        IsRowColChanged = True
    End Sub

    Protected Overridable Sub sbGridSort(ByVal e As C1.Win.C1FlexGrid.SortColEventArgs)
        e.Cancel = True
    End Sub
#End Region

#Region " Button Function "
    ''' <summary>
    ''' Two parallel Select blocks give the tbb and pcb button sets identical mappings. Only QUERY
    ''' enables Excel and Print, while INIT and EQUERY leave Query as the only enabled button.
    ''' XINSERT and XSAVE touch one button each and leave the rest as they were.
    ''' </summary>
    Protected Overridable Sub SetButtonEnable()
        Select Case _RowStatus
            Case RowStatusEnum.INIT
                tbbNew.Enabled = False
                tbbSave.Enabled = False
                tbbDelete.Enabled = False
                tbbQuery.Enabled = True

                tbbExcel.Enabled = False
                tbbPrint.Enabled = False
            Case RowStatusEnum.QUERY
                tbbNew.Enabled = True
                tbbSave.Enabled = False
                tbbDelete.Enabled = True
                tbbQuery.Enabled = True


                tbbExcel.Enabled = True
                tbbPrint.Enabled = True
            Case RowStatusEnum.QUERYX
                tbbNew.Enabled = True
                tbbSave.Enabled = False
                tbbDelete.Enabled = False
                tbbQuery.Enabled = True

                tbbExcel.Enabled = False
                tbbPrint.Enabled = False
            Case RowStatusEnum.INSERT
                tbbNew.Enabled = True
                tbbSave.Enabled = True
                tbbDelete.Enabled = True
                tbbQuery.Enabled = True

                tbbExcel.Enabled = False
                tbbPrint.Enabled = False
            Case RowStatusEnum.UPDATE
                tbbNew.Enabled = True
                tbbSave.Enabled = True
                tbbDelete.Enabled = True
                tbbQuery.Enabled = True

                tbbExcel.Enabled = False
                tbbPrint.Enabled = False
            Case RowStatusEnum.DELETE
                tbbNew.Enabled = True
                tbbSave.Enabled = True
                tbbDelete.Enabled = True
                tbbQuery.Enabled = True

                tbbExcel.Enabled = False
                tbbPrint.Enabled = False
            Case RowStatusEnum.SAVE
                tbbNew.Enabled = True
                tbbSave.Enabled = True
                tbbDelete.Enabled = True
                tbbQuery.Enabled = True

                tbbExcel.Enabled = False
                tbbPrint.Enabled = False
            Case RowStatusEnum.ESAVE
                tbbNew.Enabled = True
                tbbSave.Enabled = True
                tbbDelete.Enabled = True
                tbbQuery.Enabled = True

                tbbExcel.Enabled = False
                tbbPrint.Enabled = False
            Case RowStatusEnum.EDELETE
                tbbNew.Enabled = True
                tbbSave.Enabled = True
                tbbDelete.Enabled = True
                tbbQuery.Enabled = True

                tbbExcel.Enabled = False
                tbbPrint.Enabled = False
            Case RowStatusEnum.EQUERY
                tbbNew.Enabled = False
                tbbSave.Enabled = False
                tbbDelete.Enabled = False
                tbbQuery.Enabled = True

                tbbExcel.Enabled = False
                tbbPrint.Enabled = False
            Case RowStatusEnum.XINSERT
                ' XINSERT changes only New, so the other buttons keep whatever the previous status
                ' left them.
                tbbNew.Enabled = False '했는지 안했는지 모르는 상태--> 처리 않는다.
            Case RowStatusEnum.XSAVE
                tbbSave.Enabled = False
        End Select

        Select Case _RowStatus
            Case RowStatusEnum.INIT
                pcbNew.Enabled = False
                pcbSave.Enabled = False
                pcbDelete.Enabled = False
                pcbQuery.Enabled = True

                pcbExcel.Enabled = False
                pcbPrint.Enabled = False
            Case RowStatusEnum.QUERY
                pcbNew.Enabled = True
                pcbSave.Enabled = False
                pcbDelete.Enabled = True
                pcbQuery.Enabled = True

                pcbExcel.Enabled = True
                pcbPrint.Enabled = True
            Case RowStatusEnum.QUERYX
                pcbNew.Enabled = True
                pcbSave.Enabled = False
                pcbDelete.Enabled = False
                pcbQuery.Enabled = True

                pcbExcel.Enabled = False
                pcbPrint.Enabled = False
            Case RowStatusEnum.INSERT
                pcbNew.Enabled = True
                pcbSave.Enabled = True
                pcbDelete.Enabled = True
                pcbQuery.Enabled = True

                pcbExcel.Enabled = False
                pcbPrint.Enabled = False
            Case RowStatusEnum.UPDATE
                pcbNew.Enabled = True
                pcbSave.Enabled = True
                pcbDelete.Enabled = True
                pcbQuery.Enabled = True

                pcbExcel.Enabled = False
                pcbPrint.Enabled = False
            Case RowStatusEnum.DELETE
                pcbNew.Enabled = True
                pcbSave.Enabled = True
                pcbDelete.Enabled = True
                pcbQuery.Enabled = True

                pcbExcel.Enabled = False
                pcbPrint.Enabled = False
            Case RowStatusEnum.SAVE
                pcbNew.Enabled = True
                pcbSave.Enabled = True
                pcbDelete.Enabled = True
                pcbQuery.Enabled = True

                pcbExcel.Enabled = False
                pcbPrint.Enabled = False
            Case RowStatusEnum.ESAVE
                pcbNew.Enabled = True
                pcbSave.Enabled = True
                pcbDelete.Enabled = True
                pcbQuery.Enabled = True

                pcbExcel.Enabled = False
                pcbPrint.Enabled = False
            Case RowStatusEnum.EDELETE
                pcbNew.Enabled = True
                pcbSave.Enabled = True
                pcbDelete.Enabled = True
                pcbQuery.Enabled = True

                pcbExcel.Enabled = False
                pcbPrint.Enabled = False
            Case RowStatusEnum.EQUERY
                pcbNew.Enabled = False
                pcbSave.Enabled = False
                pcbDelete.Enabled = False
                pcbQuery.Enabled = True

                pcbExcel.Enabled = False
                pcbPrint.Enabled = False
            Case RowStatusEnum.XINSERT
                pcbNew.Enabled = False '했는지 안했는지 모르는 상태--> 처리 않는다.
            Case RowStatusEnum.XSAVE
                pcbSave.Enabled = False
        End Select

        'Grid가 존재하는 경우 Save 여부 Check


        Dim intCurrentGridRow As Integer

        ' Scans every data row: a single I, U or D flag in column 0 re-enables Save on both sets,
        ' whatever the status block decided.
        If _KeyGrid IsNot Nothing Then
            intCurrentGridRow = _KeyGrid.Rows.Fixed

            For i As Integer = intCurrentGridRow To _KeyGrid.Rows.Count - 1

                If _KeyGrid(i, 0) = "I" Or _KeyGrid(i, 0) = "U" Or _KeyGrid(i, 0) = "D" Then
                    tbbSave.Enabled = True
                    pcbSave.Enabled = True
                    ' Returning here skips the authority block below; the RowStatus setter
                    ' reapplies it after calling this method.
                    Exit Sub
                End If

            Next i
        End If

        ' An empty authority list, or "R" as its fourth entry, disables New, Delete and Save on
        ' both sets.
        If CurrentAuth.UserAuth.Count = 0 OrElse CurrentAuth.UserAuth.Item(3) = "R" Then
            tbbNew.Enabled = False
            tbbDelete.Enabled = False
            tbbSave.Enabled = False
            pcbNew.Enabled = False
            pcbDelete.Enabled = False
            pcbSave.Enabled = False
        End If

    End Sub
#End Region


    '-> Form의 Group에 속한 control들을 readonly 처리
    Protected Sub SetControl(ByVal pPnlOrGrpName As System.Windows.Forms.Control, ByVal pReadOnly As Boolean, ByVal pValueClear As Boolean)

        ' Read-only is forced when the authority list is empty, or when its fourth entry is "R"
        ' and the container is not named exactly "pnlCondition". That name check is
        ' case-sensitive, unlike the upper-cased checks below.
        Try
            If CurrentAuth.UserAuth.Count = 0 OrElse (CurrentAuth.UserAuth.Item(3) = "R" And _
                pPnlOrGrpName.Name <> "pnlCondition") Then
                pReadOnly = True
            End If

            Dim i, j As Integer
            Dim ctrl As Control
            For i = 0 To pPnlOrGrpName.Controls.Count - 1

                ' Outside the condition panel, a nested container's children are handed over one
                ' by one with their index j. Any other child is passed itself with index -1.
                If pPnlOrGrpName.Name.ToUpper <> "PNLCONDITION" Then

                    ' The match uses the runtime type name exactly, so a subclass of Panel or
                    ' GroupBox with its own type name takes the Case Else path.
                    Select Case UCase(pPnlOrGrpName.Controls.Item(i).GetType().Name)
                        Case "GROUPBOX", "PANEL", "TABCONTROL", "TABPAGE"
                            ctrl = pPnlOrGrpName.Controls.Item(i)
                            For j = 0 To ctrl.Controls.Count - 1
                                ' The name test does not depend on j: a nested container named
                                ' pnlCondition has none of its children processed here.
                                If ctrl.Name.ToUpper <> "PNLCONDITION" Then
                                    SetControlInList(ctrl, j, pReadOnly, pValueClear)
                                End If
                            Next
                            ctrl = Nothing
                        Case Else
                            ctrl = pPnlOrGrpName.Controls.Item(i)
                            SetControlInList(ctrl, -1, pReadOnly, pValueClear)
                    End Select
                Else
                    'pnlCondition일 경우
                    Select Case UCase(pPnlOrGrpName.Controls.Item(i).GetType().Name)
                        Case "GROUPBOX", "PANEL", "TABCONTROL", "TABPAGE"
                            ctrl = pPnlOrGrpName.Controls.Item(i)
                            For j = 0 To ctrl.Controls.Count - 1
                                ' Inside the condition panel, only a nested container that is
                                ' itself named pnlCondition has its children processed.
                                If ctrl.Name.ToUpper = "PNLCONDITION" Then
                                    SetControlInList(ctrl, j, pReadOnly, pValueClear)
                                End If
                            Next
                            ctrl = Nothing
                        Case Else 'DataGrid or picture
                            ctrl = pPnlOrGrpName.Controls.Item(i)
                            SetControlInList(ctrl, -1, pReadOnly, pValueClear)
                    End Select
                End If
            Next
            ' Runs once on the top container after all children have been visited, with the
            ' possibly forced read-only flag.
            SetControlInDetail(pPnlOrGrpName, pReadOnly, pValueClear)

        Catch ex As Exception
            ' Errors are reported through DisplayMsg instead of propagating to the caller.
            Call DisplayMsg(ex, "[sbBodySetting@Milaria.Forms.Czz_uif_Base]")
        End Try

    End Sub

End Class
