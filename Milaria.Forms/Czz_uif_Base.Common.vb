' Shared behaviour for a base form: window-control buttons, keyboard shortcuts, permission checks
' when a screen opens, screen capture, resource loading and the quick menu popup. The
' fnCanBeOpened variants ask AuthClient to load this form's permissions by its upper-cased name.
' They then switch the window chrome between a hosted layout and an SDI layout, and store
' snapshots in CurrentAuth and _UserAuthReal. Within this file only those variants fill
' _UserAuthReal, so they must run before the Activated handler has anything to restore. Keyboard
' shortcuts are turned into calls to tbrNavigator_ButtonClick with a fixed toolbar button index.
Option Strict Off
Option Explicit On 

Imports Milaria.Business
Imports Milaria.Common
Imports Microsoft.VisualBasic
Imports System
Imports System.reflection.Assembly
Imports System.Drawing
Imports System.Collections
Imports System.Windows.Forms
Imports System.Threading

Partial Public Class Czz_uif_Base
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Empty in the base class, so calling it has no effect unless a derived form overrides it.
    ''' </summary>
    Protected Overridable Sub SetControlInDetail(ByVal pPnlOrGrpName As System.Windows.Forms.Control, ByVal pReadOnly As Boolean, ByVal pValueClear As Boolean)
    End Sub

#Region "btn event 이벤트 보이는 에러 - 에러은닉"
    Private Sub pcbExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcbExit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Not wired by a Handles clause here; it switches the theme setting and then reloads the base
    ''' resources so the new theme's images are applied.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Library.ThemeLibrary.ThemeTypeConfig = Library.ThemeLibrary.ThemeType.UC
        fnSetResource()
    End Sub
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Library.ThemeLibrary.ThemeTypeConfig = Library.ThemeLibrary.ThemeType.CI
        fnSetResource()
    End Sub
    Private Sub pcbExit_MouseClick(sender As Object, e As MouseEventArgs) Handles pcbExit.MouseClick
    End Sub
    Private Sub pcbExit_MouseUp(sender As Object, e As MouseEventArgs) Handles pcbExit.MouseUp
    End Sub
    Private Sub pcbQuery_MouseUp(sender As Object, e As MouseEventArgs) Handles pcbQuery.MouseUp
    End Sub
    Private Sub pcbQuery_MouseDown(sender As Object, e As MouseEventArgs) Handles pcbQuery.MouseDown
    End Sub
    Private Sub pcbNew_MouseUp(sender As Object, e As MouseEventArgs) Handles pcbNew.MouseUp
    End Sub
    Private Sub pcbNew_MouseDown(sender As Object, e As MouseEventArgs) Handles pcbNew.MouseDown
    End Sub
    Private Sub pcbDelete_MouseUp(sender As Object, e As MouseEventArgs) Handles pcbDelete.MouseUp
    End Sub
    Private Sub pcbDelete_MouseDown(sender As Object, e As MouseEventArgs) Handles pcbDelete.MouseDown
    End Sub
    Private Sub pcbSave_MouseUp(sender As Object, e As MouseEventArgs) Handles pcbSave.MouseUp
    End Sub
    Private Sub pcbSave_MouseDown(sender As Object, e As MouseEventArgs) Handles pcbSave.MouseDown
    End Sub

    Private Sub pcbPrint_MouseUp(sender As Object, e As MouseEventArgs) Handles pcbPrint.MouseUp
    End Sub
    Private Sub pcbPrint_MouseDown(sender As Object, e As MouseEventArgs) Handles pcbPrint.MouseDown
    End Sub
    Private Sub pcbExcel_MouseUp(sender As Object, e As MouseEventArgs) Handles pcbExcel.MouseUp
    End Sub
    Private Sub pcbExcel_MouseDown(sender As Object, e As MouseEventArgs) Handles pcbExcel.MouseDown
    End Sub
