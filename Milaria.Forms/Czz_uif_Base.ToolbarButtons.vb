' Routes navigator toolbar clicks, and clicks on the matching picture-box buttons, through one
' dispatcher that runs a fixed order per action: a validation hook, a RowStatus change, a Before
' event, the overridable worker method, then an After event. Derived forms supply the real
' behaviour by overriding the empty AddData, DeleteData, SaveData, SelectData, PrintData and
' ExcelData methods and the Validate hooks, and they choose the key grid through _KeyGrid.
' Exceptions from each numbered action are caught and shown through Czz_Ctl_Message; for delete,
' save and query, RowStatus is also set to an error value. Row changes on the key grid feed a
' record-count status message. The picture boxes keep their images, enabled state and visibility
' in step with the toolbar buttons, and the button panel is resized whenever visibility changes.
Imports System.Threading
Imports C1.Win.C1FlexGrid
Imports Milaria.Common
Imports Milaria.Common.DataGrid
Imports Milaria.Library

Partial Public Class Czz_uif_Base
    Inherits System.Windows.Forms.Form

#Region "Declare Class Variable"
    ''' <summary>
    ''' Extra row counts added to the total shown in the status message. The query value is added
    ''' only while RowStatus is QUERY; the loading value is always added.
    ''' </summary>
    Public SettleRowCountFromQuery As Integer
    Public SettleRowCountFromLoading As Integer

#Region "Type ENUM Declare"
#End Region

#Region "숫자 Declare"
#End Region

    ' Delete Data Validation Check
    Private _mDeleteCheck As Boolean

#Region "이벤트 선언 "
    ' 데이타 입력 전/후 

    ' 데이타 저장 전/후  

    ' 데이타 삭제 전/후

    ' 데이타 조회 전/후  

    ' 데이타 인쇄, Excel File작성 , 화면 CLOSE 전 사용자 EVENT

#End Region

