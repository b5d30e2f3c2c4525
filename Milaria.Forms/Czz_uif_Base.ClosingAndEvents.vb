Imports System.Threading
Imports Milaria.Common
Imports Milaria.Common.DataGrid
Imports Milaria.Common.Parameters
Imports Milaria.Library.GlobalLibrary
Imports Milaria.Library.UILibrary
Imports C1.Win.C1FlexGrid
Partial Public Class Czz_uif_Base

    Inherits System.Windows.Forms.Form

    Private frmQuickMenu As Czz_QuickMenu
    Private cPcbButtonArList As ArrayList
    Private _mLoding As Boolean 'Loding장비룰 사용할지 말지 
    Private _ConfirmExit As Boolean    '화면 종료시 종료 메세지 보임 유무 (폼의 태그로 설정 함)
    Public loding As Czz_uif_Loding 'Loding장비룰 사용할지 말지 설정값을 가지고 있는다.
#Region "Base_FinallizeForm() 폼종료시 저장로직 체크"
    Private Sub BaseForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        FinallizeForm(sender, e)
    End Sub

    ''' <summary>
    ''' This is overridable so derived screens can replace the close-time save check. The Closing
    ''' handler only forwards to it.
    ''' </summary>
    Protected Overridable Sub FinallizeForm(ByVal sender As Object, _
                       ByVal e As System.ComponentModel.CancelEventArgs)

        Dim blnDirtyData As Boolean

        ' The quick menu is closed first, even if the form's close is later cancelled.
        If Not frmQuickMenu Is Nothing Then
            frmQuickMenu.Close()
        End If

        ' A missing or empty button list counts as no unsaved data. The loop stops at the first
        ' button whose ValuesCheck is true.
        If Not cPcbButtonArList Is Nothing AndAlso cPcbButtonArList.Count > 0 Then
            '저장이 필요한지 확인 
            For i As Integer = 0 To cPcbButtonArList.Count - 1
                If cPcbButtonArList(i).ValuesCheck Then
                    blnDirtyData = True
                    Exit For
                End If
            Next
        End If

        Dim msg() As String = {"저장되지 않은 데이타가 있습니다.", _
                               "저장후 종료하시겠습니까?"}

        If blnDirtyData Then

            Dim msgRes As MsgBoxResult = Czz_Ctl_Message.DisplayMsg(msg(0) & vbCrLf & msg(1), MsgBoxType_enum.YesNoCancel, MessageType_enum.Question, Milaria.Common.AuthClient.ERP_TITLENAME & " Dialog Box")

            Select Case msgRes
                Case MsgBoxResult.Yes '저장후 종료 실행 
                    Try
                        Dim sender1 As Object = sender
                        ' Buttons(2) is used as the save button, so reordering the toolbar changes
                        ' what runs here. The synthetic click goes through the normal toolbar
                        ' handler, with the original sender passed along.
                        Dim e1 As ToolBarButtonClickEventArgs = _
                            New ToolBarButtonClickEventArgs(tbrNavigator.Buttons(2))
                        ' 저장 실행 
                        tbrNavigator_ButtonClick(sender1, e1)
                        ' Each button's own save runs after the toolbar save, whether or not the
                        ' toolbar save already stored its data.
                        For i As Integer = 0 To cPcbButtonArList.Count - 1
                            'save가 실행되지 않았을경우는 다시 실행 시킨다.
                            cPcbButtonArList(i).pcbSaveClick()
                        Next


                        ' If the save button is still enabled after saving, the save is treated as
                        ' not completed and the close is cancelled. Otherwise Cancel stays False,
                        ' so the form is hidden and the close goes ahead.
                        If tbbSave.Enabled Then ' 저장 비교 후 폼 종료
                            e.Cancel = True
                        Else
                            Me.Hide()
                            ' 화면은 닫지 않는다.(load,show,osh로 할려면 이상하다)
                            Exit Sub
                        End If
                    Catch ex As Exception
                        ' Any exception on the save path cancels the close, so the user keeps the
                        ' form and its data.
                        Czz_Ctl_Message.DisplayMsg("저장중 오류가 발생하여 폼을 닫을 수 없으니 다시 조건을 확인하십시오.", MsgBoxType_enum.OKOnly, MessageType_enum.Error_, "저장중에러")
                        e.Cancel = True
                    Finally
                    End Try

                ' No closes without saving, because Cancel is left False.
                Case MsgBoxResult.No '종료

                Case MsgBoxResult.Cancel '계속 작업 
                    e.Cancel = True
                    Exit Sub

            End Select
        Else
            ' This is reached when no button reports changes. If the save button is enabled but
            ' hidden, the form closes with no prompt at all, and the exit confirmation is also
            ' skipped.
            If tbbSave.Enabled Then
                If tbbSave.Visible = True Then
                    Dim msgRes As MsgBoxResult = Czz_Ctl_Message.DisplayMsg(msg(0) & vbCrLf & msg(1), MsgBoxType_enum.YesNoCancel, MessageType_enum.Question, Milaria.Common.AuthClient.ERP_TITLENAME & " Dialog Box")
                    Select Case msgRes
                        Case MsgBoxResult.Yes '저장후 종료 실행 
                            Try
                                Dim sender1 As Object = sender
                                Dim e1 As ToolBarButtonClickEventArgs = _
                                    New ToolBarButtonClickEventArgs(tbrNavigator.Buttons(2))
                                ' 저장 실행 
                                tbrNavigator_ButtonClick(sender1, e1)

                                ' This is the same completion test as in the dirty-data branch.
                                ' Only the toolbar save runs here, since no button reported
                                ' changes.
                                If tbbSave.Enabled Then ' 저장 비교 후 폼 종료
                                    e.Cancel = True
                                Else
                                    Me.Hide()
                                    ' 화면은 닫지 않는다.(load,show,osh로 할려면 이상하다)
                                    Exit Sub
                                End If
                            Catch ex As Exception
                                Czz_Ctl_Message.DisplayMsg("저장중 오류가 발생하여 폼을 닫을 수 없으니 다시 조건을 확인하십시오.", MsgBoxType_enum.OKOnly, MessageType_enum.Error_, "저장중에러")
                                e.Cancel = True
                            Finally
                            End Try

                        Case MsgBoxResult.No '종료

                        Case MsgBoxResult.Cancel '계속 작업 
                            ' Cancel only keeps the form open. As in the dirty-data branch, the
                            ' form is not hidden.
                            e.Cancel = True
                            Exit Sub

                    End Select
                End If

            Else
                ' The exit confirmation is asked only when the save button is disabled, so
                ' unsaved-data prompts and this question never appear together.
                If _ConfirmExit Then '종료하 시겠습니까 물고 확인 변수 확인후 
                    If Czz_Ctl_Message.DisplayMsg("종료 하시겠습니까?", MsgBoxType_enum.YesNo, MessageType_enum.Question, Milaria.Common.AuthClient.ERP_TITLENAME & " Dialog Box") = MsgBoxResult.No Then
                        e.Cancel = True
                    End If
                End If

            End If
        End If
    End Sub