#End Region
#Region " Controls Style Setting - Gray, Blue, Black "
    ''' <summary>
    ''' Hover and leave swap between the hover image and the plain image, so the close button shows
    ''' feedback only while the mouse is over it.
    ''' </summary>
    Private Sub pcbClose_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles pcbClose.MouseHover
        pcbClose.BackgroundImage = My.Resources.버튼_창조절_닫기_오버
    End Sub

    Private Sub pcbClose_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles pcbClose.MouseLeave
        pcbClose.BackgroundImage = My.Resources.버튼_창조절_닫기
    End Sub

    Private Sub pcbClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles pcbClose.Click
        Me.Close()
    End Sub

    Private Sub pcbMinimize_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles pcbMinimize.MouseHover
        pcbMinimize.BackgroundImage = My.Resources.버튼_창조절_숨기기_오버
    End Sub

    Private Sub pcbMinimize_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles pcbMinimize.MouseLeave
        pcbMinimize.BackgroundImage = My.Resources.버튼_창조절_숨기기
    End Sub

    Private Sub pcbMinimize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles pcbMinimize.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' The hover image depends on the current state: a maximized window shows the restore image and
    ''' a normal window shows the full-screen image.
    ''' </summary>
    Private Sub pcbMaximize_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) _
   Handles pcbMaximize.MouseHover
        If Me.WindowState = FormWindowState.Maximized Then
            pcbMaximize.BackgroundImage = My.Resources.버튼_창조절_창축소_오버
        Else
            pcbMaximize.BackgroundImage = My.Resources.버튼_창조절_전체화면_오버
        End If
    End Sub

    ''' <summary>
    ''' Uses the same state test as the hover handler, so leaving the button always restores the
    ''' non-hover image that matches the window state.
    ''' </summary>
    Private Sub pcbMaximize_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles pcbMaximize.MouseLeave
        If Me.WindowState = FormWindowState.Maximized Then
            pcbMaximize.BackgroundImage = My.Resources.버튼_창조절_창축소
        Else
            pcbMaximize.BackgroundImage = My.Resources.버튼_창조절_전체화면
        End If
    End Sub

    ''' <summary>
    ''' Toggles between Normal and Maximized by calling winSizeSetting and then flipping
    ''' WindowState.
    ''' </summary>
    Private Sub pcbMaximize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles pcbMaximize.Click
        winSizeSetting()
        ' When returning to Normal, the six edge and corner panels are shown again; when
        ' maximizing they are hidden. In both cases the new image is the hover variant because the
        ' mouse is still over the button.
        If Me.WindowState = FormWindowState.Maximized Then
            pnlRightSize.Visible = True : pnlBottomSize.Visible = True : pnlRBSize.Visible = True
            pnlRTSize.Visible = True : pnlLTSize.Visible = True : pnlLBSize.Visible = True
            Me.WindowState = FormWindowState.Normal
            pcbMaximize.BackgroundImage = My.Resources.버튼_창조절_전체화면_오버
        Else
            pnlRightSize.Visible = False : pnlBottomSize.Visible = False : pnlRBSize.Visible = False
            pnlRTSize.Visible = False : pnlLTSize.Visible = False : pnlLBSize.Visible = False
            Me.WindowState = FormWindowState.Maximized
            pcbMaximize.BackgroundImage = My.Resources.버튼_창조절_창축소_오버
        End If
    End Sub
#End Region