#Region "Loding Info Var"
#End Region

    ''' <summary>
    ''' WithEvents lets this class handle the grid's RowColChange and SortSetting. Assigning a new
    ''' grid, whether directly or through _KeyGrid, moves those handlers to the new grid. The field
    ''' may stay Nothing, and every use checks for that.
    ''' </summary>
    Private WithEvents __KeyGrid As Czz_Ctl_DataGrid


#Region "Properties"
    ''' <summary>
    ''' Its enum name is the suffix of every status message built in __KeyGrid_RowColChange.
    ''' </summary>
    Private _RowStatus As RowStatusEnum

    ''' <summary>
    ''' Derived forms set this to the grid the toolbar actions and the record-count message work on.
    ''' </summary>
    Protected Property _KeyGrid() As Czz_Ctl_DataGrid
        Get
            Return __KeyGrid
        End Get
        Set(ByVal value As Czz_Ctl_DataGrid)
            __KeyGrid = value
        End Set
    End Property

#End Region
#End Region

#Region " ToolBar 버튼 클릭 Event"

    ''' <summary>
    ''' The case is chosen by the clicked button's position in tbrNavigator.Buttons, not by its
    ''' identity. Positions 0, 1, 2, 4, 6, 7 and 9 are built-in actions. Every other position is
    ''' passed to ToolbarUserButtonClick with no exception handling here. The picture-box handlers
    ''' below reach this method by passing their toolbar button.
    ''' </summary>
    Public Overridable Sub tbrNavigator_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbrNavigator.ButtonClick
        Dim infoArg As New NavigatorEventArgs

        ' Argument에 Controls 요소 Setting
        infoArg.Controls = Me.Controls

        'Focus toolbar
        Me.tbrNavigator.Focus()
        ' Focus moves to the toolbar and then to the query picture box, so no editing control
        ' keeps focus while the action runs. FinishEditing then commits any cell still being
        ' edited in the key grid, so validation and save see the edited value.
        Me.pcbQuery.Focus()

        ' 수정중인 정보 종료처리
        If __KeyGrid IsNot Nothing Then __KeyGrid.FinishEditing()

        ' 버튼별 상세로직 분리. 
        Select Case Me.tbrNavigator.Buttons.IndexOf(e.Button)
            ' Add: if ValidateBeforeAddData returns False, nothing happens, RowStatus included. If
            ' it passes, RowStatus becomes INSERT before BeforeAddData, so handlers already see
            ' the new status. A failure shows a message but leaves RowStatus as INSERT.
            Case 0
                Try
                    ' 데이타 추가  Validation Check
                    If ValidateBeforeAddData() Then
                        RowStatus = RowStatusEnum.INSERT

                        ' 데이타 추가 사용자  호출
                        RaiseEvent BeforeAddData(Me, infoArg)

                        ' 실제 데이타 추가 로직
                        AddData()
                        ' 데이타 추가 사용자 호출
                        RaiseEvent AfterAddData(Me, infoArg)

                    End If
                Catch ex As Exception
                    '에러메세지 출력
                    Czz_Ctl_Message.DisplayMsg(ex)
                End Try

            ' Delete follows the same order. After AfterDeleteData, DeleteDataCheck runs only when
            ' _mDeleteCheck is True. Any exception, including one from DeleteDataCheck, sets
            ' RowStatus to EDELETE.
            Case 1
                Try
                    ' 데이타 삭제  Validation Check
                    If ValidateBeforeDeleteData() Then
                        RowStatus = RowStatusEnum.DELETE

                        ' 데이타 삭제 전 사용자 호출
                        RaiseEvent BeforeDeleteData(Me, infoArg)

                        ' Grid에 선택된 자료 삭제로직 호출
                        DeleteData()

                        ' 데이타 삭제 후  사용자 호출
                        RaiseEvent AfterDeleteData(Me, infoArg)

                        ' Grid에 Data삭제시 BgColor변경 
                        If _mDeleteCheck Then DeleteDataCheck()

                    End If
                Catch exp As Exception
                    RowStatus = RowStatusEnum.EDELETE
                    Czz_Ctl_Message.DisplayMsg(exp)
                End Try

            ' The save start time goes into TimeTest before validation, so it is recorded even
            ' when validation refuses the save.
            Case 2
                Try
                    ' DB Access Time 1
                    TimeTest.tGridSaveStart = New TimeSpan(Now.Ticks)

                    ' 데이타 저장  Validation Check
                    If ValidateBeforeSaveData() Then
                        RowStatus = RowStatusEnum.SAVE

                        ' 데이타  저장 전 사용자 EVENT 
                        RaiseEvent BeforeSaveData(Me, infoArg)

                        ' The wait cursor covers only SaveData and AfterSaveData. Both the success
                        ' path and the Catch restore the arrow, because Finally does not.
                        UILibrary.SetCursor(Me, Cursors.WaitCursor)

                        ' 실제 데이타 저장 로직
                        SaveData()

                        ' 데이타  저장 후 사용자 EVENT 
                        RaiseEvent AfterSaveData(Me, infoArg)

                        UILibrary.SetCursor(Me, Cursors.Arrow)
                    End If

                Catch exp As Exception
                    RowStatus = RowStatusEnum.ESAVE

                    UILibrary.SetCursor(Me, Cursors.Arrow)
                    Czz_Ctl_Message.DisplayMsg(exp)
                Finally
                    ' Clearing tDBBinding on every exit keeps a timestamp from one action out of
                    ' the next action's timing report.
                    TimeTest.tDBBinding = Nothing
                End Try

            ' Query: RowStatus becomes INIT before BeforeSelectData. While INIT, the record-count
            ' message shows 0 - 0.
            Case 4

                Try

                    ' 데이타  조회  Validation Check
                    If ValidateBeforeSelectData() Then
                        RowStatus = RowStatusEnum.INIT

                        ' 데이타 조회 전 사용자 EVENT
                        RaiseEvent BeforeSelectData(Me, infoArg)
                        ' 조회후 Grid Row Index Setting
                        If _KeyGrid IsNot Nothing Then
                            ' A grid with no fixed rows is emptied completely. A grid with header
                            ' rows keeps its data here and only has its cursor moved to row 0.
                            If _KeyGrid.Rows.Fixed = 0 Then
                                __KeyGrid.Rows.Count = 0
                            Else
                                __KeyGrid.Row = 0
                            End If
                        End If

                        UILibrary.SetCursor(Me, Cursors.WaitCursor)

                        ' DB Access 시작 Time 
                        Dim tdbAccess As New TimeSpan(Now.Ticks)

                        ' Column별 Filter.Query함수 호출전 Initialize
                        If _KeyGrid IsNot Nothing Then
                            ' An empty ColumnFilters definition and a cleared sort are applied
                            ' before the query, so a new result is not shown through an earlier
                            ' column filter or sort.
                            __KeyGrid.FilterDefinition = "<ColumnFilters />"
                            _KeyGrid.DataGridSortInfo = Nothing
                        End If

                        ' With loading enabled, the old loading screen is closed, a new
                        ' Czz_uif_Loding is created, and two threads are started: LodingStart
                        ' receives infoArg, and LodingShowStart receives nothing. On this path
                        ' this method does not itself call SelectData or raise AfterSelectData,
                        ' and it leaves the wait cursor set.
                        If _mLoding = True Then
                            '화면 Loading 함수 호출
                            LodingClose()

                            '화면 Loading 변수 INSTANCE(초기화)
                            loding = New Czz_uif_Loding

                            '화면 Loading Thread 생성 및 실행
                            Lodingthread = New Thread(AddressOf LodingStart)
                            ' Start returns at once, so the Finally below runs while the started
                            ' threads may still be running.
                            Lodingthread.Start(infoArg)

                            '화면 Loading BarThread 생성 및 실행
                            LodingBarthread = New Thread(AddressOf LodingShowStart)
                            LodingBarthread.Start()
                        Else

                            '실제 데이타 조회로직
                            SelectData()
                            ' Performance Test용 
                            If TimeTest.doSave = False And TimeTest.doTimeTest = True Then
                                ' The report appears only when timing is on and the run is not a
                                ' save. It shows three spans: tDBBinding minus tempTime, now minus
                                ' tDBBinding, and now minus tdbAccess, which was taken before the
                                ' filter reset. For example, if tdbAccess is 0 s, tDBBinding is
                                ' 1.5 s and now is 2 s, the grid binding time is 0.5 s and the
                                ' total is 2 s.
                                Dim tZoom As New TimeSpan(Now.Ticks)
                                Czz_Ctl_Message.DisplayMsg("0.SelectData Time Record (sec)" & ControlChars.NewLine & _
                                                         "1.DB Access Time :" & (TimeTest.tDBBinding.Subtract(TimeTest.tempTime)).ToString & ControlChars.NewLine & _
                                                         "2.GridBinding Time:" & (tZoom.Subtract(TimeTest.tDBBinding)).ToString & ControlChars.NewLine & _
                                                         ControlChars.NewLine & "3.Total Time ====>:" & (tZoom.Subtract(tdbAccess)).ToString, MsgBoxType_enum.OKOnly, MessageType_enum.Information, "Perfomance Test")
                            End If

                            ' 데이타  조회 후 사용자 EVENT
                            RaiseEvent AfterSelectData(Me, infoArg)

                            UILibrary.SetCursor(Me, Cursors.Arrow)
                        End If

                    End If

                Catch exp As Exception
                    ' If the loading screen was started before the failure, it is closed again, so
                    ' it does not stay up over the error message.
                    If _mLoding = True Then
                        LodingClose()
                    End If

                    RowStatus = RowStatusEnum.EQUERY

                    UILibrary.SetCursor(Me, Cursors.Arrow)

                    Czz_Ctl_Message.DisplayMsg(exp)

                Finally

                    ' Touchtime 전역변수 초기화
                    TimeTest.tDBBinding = Nothing

                    ' Performance Test용
                    TimeTest.doSave = False

                End Try

            ' Print has no validation hook and no RowStatus change. BeforePrintData always runs
            ' before PrintData.
            Case 6
                Try
                    ' 해당 Form에 설정된 인쇄/ExcelFile 호출 사전이벤트 사용자 EXIT
                    RaiseEvent BeforePrintData(Me, infoArg)

                    ' 해당 Form의 인쇄 로직
                    PrintData()
                Catch exp As Exception
                    Czz_Ctl_Message.DisplayMsg(exp)
                End Try

            ' BeforeExcelData is raised before the permission check, so its handlers run even for
            ' a user who then gets the no-permission message. ExcelData runs only when
            ' AuthClient.YN_EXL is exactly "Y".
            Case 7
                Try
                    ' 해당 Form에 설정된 인쇄/ExcelFile호출 사전이벤트 사용자 EXIT
                    RaiseEvent BeforeExcelData(Me, infoArg)

                    ' 화면에 대한 사용자 권한체크
                    If AuthClient.YN_EXL <> "Y" Then   '엑셀사용YN
                        Czz_Ctl_Message.DisplayMsg("엑셀 사용 권한이 없습니다. 관리자에게 문의 하세요!", MsgBoxType_enum.OKOnly, MessageType_enum.Information, "권한 오류")
                    Else
                        ' 해당 Form의 Excel File 작성로직
                        ExcelData()
                    End If
                Catch exp As Exception
                    Czz_Ctl_Message.DisplayMsg(exp)
                End Try

            ' Close passes plain EventArgs, not infoArg, to BeforeCloseData. A handler that throws
            ' stops CloseForm from running.
            Case 9
                Try
                    ' FORM 종료 전 사후  사용자 EVENT
                    RaiseEvent BeforeCloseData(Me, New System.EventArgs)

                    ' FORM FREE 함수 호출
                    CloseForm()
                Catch exp As Exception
                    Czz_Ctl_Message.DisplayMsg(exp)
                End Try

            Case Else
                ' 사용자 추가 버튼클릭 EVENT CHECK
                RaiseEvent ToolbarUserButtonClick(Me, e)
        End Select
    End Sub

    ''' <summary>
    ''' Re-marks the selected rows after a delete. It acts only when column 0 of the selection's
    ''' first row reads "D". Each selected row then gets "D" if it is visible and an empty string if
    ''' it is hidden, so rows hidden by a filter are not marked. For example, rows 3-5 selected with
    ''' row 4 hidden gives D, "", D.
    ''' </summary>
    Private Sub DeleteDataCheck()
        Try
            If _KeyGrid Is Nothing Then Exit Sub

            Dim iRow As Integer = _KeyGrid.Selection.r1
            Dim lngtmp As Long = _KeyGrid.Selection.r2
            ' A negative r1 means there is no selection, so nothing is marked.
            If iRow < 0 Then Exit Sub

            If CType(_KeyGrid(iRow, 0), String) = "D" Then
                For Each itmx As Row In _KeyGrid.Rows.Selected
                    If _KeyGrid.Rows(itmx.Index).Visible = True Then
                        _KeyGrid(itmx.Index, 0) = "D"
                    Else
                        _KeyGrid(itmx.Index, 0) = ""
                    End If
                Next
            End If
        Catch exp As Exception
            ' Any failure is rethrown as a new exception carrying only a location tag. The delete
            ' case's Catch then sets EDELETE and shows it.
            Throw New System.Exception("[DeleteData@Milaria.Forms.Czz_uif_Base]")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the "first - last" record text from the selected row and the total row count. Both
    ''' subtract the fixed header rows.
    ''' </summary>
    Private Sub __KeyGrid_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles __KeyGrid.RowColChange

        Dim iAddCnt As Integer = 0
        If RowStatus = RowStatusEnum.QUERY Then
            iAddCnt = SettleRowCountFromQuery
        Else
            iAddCnt = 0
        End If

        If _KeyGrid Is Nothing Then
            stbMsg = "자료건수 : 0 - 0 건 / " & _RowStatus.ToString
            Exit Sub
        Else
            If _KeyGrid.Rows.Count = 0 Then
                stbMsg = "자료건수 : 0 - 0 건 / " & _RowStatus.ToString
                Exit Sub
            End If
        End If

        ' While INIT or QUERYX, the text is 0 - 0 whatever rows the grid holds, so stale rows are
        ' not counted during a reload.
        If RowStatus = RowStatusEnum.INIT Or _
           RowStatus = RowStatusEnum.QUERYX Or _
           _KeyGrid.Rows.Count = 0 Then
            stbMsg = "자료건수 : 0 - 0 건 / " & _RowStatus.ToString
            Exit Sub
        End If

        ' For example, with 1 fixed row, 11 rows, RowSel 3, SettleRowCountFromLoading 0 and status
        ' QUERY with SettleRowCountFromQuery 20, the text reads 3 - 30. That is 3-1+1 for the
        ' first number and 11-1+0+20 for the second.
        stbMsg = "자료건수 : " & GlobalLibrary.AmtCommaAdd(_KeyGrid.RowSel - _KeyGrid.Rows.Fixed + 1) & _
                " - " & GlobalLibrary.AmtCommaAdd(_KeyGrid.Rows.Count - _KeyGrid.Rows.Fixed + SettleRowCountFromLoading + iAddCnt) & _
                " 건 / " & _RowStatus.ToString
    End Sub

    ''' <summary>
    ''' Forwards the grid's SortSetting event to an overridable hook, so derived forms can react
    ''' without wiring the grid event themselves.
    ''' </summary>
    Private Sub SortSetting(ByVal info As DataGridSortInfo) Handles __KeyGrid.SortSetting
        SortSettingGrid(info)
    End Sub

    Protected Overridable Sub SortSettingGrid(ByVal info As DataGridSortInfo)
    End Sub

    Protected Overridable Sub ContextMenuClick(ByVal info As String)
    End Sub

    ' 사용자 정렬 Grid Fucntion
    Protected Overridable Sub SortSettingGrid()
    End Sub

    ' Command Button 공통 FUCNTION

    '데이타 추가 함수  - 추가 버튼클릭 EVENT
    Protected Overridable Sub AddData()
    End Sub

    '데이타 삭제 함수 - 삭제  버튼클릭 EVENT
    Protected Overridable Sub DeleteData()
    End Sub

    '데이타 저장 함수 - 저장  버튼클릭 EVENT  
    Protected Overridable Sub SaveData()
    End Sub

    '데이타 조회 함수  - 조회 버튼클릭 EVENT
    Protected Overridable Sub SelectData()
    End Sub

    '인쇄 함수 - 인쇄버튼 클릭 EVENT
    Protected Overridable Sub PrintData()
    End Sub

    'Excel File  작성 함수 - Excel 버튼 클릭 EVENT 
    Protected Overridable Sub ExcelData()
    End Sub

    'CLOSE 함수 - 화면 종료 버튼 클릭 EVENT
    Protected Overridable Sub CloseForm()
        ' Disposes the form, then calls Close on it.
        MyClass.Dispose()
        Me.Close()
    End Sub

    ' Validation Check  FUNCTION
    Protected Overridable Function ValidateBeforeSaveData() As Boolean
        ' Each default validator returns True, so every action proceeds unless a derived form
        ' overrides its hook.
        Return True
    End Function

    Protected Overridable Function ValidateBeforeSelectData() As Boolean
        Return True
    End Function

    Protected Overridable Function ValidateBeforeAddData() As Boolean
        Return True
    End Function

    Protected Overridable Function ValidateBeforeDeleteData() As Boolean
        Return True
    End Function
#End Region

#Region " PictureBox 버튼 Module"
    'PictureBox Button을 클릭한 경우 Toolbar Button과 동일하게 처리 
    Protected Sub pcbQuery_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbQuery.Click                    '조회버튼
        ' Each picture box re-enters the dispatcher with its own toolbar button, so a picture-box
        ' click runs the same validation, events and error handling as a toolbar click.
        Me.tbrNavigator_ButtonClick(Me.tbbQuery, New System.Windows.Forms.ToolBarButtonClickEventArgs(Me.tbbQuery))
    End Sub

    Protected Sub pcbNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbNew.Click                        '추가버튼
        Me.tbrNavigator_ButtonClick(Me.tbbNew, New System.Windows.Forms.ToolBarButtonClickEventArgs(Me.tbbNew))
    End Sub

    Protected Sub pcbDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbDelete.Click                  '삭제버튼
        Me.tbrNavigator_ButtonClick(Me.tbbDelete, New System.Windows.Forms.ToolBarButtonClickEventArgs(Me.tbbDelete))
    End Sub

    Protected Sub pcbSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbSave.Click                     '저장버튼
        Me.tbrNavigator_ButtonClick(Me.tbbSave, New System.Windows.Forms.ToolBarButtonClickEventArgs(Me.tbbSave))
    End Sub

    Protected Sub pcbPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbPrint.Click                    '인쇄버튼
        Me.tbrNavigator_ButtonClick(Me.tbbPrint, New System.Windows.Forms.ToolBarButtonClickEventArgs(Me.tbbPrint))
    End Sub

    Protected Sub pcbExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbExcel.Click                    '엑셀버튼
        Me.tbrNavigator_ButtonClick(Me.tbbExcel, New System.Windows.Forms.ToolBarButtonClickEventArgs(Me.tbbExcel))
    End Sub


    'Pcture Mouse Event
    Private Sub pcbQuery_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbQuery.MouseEnter
        ' Hover image. MouseDown switches to the pressed image, and MouseUp brings the hover image
        ' back.
        pcbQuery.Image = My.Resources.btnQuery_Over
    End Sub
    Private Sub pcbNew_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbNew.MouseEnter
        pcbNew.Image = My.Resources.btnNew_Over
    End Sub
    Private Sub pcbDelete_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbDelete.MouseEnter
        pcbDelete.Image = My.Resources.btnDelete_Over
    End Sub
    Private Sub pcbSave_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbSave.MouseEnter
        pcbSave.Image = My.Resources.btnSave_Over
    End Sub
    Private Sub pcbPrint_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbPrint.MouseEnter
        pcbPrint.Image = My.Resources.btnPrint_Over
    End Sub
    Private Sub pcbExcel_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbExcel.MouseEnter
        pcbExcel.Image = My.Resources.btnExcel_Over
    End Sub

    Private Sub pcbQuery_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbQuery.MouseDown
        pcbQuery.Image = My.Resources.btnQuery_Click
    End Sub
    Private Sub pcbNew_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbNew.MouseDown
        pcbNew.Image = My.Resources.btnNew_Click
    End Sub
    Private Sub pcbDelete_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbDelete.MouseDown
        pcbDelete.Image = My.Resources.btnDelete_Click
    End Sub
    Private Sub pcbSave_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbSave.MouseDown
        pcbSave.Image = My.Resources.btnSave_Click
    End Sub
    Private Sub pcbPrint_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbPrint.MouseDown
        pcbPrint.Image = My.Resources.btnPrint_Click
    End Sub
    Private Sub pcbExcel_MouseDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbExcel.MouseDown
        pcbExcel.Image = My.Resources.btnExcel_Click
    End Sub

    Private Sub pcbQuery_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbQuery.MouseUp
        ' Only enabled boxes get their image back on MouseUp and MouseLeave. A disabled box keeps
        ' the disabled image set in EnabledChanged.
        If pcbQuery.Enabled = True Then pcbQuery.Image = My.Resources.btnQuery_Over
    End Sub
    Private Sub pcbNew_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbNew.MouseUp
        If pcbNew.Enabled = True Then pcbNew.Image = My.Resources.btnNew_Over
    End Sub
    Private Sub pcbDelete_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbDelete.MouseUp
        If pcbDelete.Enabled = True Then pcbDelete.Image = My.Resources.btnDelete_Over
    End Sub

    Private Sub pcbSave_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbSave.MouseUp
        If pcbSave.Enabled = True Then pcbSave.Image = My.Resources.btnSave_Over
    End Sub

    Private Sub pcbPrint_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbPrint.MouseUp
        If pcbPrint.Enabled = True Then pcbPrint.Image = My.Resources.btnPrint_Over
    End Sub

    Private Sub pcbExcel_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbExcel.MouseUp
        If pcbExcel.Enabled = True Then pcbExcel.Image = My.Resources.btnExcel_Over
    End Sub

    Private Sub pcbQuery_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbQuery.MouseLeave
        If pcbQuery.Enabled = True Then pcbQuery.Image = My.Resources.btnQuery_Normal
    End Sub

    Private Sub pcbNew_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbNew.MouseLeave
        If pcbNew.Enabled = True Then pcbNew.Image = My.Resources.btnNew_Normal
    End Sub

    Private Sub pcbDelete_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbDelete.MouseLeave
        If pcbDelete.Enabled = True Then pcbDelete.Image = My.Resources.btnDelete_Normal
    End Sub

    Private Sub pcbSave_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbSave.MouseLeave
        If pcbSave.Enabled = True Then pcbSave.Image = My.Resources.btnSave_Normal
    End Sub

    Private Sub pcbPrint_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbPrint.MouseLeave
        If pcbPrint.Enabled = True Then pcbPrint.Image = My.Resources.btnPrint_Normal
    End Sub

    Private Sub pcbExcel_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbExcel.MouseLeave
        If pcbExcel.Enabled = True Then pcbExcel.Image = My.Resources.btnExcel_Normal
    End Sub

    'Pcture Enable Change Event        
    Private Sub pcbQuery_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbQuery.EnabledChanged
        ' The toolbar button copies the picture box's enabled state. Disabling the picture box
        ' therefore also disables that toolbar action.
        tbbQuery.Enabled = pcbQuery.Enabled
        If pcbQuery.Enabled = True Then
            pcbQuery.Image = My.Resources.btnQuery_Normal
        Else
            pcbQuery.Image = My.Resources.btnQuery_Disable
        End If
    End Sub

    Private Sub pcbNew_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbNew.EnabledChanged
        tbbNew.Enabled = pcbNew.Enabled
        If pcbNew.Enabled = True Then
            pcbNew.Image = My.Resources.btnNew_Normal
        Else
            pcbNew.Image = My.Resources.btnNew_Disable
        End If
    End Sub

    Private Sub pcbDelete_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbDelete.EnabledChanged
        tbbDelete.Enabled = pcbDelete.Enabled
        If pcbDelete.Enabled = True Then
            pcbDelete.Image = My.Resources.btnDelete_Normal
        Else
            pcbDelete.Image = My.Resources.btnDelete_Disable
        End If
    End Sub

    Private Sub pcbSave_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbSave.EnabledChanged
        tbbSave.Enabled = pcbSave.Enabled
        If pcbSave.Enabled = True Then
            pcbSave.Image = My.Resources.btnSave_Normal
        Else
            pcbSave.Image = My.Resources.btnSave_Disable
        End If
    End Sub

    Private Sub pcbPrint_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbPrint.EnabledChanged
        tbbPrint.Enabled = pcbPrint.Enabled
        If pcbPrint.Enabled = True Then
            pcbPrint.Image = My.Resources.btnPrint_Normal
        Else
            pcbPrint.Image = My.Resources.btnPrint_Disable
        End If
    End Sub

    Private Sub pcbExcel_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbExcel.EnabledChanged
        tbbExcel.Enabled = pcbExcel.Enabled
        If pcbExcel.Enabled = True Then
            pcbExcel.Image = My.Resources.btnExcel_Normal
        Else
            pcbExcel.Image = My.Resources.btnExcel_Disable
        End If
    End Sub

    'Pcture Visible Change Event  
    Private Sub pcbQuery_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbQuery.VisibleChanged
        ' The toolbar button copies the picture box's visibility. The panel width is then
        ' recomputed, because the visible button set has changed.
        tbbQuery.Visible = pcbQuery.Visible
        WorkBtnWidth()
    End Sub

    Private Sub pcbNew_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbNew.VisibleChanged
        tbbNew.Visible = pcbNew.Visible
        WorkBtnWidth()
    End Sub

    Private Sub pcbDelete_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbDelete.VisibleChanged
        tbbDelete.Visible = pcbDelete.Visible
        WorkBtnWidth()
    End Sub

    Private Sub pcbSave_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbSave.VisibleChanged
        tbbSave.Visible = pcbSave.Visible
        WorkBtnWidth()
    End Sub

    Private Sub pcbPrint_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbPrint.VisibleChanged
        tbbPrint.Visible = pcbPrint.Visible
        WorkBtnWidth()
    End Sub

    Private Sub pcbExcel_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbExcel.VisibleChanged
        tbbExcel.Visible = pcbExcel.Visible
        WorkBtnWidth()
    End Sub

    ''' <summary>
    ''' Sizes pnlNaviButton to the summed widths of the visible picture boxes. It then places a
    ''' tbrWorkBtn toolbar 12 pixels to the right of the panel at height 5. For example, three
    ''' visible 60-pixel boxes give a width of 180 and x = 192.
    ''' </summary>
    Private Sub WorkBtnWidth()
        Dim ContainBtnMaxWidth As Integer = 400

        ContainBtnMaxWidth = IIf(pcbQuery.Visible, pcbQuery.Width, 0)
        ContainBtnMaxWidth += IIf(pcbNew.Visible, pcbNew.Width, 0)
        ContainBtnMaxWidth += IIf(pcbDelete.Visible, pcbDelete.Width, 0)
        ContainBtnMaxWidth += IIf(pcbSave.Visible, pcbSave.Width, 0)
        ContainBtnMaxWidth += IIf(pcbPrint.Visible, pcbPrint.Width, 0)
        ContainBtnMaxWidth += IIf(pcbExcel.Visible, pcbExcel.Width, 0)

        pnlNaviButton.Width = ContainBtnMaxWidth
        ' Controls.Find searches child containers too. The toolbar is moved only when exactly one
        ' control named tbrWorkBtn is found.
        If Controls.Find("tbrWorkBtn", True).Length = 1 Then
            CType(Controls.Find("tbrWorkBtn", True)(0), ToolBar).Location = New Point(pnlNaviButton.Width + 12, 5)
        End If
    End Sub

#End Region

End Class