#End Region

#Region "SaveLog"
    Private Sub SaveLog()

    End Sub
#End Region



    '   Procedure : mnuCapturePrint_Click
    '       설명 : 화면의 내용을 프린트한다.

    Private Sub mnuCapturePrint_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        WindowsLib.WindowCapturetoPrint(Me)
    End Sub

    ''' <summary>
    ''' toolTip must exist before this is called. The text replaces any tip already set on the
    ''' control.
    ''' </summary>
    Public Sub SetToolTipHelp(ByVal ctl As Control, ByVal help As String)
        toolTip.SetToolTip(ctl, help)
    End Sub

    '   Procedure : mnuCaptureSave_Click
    '       설명 : 화면의 내용을 파일로 저장
    Private Sub mnuCaptureSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim strFileFullPath As String
        strFileFullPath = WindowsLib.FileSaveDialog(Text, Milaria.Common.AuthClient.ERP_TITLENAME & " Dialog Box", "C:\", "gif", "GIF파일 (*.gif)|*.gif", FileDialogMode.Save)
        ' An empty path from the dialog skips the capture, so no file is written.
        If strFileFullPath.Length > 0 Then
            WindowsLib.WindowCapturetoFile(Me, strFileFullPath, System.Drawing.Imaging.ImageFormat.Gif)
        End If

    End Sub

    '   Event : BeforeAddData
    '   설명 : 입력작업이 일어나면 발생한다.
    '   추가설명 : BaseDataForm에서 SaveData 실행전 발생 이벤트

    '<div id="inu:Czz_uif_Base.BeforeAddData1"/>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.CategoryAttribute("_MILARIA")> _
        <System.ComponentModel.DescriptionAttribute("입력 작업(AddData)전에 발생 이벤트")> _
    Public Event BeforeAddData As EventHandler

    '   Event : AfterAddData
    '   설명 : 입력작업이 일어나면 발생한다.
    '   추가설명 : BaseDataForm에서 SaveData 실행 이 전 발생 이벤트

    '<div id="inu:Czz_uif_Base.AfterAddData1"/>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.CategoryAttribute("_MILARIA")> _
    <System.ComponentModel.DescriptionAttribute("입력 작업(AddData)후에 발생 이벤트")> _
    Public Event AfterAddData As EventHandler
    '   Event : BeforeSaveData
    '   설명 : 저장작업이 일어나면 발생한다.
    '   추가설명 : BaseDataForm에서 SaveData 실행전 발생 이벤트

    '<div id="inu:Czz_uif_Base.BeforeSaveData1"/>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.CategoryAttribute("_MILARIA")> _
    <System.ComponentModel.DescriptionAttribute("저장 작업(SaveData)전에 발생 이벤트")> _
    Public Event BeforeSaveData As EventHandler

    '   Event : AfterSaveData
    '   설명 : 입력작업이 일어나면 발생한다.
    '   추가설명 : BaseDataForm에서 SaveData 실행후 발생 이벤트

    '<div id="inu:Czz_uif_Base.AfterSaveData1"/>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.CategoryAttribute("_MILARIA")> _
    <System.ComponentModel.DescriptionAttribute("저장 작업(SaveData)후에 발생 이벤트")> _
    Public Event AfterSaveData As EventHandler

    '   Event : BeforeDeleteData
    '   설명 : 입력작업이 일어나면 발생한다.
    '   추가설명 : BaseDataForm에서 SaveData 실행 이 전 발생 이벤트 

    '<div id="inu:Czz_uif_Base.BeforeDeleteData1"/>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.CategoryAttribute("_MILARIA")> _
    <System.ComponentModel.DescriptionAttribute("삭제 작업(DeleteData)전에 발생 이벤트")> _
    Public Event BeforeDeleteData As EventHandler

    '   Event : AfterDeleteData
    '   설명 : 입력작업이 일어나면 발생한다.
    '   추가설명 : BaseDataForm에서 SaveData 실행후 발생 이벤트
    '<div id="inu:Czz_uif_Base.AfterDeleteData1"/>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.CategoryAttribute("_MILARIA")> _
    <System.ComponentModel.DescriptionAttribute("삭제 작업(DeleteData)후에 발생 이벤트")> _
    Public Event AfterDeleteData As EventHandler
    '   Event : BeforeSelectData
    '   설명 : Data 읽기 작업 전 발생
    '   추가설명 : BaseDataForm에서 SelectData 실행전 발생 이벤트

    '<div id="inu:Czz_uif_Base.BeforeSelectData1"/>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.CategoryAttribute("_MILARIA")> _
    <System.ComponentModel.DescriptionAttribute("조회 작업(SelectData)전에 발생 이벤트")> _
    Public Event BeforeSelectData As EventHandler


    '   Event : AfterSelectData
    '   설명 : Data 읽기 작업 후 발생
    '   추가설명 : BaseDataForm에서 SelectData 실행후 발생 이벤트

    '<div id="inu:Czz_uif_Base.AfterSelectData1"/>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.CategoryAttribute("_MILARIA")> _
    <System.ComponentModel.DescriptionAttribute("조회 작업(SelectData)후에 발생 이벤트")> _
    Public Event AfterSelectData As EventHandler

    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.CategoryAttribute("_MILARIA")> _
    <System.ComponentModel.DescriptionAttribute("인쇄 작업(PrintData)전에 발생 이벤트")> _
    Public Event BeforePrintData As EventHandler

    '   Event : BeforeExcelData
    '   설명 : ExcelData Export 전에 발생한다.
    '   추가설명 : BaseDataForm에서 ExcelData Export전에 발생

    '<div id="inu:Czz_uif_Base.BeforeExcelData1"/>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.CategoryAttribute("_MILARIA")> _
    <System.ComponentModel.DescriptionAttribute("엑셀출력 작업(ExcelData)전에 발생 이벤트")> _
    Public Event BeforeExcelData As EventHandler

    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.CategoryAttribute("_MILARIA")> _
    <System.ComponentModel.DescriptionAttribute("화면을 닫기(CloseData)전에 발생 이벤트")> _
    Public Event BeforeCloseData As EventHandler

    '<div id="inu:Czz_uif_Base.ToolbarUserButtonClick1"/>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.CategoryAttribute("_MILARIA")> _
    <System.ComponentModel.DescriptionAttribute("Toolbar tbrNavigator의 사용자 정의 버튼 클릭 이벤트 ")> _
    Public Event ToolbarUserButtonClick As ToolbarUserButtonClickEventHandler

    ' 화면 종료시 발생 Event
    '<div id="inu:Czz_uif_Base.ClosingAction1"/>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.CategoryAttribute("_MILARIA")> _
    <System.ComponentModel.DescriptionAttribute("화면 종료시 발생 Event")> _
    Public Event ClosingAction As ClosingActionHandler
    Private _ReturnValue As Object
    ''' <summary>
    ''' ClosingAction is raised on disposal with whatever _ReturnValue holds at that moment, so
    ''' handlers see the last value assigned before the form was disposed.
    ''' </summary>
    Private Sub Czz_uif_Dialog_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Dim e1 As New ClosingActionEventArgs
        e1.ReturnValue = _ReturnValue
        RaiseEvent ClosingAction(Me, e1)
    End Sub
#Region "Loding장비를 사용하기 위한곳"
    Private Lodingthread As System.Threading.Thread
    Private LodingBarthread As System.Threading.Thread
    ''' <summary>
    ''' Control.Invoke runs the query on the UI thread and blocks until it returns, so the loading
    ''' display is closed only after the query and AfterSelectData are done.
    ''' </summary>
    Private Sub LodingStart(ByVal NaviEventArgs As NavigatorEventArgs)
        Dim dell As New CloseCallback(AddressOf selectDataUSer)
        Me.Invoke(dell, NaviEventArgs)
        If _mLoding Then
            LodingClose()
        End If
    End Sub

    Private Sub selectDataUSer(ByVal NaviEventArgs As NavigatorEventArgs)
        SelectData()
        RaiseEvent AfterSelectData(Me, NaviEventArgs)
        ' The cursor is reset after the AfterSelectData handlers have run, so it stays as set
        ' until those handlers finish.
        SetCursor(Me, Cursors.Arrow)
    End Sub
    ''' <summary>
    ''' This acts only while loding.formLoding is true. In that state both loading threads must have
    ''' been created, or the Abort calls fail on Nothing.
    ''' </summary>
    Public Sub LodingClose()
        If Not loding Is Nothing Then
            If loding.formLoding Then
                loding.SetformLoding()
                Lodingthread.Abort()
                LodingBarthread.Abort()
            End If
        End If
    End Sub
    Private Sub LodingShowStart()
        ' ShowDialog blocks the calling thread until the loading form closes, so this must not run
        ' on the UI thread that does the query.
        loding.ShowDialog()
    End Sub

#End Region


End Class