#Region "Common"
    ''' <summary>
    ''' FormActivate is set on every activation. If this form has a stored permission list, a clone
    ''' of it is handed to AuthClient.ReOrganizeUserAuth, so the shared permission state matches the
    ''' form that now has focus.
    ''' </summary>
    Private Sub Czz_uif_Base_Activated(ByVal Sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try

            FormActivate = True
            If Not _UserAuthReal Is Nothing AndAlso _UserAuthReal.Count > 0 Then
                ' Passing a shallow ArrayList clone keeps _UserAuthReal a separate list instance
                ' from whatever AuthClient holds afterwards.
                AuthClient.ReOrganizeUserAuth(CType(_UserAuthReal.Clone, ArrayList))
            End If
        Catch exp As Exception
            Czz_Ctl_Message.DisplayMsg(exp, "[Czz_uif_Base_Activated@Milaria.Forms.Czz_uif_Base]")
        End Try
    End Sub

    Private Sub tbrExit_ButtonClick(ByVal Sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbrExit.ButtonClick
        Close()
    End Sub

    ''' <summary>
    ''' Escape is handled first and on its own. Other keys go through a single Try whose Catch
    ''' reports any error with this method's tag, including the case where no control is active when
    ''' Enter is pressed.
    ''' </summary>
    Private Sub Czz_uif_Base_KeyDown(ByVal Sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim lngLoop As Integer
        Select Case e.KeyCode
            Case Keys.Escape
                ' A form without an MdiParent closes itself through both exit handlers. A child
                ' form activates its MDI parent and disposes whichever child is then active in
                ' that parent.
                If Me.MdiParent Is Nothing Then
                    Dim myButtonClickEventArgs As ToolBarButtonClickEventArgs
                    myButtonClickEventArgs = New ToolBarButtonClickEventArgs(tbrExit.Buttons(0))
                    tbrExit_ButtonClick(Sender, myButtonClickEventArgs)
                    pcbExit_Click(Sender, e)
                Else
                    Me.MdiParent.Activate()
                    Me.MdiParent.ActiveMdiChild.Dispose()
                End If
        End Select
        Try
            ' Enter acts like Tab and moves focus to the next control. It is left alone for
            ' multiline TextBoxes and for the listed grid, rich-text and splitter types, whose
            ' names are compared in upper case.
            If e.KeyCode = Keys.Enter Then
                Select Case UCase(ActiveControl.GetType.Name)
                    Case "TEXTBOX"
                        If CType(ActiveControl, TextBox).Multiline = True Then
                            Exit Sub
                        Else
                            SendKeys.Send("{TAB}")
                        End If
                    Case "RICHTEXTBOX", "CZZ_CTL_DATAGRID", "C1FLEXGRID", "0L", "GRIDEDITORCOMBOBOX", _
                         "AG", "N", "CZZ_CTL_SPLITERCONTAINER", "CZZ_CTL_SPLITER"
                        Exit Sub
                    Case Else
                        If Not ActiveControl.Parent Is Nothing Then
                            ' This parent-type check compares the exact mixed-case name, unlike
                            ' the upper-cased comparison above. It stops Enter from tabbing out of
                            ' controls that sit directly inside a Czz_Ctl_DataGrid.
                            If ActiveControl.Parent.GetType.Name = "Czz_Ctl_DataGrid" Then
                                Exit Sub
                            Else
                                SendKeys.Send("{TAB}")
                            End If
                        Else
                            SendKeys.Send("{TAB}")
                        End If
                End Select
            ElseIf e.KeyCode = Keys.F5 And Me.tbbQuery.Visible = True And Me.tbbQuery.Enabled = True Then '조회
                ' Moving focus to pcbQuery first makes the previously active control lose focus,
                ' so its Leave and validation events run before the query does.
                pcbQuery.Focus()
                Dim myButtonClickEventArgs As ToolBarButtonClickEventArgs
                myButtonClickEventArgs = New ToolBarButtonClickEventArgs(tbrNavigator.Buttons(4))
                tbrNavigator_ButtonClick(Sender, myButtonClickEventArgs)
            ElseIf e.KeyCode = Keys.F3 Then '빠른 메뉴 찾기
                pbQuickMenu_Click(Sender, e)
            Else
                ' With Alt held, lngLoop stays at -1, so neither of the following branches runs.
                If e.Alt Then
                    Try
                        lngLoop = -1
                        If lngLoop > -1 Then
                            Dim myButtonClickEventArgs As ToolBarButtonClickEventArgs
                            myButtonClickEventArgs = New ToolBarButtonClickEventArgs(tbrNavigator.Buttons(lngLoop))
                            tbrNavigator_ButtonClick(Sender, myButtonClickEventArgs)
                        End If
                        If lngLoop = -99 Then
                            Dim myButtonClickEventArgs As ToolBarButtonClickEventArgs
                            myButtonClickEventArgs = New ToolBarButtonClickEventArgs(tbrExit.Buttons(0))
                            tbrExit_ButtonClick(Sender, myButtonClickEventArgs)
                            pcbExit_Click(Sender, e)
                        End If
                    Catch exp As Exception
                        Czz_Ctl_Message.DisplayMsg(exp)
                    End Try
                ElseIf e.KeyCode = Keys.F12 And Me.pcbCallSDI.Visible = True And Me.pcbCallSDI.Enabled = True Then 'SDI띄우기
                    pcbCallSDI_Click(Sender, e)
                ElseIf e.KeyCode = Keys.F10 Then '버전정보
                    ' The version dialog is shown modally with this form passed in. Finally
                    ' disposes it and resets the cursor even if showing the dialog throws.
                    Dim objDlg As New Czz_uif_VersionInfoDlg
                    Try
                        objDlg.objUI = CType(Me, Form)   ' 실행중인 UI를 넘겨준다.
                        objDlg.ShowDialog()
                    Catch exp As Exception
                        DisplayMsg(exp.Message)
                    Finally
                        objDlg.Dispose()
                        Me.Cursor = Cursors.Default
                    End Try
                ElseIf e.KeyCode = Keys.F11 Then '화면캡쳐
                    Try
                        ' Any exception from the capture, including a failed save, is shown as a
                        ' message and does not reach the outer Catch.
                        WindowsCapture()
                    Catch exp As Exception
                        DisplayMsg(exp.Message)
                    End Try
                Else
                    ' Ctrl shortcuts map to navigator button indexes. For example, Ctrl+S gives 2,
                    ' and Ctrl+I, D, Q, E and P give 0, 1, 4, 7 and 6. Each one applies only when
                    ' its matching tbb button is visible and enabled; any other key leaves lngLoop
                    ' at -1 and nothing is sent.
                    If e.Control Then
                        Try
                            lngLoop = -1
                            If e.KeyCode = Keys.I AndAlso Me.tbbNew.Visible = True AndAlso Me.tbbNew.Enabled = True Then
                                lngLoop = 0
                            ElseIf e.KeyCode = Keys.S AndAlso Me.tbbSave.Visible = True AndAlso Me.tbbSave.Enabled = True Then
                                lngLoop = 2
                            ElseIf e.KeyCode = Keys.D AndAlso Me.tbbDelete.Visible = True AndAlso Me.tbbDelete.Enabled = True Then
                                lngLoop = 1
                            ElseIf e.KeyCode = Keys.Q AndAlso Me.tbbQuery.Visible = True AndAlso Me.tbbQuery.Enabled = True Then
                                lngLoop = 4
                            ElseIf e.KeyCode = Keys.E AndAlso Me.tbbExcel.Visible = True AndAlso Me.tbbExcel.Enabled = True Then
                                lngLoop = 7
                            ElseIf e.KeyCode = Keys.P AndAlso Me.tbbPrint.Visible = True AndAlso Me.tbbPrint.Enabled = True Then
                                lngLoop = 6
                            End If
                            If lngLoop > -1 Then
                                Dim myButtonClickEventArgs As ToolBarButtonClickEventArgs
                                myButtonClickEventArgs = New ToolBarButtonClickEventArgs(tbrNavigator.Buttons(lngLoop))
                                tbrNavigator_ButtonClick(Sender, myButtonClickEventArgs)
                            End If
                            If lngLoop = -99 Then
                                Dim myButtonClickEventArgs As ToolBarButtonClickEventArgs
                                myButtonClickEventArgs = New ToolBarButtonClickEventArgs(tbrExit.Buttons(0))
                                tbrExit_ButtonClick(Sender, myButtonClickEventArgs)
                                pcbExit_Click(Sender, e)
                            End If
                        Catch exp As Exception
                            Czz_Ctl_Message.DisplayMsg(exp)
                        End Try
                    End If
                End If
            End If
        Catch exp As Exception
            Czz_Ctl_Message.DisplayMsg(exp, "[Czz_uif_Base_KeyDown@Milaria.Forms.Czz_uif_Base]")
        End Try
    End Sub

    Private Sub Czz_uif_Base_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Returns False when AuthClient refuses this form's upper-cased name, and shows the
    ''' no-permission message only if MsgShow is True. If an exception occurs, it sets
    ''' _AuthNotFound, shows the message, and falls out of the Try, so the function returns its
    ''' default value, False.
    ''' </summary>
    Public Function fnCanBeOpened(ByVal MsgShow As Boolean, Optional ByVal isSDI As Boolean = False) As Boolean
        Try
            If Not AuthClient.SetUserAuth(Me.Name.ToUpper, False) Then
                Milaria.Library.UILibrary.SetCursor(Me, Cursors.Arrow)
                If MsgShow Then
                    Czz_Ctl_Message.DisplayMsg("해당 화면에 대한 사용 권한이 없습니다.", MsgBoxType_enum.ExceptionMsgBox)
                End If
                Return False
            End If
            '보더안생기게..
            If Not isSDI Then
                pnlHeader.Visible = False : pcbCallSDI.Visible = True : pnlTopSize.Visible = False
                pnlLeftSize.Visible = False : pnlRightSize.Visible = False : pnlBottomSize.Visible = False
                pnlLTSize.Visible = False : pnlLBSize.Visible = False : pnlRTSize.Visible = False : pnlRBSize.Visible = False
                Me.FormBorderStyle = FormBorderStyle.Sizable
            Else
                pnlHeader.Visible = True : pcbCallSDI.Visible = False : pnlTopSize.Visible = True
                pnlLeftSize.Visible = True : pnlRightSize.Visible = True : pnlBottomSize.Visible = True
                pnlLTSize.Visible = True : pnlLBSize.Visible = True : pnlRTSize.Visible = True : pnlRBSize.Visible = True
                Me.FormBorderStyle = FormBorderStyle.None
            End If
            ' This runs only after SetUserAuth succeeds, so the CurrentAuth snapshot and
            ' _UserAuthReal hold the values AuthClient loaded for this form, ready for the
            ' Activated handler to restore.
            SetCurrentAuthValue()
            _UserAuthReal = CType(AuthClient.UserAuth.Clone, ArrayList)
            Return True
        Catch e As Exception
            _AuthNotFound = True
            Czz_Ctl_Message.DisplayMsg(e.Message, MsgBoxType_enum.ExceptionMsgBox)
        End Try
    End Function
    ''' <summary>
    ''' Always shows the no-permission message. It takes the layout from the isSDI member rather
    ''' than a parameter, and toggles only the header, SDI button and four side panels, leaving the
    ''' corner panels as they were.
    ''' </summary>
    Public Function fnCanBeOpened() As Boolean
        Try
            If Not AuthClient.SetUserAuth(Me.Name.ToUpper, False) Then
                Milaria.Library.UILibrary.SetCursor(Me, Cursors.Arrow)
                Czz_Ctl_Message.DisplayMsg("해당 화면에 대한 사용 권한이 없습니다.", MsgBoxType_enum.ExceptionMsgBox)
                Return False
            End If
            '보더안생기게..
            If Not isSDI Then
                pnlHeader.Visible = False : pcbCallSDI.Visible = True : pnlTopSize.Visible = False
                pnlLeftSize.Visible = False : pnlRightSize.Visible = False : pnlBottomSize.Visible = False
                Me.FormBorderStyle = FormBorderStyle.Sizable
            Else
                pnlHeader.Visible = True : pcbCallSDI.Visible = False : pnlTopSize.Visible = True
                pnlLeftSize.Visible = True : pnlRightSize.Visible = True : pnlBottomSize.Visible = True
                Me.FormBorderStyle = FormBorderStyle.None
            End If
            SetCurrentAuthValue()
            _UserAuthReal = CType(AuthClient.UserAuth.Clone, ArrayList)
            Return True
        Catch e As Exception
            _AuthNotFound = True
            Czz_Ctl_Message.DisplayMsg(e.Message, MsgBoxType_enum.ExceptionMsgBox)
        End Try
    End Function
    ''' <summary>
    ''' A non-empty module code is stored in CD_Module before the permission lookup. An empty string
    ''' leaves CD_Module unchanged. Both branches then run the same check, and the rest matches the
    ''' parameterless overload.
    ''' </summary>
    Public Function fnCanBeOpened_Module(ByVal strCD_MODULE_FRM As String, Optional ByVal isSDI As Boolean = False) As Boolean
        Try
            If strCD_MODULE_FRM <> "" Then
                CD_Module = strCD_MODULE_FRM
                If Not AuthClient.SetUserAuth(Me.Name.ToUpper, False) Then
                    Milaria.Library.UILibrary.SetCursor(Me, Cursors.Arrow)
                    Czz_Ctl_Message.DisplayMsg("해당 화면에 대한 사용 권한이 없습니다.", MsgBoxType_enum.ExceptionMsgBox)
                    Return False
                End If
            Else
                If Not AuthClient.SetUserAuth(Me.Name.ToUpper, False) Then
                    Milaria.Library.UILibrary.SetCursor(Me, Cursors.Arrow)
                    Czz_Ctl_Message.DisplayMsg("해당 화면에 대한 사용 권한이 없습니다.", MsgBoxType_enum.ExceptionMsgBox)
                    Return False
                End If
            End If
            '보더안생기게..
            If Not isSDI Then
                pnlHeader.Visible = False : pcbCallSDI.Visible = True : pnlTopSize.Visible = False
                pnlLeftSize.Visible = False : pnlRightSize.Visible = False : pnlBottomSize.Visible = False
                Me.FormBorderStyle = FormBorderStyle.Sizable
            Else
                pnlHeader.Visible = True : pcbCallSDI.Visible = False : pnlTopSize.Visible = True
                pnlLeftSize.Visible = True : pnlRightSize.Visible = True : pnlBottomSize.Visible = True
                Me.FormBorderStyle = FormBorderStyle.None
            End If
            SetCurrentAuthValue()
            _UserAuthReal = CType(AuthClient.UserAuth.Clone, ArrayList)
            Return True
        Catch e As Exception
            _AuthNotFound = True
            Czz_Ctl_Message.DisplayMsg(e.Message, MsgBoxType_enum.ExceptionMsgBox)
        End Try
    End Function

    ''' <summary>
    ''' Copies AuthClient's user and department values into CurrentAuth. DeptList and UserAuth are
    ''' cloned, so adding or removing items in AuthClient's lists later does not change this form's
    ''' copies.
    ''' </summary>
    Private Sub SetCurrentAuthValue()
        CurrentAuth.CD_DEPT = AuthClient.CD_DEPT : CurrentAuth.DeptList = CType(AuthClient.DeptList.Clone, ArrayList) : CurrentAuth.DS_DEPT = AuthClient.DS_DEPT
        CurrentAuth.DS_HNAME = AuthClient.DS_HNAME : CurrentAuth.SetID_USER = AuthClient.ID_USER : CurrentAuth.UserAuth = CType(AuthClient.UserAuth.Clone, ArrayList)
        CurrentAuth.Local_IP = AuthClient.Local_IP
    End Sub
    ''' <summary>
    ''' Searches the installed GDI+ encoders in order and returns the first whose MimeType equals
    ''' the argument exactly, for example "image/jpeg". It returns Nothing when none matches.
    ''' </summary>
    Private Shared Function GetEncoderInfo(ByVal mimeType As String) As System.Drawing.Imaging.ImageCodecInfo
        Dim j As Integer
        Dim encoders As System.Drawing.Imaging.ImageCodecInfo()
        encoders = System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders()
        For j = 0 To encoders.Length - 1
            If encoders(j).MimeType = mimeType Then
                Return encoders(j)
            End If
        Next j
        Return Nothing
    End Function
    Private Sub WindowsCapture()
        Dim Scr As Screen = Nothing
        ' With more than one monitor, the capture targets the screen under the mouse pointer;
        ' otherwise it uses the primary screen.
        If Screen.AllScreens.Length > 1 Then
            Scr = Screen.FromPoint(New System.Drawing.Point(MousePosition.X, MousePosition.Y))
        Else
            Scr = Screen.PrimaryScreen
        End If

        Dim fileName As String, image As Bitmap
        If Me.ParentForm Is Nothing Then
            ' The suggested file name is built as UserAuth(6) followed by UserAuth(4) in
            ' parentheses, with a jpg extension. An empty result from the dialog means it was
            ' cancelled, and the method returns without capturing.
            fileName = WindowsLib.FileSaveDialogNoOverwrite(AuthClient.UserAuth(6) + "(" + AuthClient.UserAuth(4) + ")", "캡쳐 화면 저장", Nothing, "jpg")
            If fileName = "" Then Exit Sub
            ' Blocks the UI thread for two seconds between closing the dialog and taking the
            ' capture, so the form neither repaints nor responds during that time.
            Threading.Thread.Sleep(2000)
            ' Capture the current form.
            image = WindowsLib.ScreenCapture(CType(Me, Form), Scr)
        Else

            ' When the form has a ParentForm, both forms are passed to ScreenCapture; otherwise
            ' only this form is.
            fileName = WindowsLib.FileSaveDialogNoOverwrite(AuthClient.UserAuth(6) + "(" + AuthClient.UserAuth(4) + ")", "캡쳐 화면 저장", Nothing, "jpg")
            If fileName = "" Then Exit Sub
            Threading.Thread.Sleep(2000)
            ' Capture the current form.
            image = WindowsLib.ScreenCapture(Me.ParentForm, CType(Me, Form), Scr)
        End If
        ' Save the image.
        image.Save(fileName)
        image.Dispose()

    End Sub
    ''' <summary>
    ''' Waits two seconds and then sends a capture of this form to WindowCapturetoPrint. Any error
    ''' is reported with this method's tag.
    ''' </summary>
    Private Sub PrintCapture()
        Try
            Threading.Thread.Sleep(2000)

            ' Capture the current form.
            WindowsLib.WindowCapturetoPrint(CType(Me, Form), True)

        Catch exp As Exception
            Czz_Ctl_Message.DisplayMsg(exp, "[PrintCapture : 이미지 캡쳐@Milaria.Forms.Czz_uif_Base]")
        End Try
    End Sub


    ''' <summary>
    ''' Initializes the base resource manager, then loads the quick menu image, the form icon and
    ''' the image list stream by their resource keys. Any exception is swallowed, so a failed load
    ''' leaves that property and the later ones with their previous values.
    ''' </summary>
    Protected Overridable Sub fnSetResource()
        Try
            '리소스매니저 시작!!
            Library.ResourceLibrary.BaseResourceManagerInitiallize()

            '버튼 CICI
            pbQuickMenu.BackgroundImage = Library.ResourceLibrary.GetBaseResourceImage("pbQuickMenu.BackgroundImage")

            '폼
            Me.Icon = Library.ResourceLibrary.GetBaseResourceIcon("$this.Icon")

            '이미지 리스트
            Me.imageList.ImageStream = Library.ResourceLibrary.GetBaseResourceImageList("imageList.ImageStream")


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same three loads as fnSetResource, in the same order and with the same silent
    ''' Catch. Derived forms can override either one separately.
    ''' </summary>
    Protected Overridable Sub fnSetResourceNoImageList()

        Try
            '리소스매니저 시작!!
            Library.ResourceLibrary.BaseResourceManagerInitiallize()

            '버튼 CICI
            pbQuickMenu.BackgroundImage = Library.ResourceLibrary.GetBaseResourceImage("pbQuickMenu.BackgroundImage")

            '폼
            Me.Icon = Library.ResourceLibrary.GetBaseResourceIcon("$this.Icon")

            '이미지 리스트
            Me.imageList.ImageStream = Library.ResourceLibrary.GetBaseResourceImageList("imageList.ImageStream")


        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Only one quick menu is kept at a time: any open instance is closed before a new one is
    ''' created in frmQuickMenu.
    ''' </summary>
    Private Sub pbQuickMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbQuickMenu.Click
        Try
            If Not frmQuickMenu Is Nothing Then frmQuickMenu.Close()

            frmQuickMenu = New Czz_QuickMenu
            frmQuickMenu.trWorkMenu = CType(AuthClient.RefGrid, C1.Win.C1FlexGrid.C1FlexGrid)
            frmQuickMenu.trMenu = CType(AuthClient.RefGridWork, C1.Win.C1FlexGrid.C1FlexGrid)

            ' Adding AuthClient's shared grids to the new panel removes them from any previous
            ' parent, because a WinForms control has only one parent. Each popup therefore takes
            ' over the same two grid instances.
            frmQuickMenu.pnlData.Controls.Add(AuthClient.RefGrid)
            frmQuickMenu.pnlData.Controls.Add(AuthClient.RefGridWork)
            frmQuickMenu.trWorkMenu.Dock = System.Windows.Forms.DockStyle.Fill
            frmQuickMenu.trMenu.Dock = System.Windows.Forms.DockStyle.Fill
            frmQuickMenu.StartPosition = System.Windows.Forms.FormStartPosition.Manual

            ' Places the popup at the mouse pointer, shifted left when the pointer is far right.
            ' For example, X=120 stays 120, X=500 becomes 400 and X=1200 becomes 950, with Y
            ' unchanged.
            frmQuickMenu.Location = New Point(CInt(IIf(MousePosition.X > 150, _
                                         IIf(MousePosition.X > 1100, MousePosition.X - 250, MousePosition.X - 100), _
                                         MousePosition.X)), _
                                       MousePosition.Y)

            ' Shown modeless, so the base form stays usable. The refreshes repaint the button and
            ' the form straight after the popup appears.
            frmQuickMenu.Show()
            pbQuickMenu.Refresh()
            Me.Refresh()

        Catch exp As Exception
            Czz_Ctl_Message.DisplayMsg(exp, "[pbQuickMenu_Click : 빠른 메뉴 찾기@Milaria.Forms.Czz_uif_Base]")
        End Try
    End Sub

#End Region

End Class
