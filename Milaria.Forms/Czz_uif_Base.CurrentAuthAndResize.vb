' Gives a borderless base form its window behaviour: dragging the header moves it, dragging edge
' and corner grips resizes it, and double-clicking the header toggles maximize. It also opens
' per-form help, handles the capture and split-window buttons, and holds the nested CurrentAuth
' cache of login data. Every drag pair works the same way: MouseDown stores the negated grab point
' in mCurrentPosition, and each MouseMove with the left button held adds the current point to it,
' giving the pointer's movement since the grab. Maximizing runs winSizeSetting first, so the
' window fills only the working area of the screen under the pointer. While the form has an MDI
' parent, the Resize handler keeps the maximized state in step with the parent.
Imports System.Windows.Forms
Imports System.Drawing

Imports C1.Win.C1FlexGrid

Imports Milaria.Common
Imports Milaria.Business
Imports Milaria.Library
Imports System.Runtime.Remoting

Imports System.Drawing.Imaging

Partial Public Class Czz_uif_Base
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handler signature for toolbar user-button clicks, taking the standard
    ''' ToolBarButtonClickEventArgs.
    ''' </summary>
    Public Delegate Sub ToolbarUserButtonClickEventHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs)

    ''' <summary>
    ''' Shared holder for the logged-in user's department list, authority list, user id, names and
    ''' local IP. All fields are Shared, so every form in the process reads and writes the same
    ''' values. Server time and UserInfo are not stored here; they are forwarded to
    ''' Milaria.Common.AuthClient on each call.
    ''' </summary>
    Public Class CurrentAuth
        Private Shared _AuthClient As AuthClient
        Private Shared _DeptList As New ArrayList
        Private Shared _UserAuth As New ArrayList
        Private Shared _ID_USER As String
        Private Shared _DS_HNAME As String
        Private Shared _CD_DEPT As String
        Private Shared _DS_DEPT As String
        Private Shared _LocalIP As String
        Private Shared _ERP_TITLENAME As String

        ''' <summary>
        ''' Instance property, but it keeps no state of its own; it returns whatever
        ''' AuthClient.UserInfo holds at the time of the call.
        ''' </summary>
        Public ReadOnly Property UserInfo() As ArrayList
            Get
                Return Milaria.Common.AuthClient.UserInfo
            End Get
        End Property

        Public Shared Property DeptList() As ArrayList
            Get
                Return _DeptList
            End Get
            Set(ByVal value As ArrayList)
                _DeptList = value
            End Set
        End Property

        Public Shared Property UserAuth() As ArrayList
            Get
                Return _UserAuth
            End Get
            Set(ByVal value As ArrayList)
                _UserAuth = value
            End Set
        End Property

        ''' <summary>
        ''' Read-only getter; the value can only be written through the separate write-only
        ''' SetID_USER.
        ''' </summary>
        Public Shared ReadOnly Property ID_USER() As String
            Get
                Return _ID_USER
            End Get
        End Property

        Public Shared WriteOnly Property SetID_USER() As String
            Set(ByVal value As String)
                _ID_USER = value
            End Set
        End Property

        Public Shared Property DS_HNAME() As String
            Get
                Return _DS_HNAME
            End Get
            Set(ByVal value As String)
                _DS_HNAME = value
            End Set
        End Property

        Public Shared Property CD_DEPT() As String
            Get
                Return _CD_DEPT
            End Get
            Set(ByVal value As String)
                _CD_DEPT = value
            End Set
        End Property

        Public Shared Property DS_DEPT() As String
            Get
                Return _DS_DEPT
            End Get
            Set(ByVal value As String)
                _DS_DEPT = value
            End Set
        End Property

        '*****
        ' 서버의 현재 시간을 반환 (yyyyMMddhhmmss, yyyyMMdd hh:mm:ss)
        '*****
        Public Shared Function fnGetServerTime() As String()
            Return AuthClient.fnGetServerTime
        End Function

        ''' <summary>
        ''' Same forwarding as fnGetServerTime, but the values come back as DateTime instead of
        ''' strings.
        ''' </summary>
        Public Shared Function fnGetServerTimeAsDate() As DateTime()
            Return AuthClient.fnGetServerTimeAsDate
        End Function

        Public Shared Property Local_IP() As String
            Get
                Return _LocalIP
            End Get
            Set(ByVal value As String)
                _LocalIP = value
            End Set
        End Property

        Public Shared ReadOnly Property ERP_TITLENAME As String
            Get
                Return _ERP_TITLENAME
            End Get
        End Property
    End Class

#Region "도움말 화면 표시"

#End Region

#Region "창크기 조절 이벤트 처리 부분"
    ''' <summary>
    ''' Screen found under the mouse pointer by winSizeSetting; it bounds the window's location and
    ''' MaximumSize.
    ''' </summary>
    Private OnScreen As Screen
    ''' <summary>
    ''' Negated grab point from the last left-button MouseDown on any header or grip control. All
    ''' the drag and resize handlers share it. Example: a grab at (10,5) stores (-10,-5), and a
    ''' later move reported at (14,7) gives a movement of (4,2).
    ''' </summary>
    Dim mCurrentPosition As Point
    ''' <summary>
    ''' Begins a header drag. It does nothing while maximized, so a maximized window cannot be
    ''' dragged out of place.
    ''' </summary>
    Private Sub pnlHeader_MouseDown( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlHeader.MouseDown, lblTitle.MouseDown, pcbLogoIcon.MouseDown
        If Me.WindowState = FormWindowState.Maximized Then Exit Sub
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            mCurrentPosition.X = (0 - e.X)
            mCurrentPosition.Y = (0 - e.Y)
        End If
        ' Calling OnMouseDown raises the form's own MouseDown event, passing coordinates relative
        ' to the control that was clicked.
        MyBase.OnMouseDown(e)
    End Sub

    ''' <summary>
    ''' Moves the form by the pointer's movement since the grab. The header moves with the form, so
    ''' after each step the pointer is back near the grab point inside it, and mCurrentPosition
    ''' never needs updating. Example: a stored (-10,-5) and a move at (14,7) shift the form 4 right
    ''' and 2 down.
    ''' </summary>
    Private Sub pnlHeader_MouseMove( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlHeader.MouseMove, lblTitle.MouseMove, pcbLogoIcon.MouseMove
        If Me.WindowState = FormWindowState.Maximized Then Exit Sub
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            Me.Location = New Point((Me.Location.X + (mCurrentPosition.X + e.X)), _
                                    (Me.Location.Y + (mCurrentPosition.Y + e.Y)))
        End If
        MyBase.OnMouseMove(e)
    End Sub
    ''//헤더 더블클릭시 사이즈 조절
    Private Sub pnlHeader_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlHeader.DoubleClick, lblTitle.DoubleClick, pcbLogoIcon.DoubleClick
        ' Places the form at the working-area origin and caps MaximumSize before the state
        ' changes, so maximizing fills the working area of the current screen.
        Me.winSizeSetting()
        ' Going to maximized hides the resize grips, so a maximized window cannot be resized.
        ' Going back to normal shows them again and swaps the button image back.
        If Me.WindowState <> FormWindowState.Maximized Then
            Me.pnlRightSize.Visible = False
            Me.pnlBottomSize.Visible = False
            Me.pnlRBSize.Visible = False
            Me.pnlRTSize.Visible = False
            Me.pnlLTSize.Visible = False
            Me.pnlLBSize.Visible = False

            Me.WindowState = FormWindowState.Maximized
            Me.pcbMaximize.BackgroundImage = My.Resources.버튼_창조절_창축소
        Else
            pnlRightSize.Visible = True
            pnlBottomSize.Visible = True
            pnlRBSize.Visible = True
            pnlRTSize.Visible = True
            pnlLTSize.Visible = True
            pnlLBSize.Visible = True
            Me.WindowState = FormWindowState.Normal
            Me.pcbMaximize.BackgroundImage = My.Resources.버튼_창조절_전체화면
        End If
    End Sub

    Private Sub pnlBottomSize_MouseDown( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlBottomSize.MouseDown
        ' Grab point for a bottom-edge resize; only Y is used by the matching MouseMove.
        If Me.WindowState = FormWindowState.Maximized Then Exit Sub
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            mCurrentPosition.X = (0 - e.X)
            mCurrentPosition.Y = (0 - e.Y)
        End If
        MyBase.OnMouseDown(e)
    End Sub

    Private Sub pnlBottomSize_MouseMove( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlBottomSize.MouseMove
        If Me.WindowState = FormWindowState.Maximized Then Exit Sub
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            ' Example: stored Y of -3 and a move at Y=9 make the form 6 pixels taller. Upward
            ' movement gives a negative sum and shrinks it.
            Me.Height = (Me.Height + (mCurrentPosition.Y + e.Y))
        End If
        MyBase.OnMouseMove(e)
    End Sub

    Private Sub pnlRightSize_MouseDown( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlRightSize.MouseDown
        If Me.WindowState = FormWindowState.Maximized Then Exit Sub
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            mCurrentPosition.X = (0 - e.X)
            mCurrentPosition.Y = (0 - e.Y)
        End If
        MyBase.OnMouseDown(e)
    End Sub

    Private Sub pnlRightSize_MouseMove( _
        ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlRightSize.MouseMove
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            ' Width grows by the horizontal movement since the grab (e.X plus the negated grab X).
            Me.Width = (Me.Width + (mCurrentPosition.X + e.X))
        End If
        MyBase.OnMouseMove(e)
    End Sub

    Private Sub pnlLeftSize_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlLeftSize.MouseDown
        If Me.WindowState = FormWindowState.Maximized Then Exit Sub
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            mCurrentPosition.X = (0 - e.X)
            mCurrentPosition.Y = (0 - e.Y)
        End If
        MyBase.OnMouseDown(e)
    End Sub

    Private Sub pnlLeftSize_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlLeftSize.MouseMove
        If Me.WindowState = FormWindowState.Maximized Then Exit Sub
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            ' The left edge moves by delta and the width changes by minus delta, so the right edge
            ' stays put. Example: dragging 6 pixels left (delta -6) widens the form by 6 and moves
            ' it 6 left.
            Me.Width = (Me.Width - (mCurrentPosition.X + e.X))
            Me.Location = New Point((Me.Location.X + (mCurrentPosition.X + e.X)), Me.Location.Y)
        End If
        MyBase.OnMouseMove(e)
    End Sub

    Private Sub pnlTopSize_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlTopSize.MouseDown
        If Me.WindowState = FormWindowState.Maximized Then Exit Sub
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            mCurrentPosition.X = (0 - e.X)
            mCurrentPosition.Y = (0 - e.Y)
        End If
        MyBase.OnMouseDown(e)
    End Sub

    Private Sub pnlTopSize_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlTopSize.MouseMove
        If Me.WindowState = FormWindowState.Maximized Then Exit Sub
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            ' Same idea as the left edge, on the vertical axis: the height changes by minus delta
            ' and the top moves by delta, so the bottom edge stays fixed.
            Me.Height = (Me.Height - (mCurrentPosition.Y + e.Y))
            Me.Location = New Point((Me.Location.X), (Me.Location.Y + (mCurrentPosition.Y + e.Y)))
        End If
        MyBase.OnMouseMove(e)
    End Sub

    Private Sub pnlRBSize_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlRBSize.MouseDown
        If Me.WindowState = FormWindowState.Maximized Then Exit Sub
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            mCurrentPosition.X = (0 - e.X)
            mCurrentPosition.Y = (0 - e.Y)
        End If
        MyBase.OnMouseDown(e)
    End Sub

    Private Sub pnlRBSize_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlRBSize.MouseMove
        If Me.WindowState = FormWindowState.Maximized Then Exit Sub
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            ' Bottom-right corner: both dimensions grow by their movement, and the location does
            ' not change.
            Me.Width = (Me.Width + (mCurrentPosition.X + e.X))
            Me.Height = (Me.Height + (mCurrentPosition.Y + e.Y))
        End If
        MyBase.OnMouseMove(e)
    End Sub

    Private Sub pnlRTSize_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlRTSize.MouseDown
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            mCurrentPosition.X = (0 - e.X)
            mCurrentPosition.Y = (0 - e.Y)
        End If
        MyBase.OnMouseDown(e)
    End Sub

    Private Sub pnlRTSize_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlRTSize.MouseMove
        If Me.WindowState = FormWindowState.Maximized Then Exit Sub
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            ' Top-right corner: the right side grows with X, while the height and top move in
            ' opposite directions so the bottom stays fixed.
            Me.Width = (Me.Width + (mCurrentPosition.X + e.X))
            Me.Height = (Me.Height - (mCurrentPosition.Y + e.Y))
            Me.Location = New Point((Me.Location.X), (Me.Location.Y + (mCurrentPosition.Y + e.Y)))
        End If
        MyBase.OnMouseMove(e)
    End Sub

    Private Sub pnlLTSize_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlLTSize.MouseDown
        If Me.WindowState = FormWindowState.Maximized Then Exit Sub
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            mCurrentPosition.X = (0 - e.X)
            mCurrentPosition.Y = (0 - e.Y)
        End If
        MyBase.OnMouseDown(e)
    End Sub

    Private Sub pnlLTSize_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlLTSize.MouseMove
        If Me.WindowState = FormWindowState.Maximized Then Exit Sub
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            ' Top-left corner: both dimensions shrink by their delta while the location moves by
            ' the same delta, so the bottom-right corner stays anchored.
            Me.Width = (Me.Width - (mCurrentPosition.X + e.X))
            Me.Height = (Me.Height - (mCurrentPosition.Y + e.Y))
            Me.Location = New Point((Me.Location.X + (mCurrentPosition.X + e.X)), (Me.Location.Y + (mCurrentPosition.Y + e.Y)))
        End If
        MyBase.OnMouseMove(e)
    End Sub

    Private Sub pnlLBSize_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlLBSize.MouseDown
        If Me.WindowState = FormWindowState.Maximized Then Exit Sub
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            mCurrentPosition.X = (0 - e.X)
            mCurrentPosition.Y = (0 - e.Y)
        End If
        MyBase.OnMouseDown(e)
    End Sub

    Private Sub pnlLBSize_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlLBSize.MouseMove
        If Me.WindowState = FormWindowState.Maximized Then Exit Sub
        If (e.Button = Windows.Forms.MouseButtons.Left) Then
            ' Bottom-left corner: the width and X move in opposite directions so the right edge
            ' stays fixed, and the height grows with Y.
            Me.Width = (Me.Width - (mCurrentPosition.X + e.X))
            Me.Height = (Me.Height + (mCurrentPosition.Y + e.Y))
            Me.Location = New Point((Me.Location.X + (mCurrentPosition.X + e.X)), (Me.Location.Y))
        End If
        MyBase.OnMouseMove(e)
    End Sub

    ''' <summary>
    ''' Keeps the maximize button image matching the current state, then syncs with the MDI parent
    ''' unless _isSDISetting is set.
    ''' </summary>
    Private Sub Czz_uif_Base_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Maximized Then
            Me.pcbMaximize.BackgroundImage = My.Resources.버튼_창조절_창축소
        Else
            Me.pcbMaximize.BackgroundImage = My.Resources.버튼_창조절_전체화면
        End If

        If _isSDISetting = False Then
            If MyBase.MdiParent IsNot Nothing Then
                ' IsGetMdiChildWindowState and IsSetMdiChildWindowState are late-bound calls
                ' through CObj. A parent that lacks them raises an error at run time. Nothing is
                ' checked at compile time.
                Me._MdiChildWindowState = CType(CObj(Me.MdiParent).IsGetMdiChildWindowState, FormWindowState)
                ' When this child maximizes, it writes Maximized into the parent and stays
                ' maximized. When it resizes in any other state, it takes on whatever state the
                ' parent last recorded. The effect is that once one child is maximized, the others
                ' follow.
                If WindowState = FormWindowState.Maximized Then
                    CObj(Me.MdiParent).IsSetMdiChildWindowState(Me.WindowState)
                    If _MdiChildWindowState <> FormWindowState.Maximized Then
                        Me._MdiChildWindowState = FormWindowState.Maximized
                        Me.WindowState = _MdiChildWindowState
                    Else
                        Me.WindowState = _MdiChildWindowState
                    End If
                Else
                    Me.WindowState = _MdiChildWindowState
                End If
            End If
        End If
    End Sub

#End Region

#Region "미정"

#Region "도움말 화면 표시 부분"
    Private Delegate Sub CloseCallback(ByVal Na As NavigatorEventArgs)

    ''' <summary>
    ''' Local copy of the child window state read from the MDI parent during Resize.
    ''' </summary>
    Dim _MdiChildWindowState As System.Windows.Forms.FormWindowState

    ''' <summary>
    ''' Declared WithEvents so uccParam_SetParameter can fill in parameter values when
    ''' CreateParameters runs.
    ''' </summary>
    Private WithEvents uccParam As Czz_Ctl_Parameters

    ''' <summary>
    ''' Looks up the help page name for the current module and form through the remote select
    ''' component. It calls stored procedure SCZZ_DOTNET_FORM_HELP_SELECT into a table named HELP
    ''' and returns NM_WEBHELP from the first row. If no row comes back, or an error is shown to the
    ''' user, the function falls through and returns Nothing.
    ''' </summary>
    Private Function GetHelpDataSet() As String
        Dim uofSelect As Czz_Biz_Select = Czz_Ctl_RemotingConfig.CreateCOM("Milaria.Business.CommonCom", "Czz_Biz_Common_Select", Nothing)
        Dim ds As New DataSet
        Dim oParamsInfo As New ParametersInfo()
        With oParamsInfo
            ' Only types and sizes are declared here: CD_MODULE is Char(3) and ID_FORM is
            ' VarChar(100). Their values are supplied later by the SetParameter event.
            .Add("@CD_MODULE", ParameterDirection.Input, 0, 0, 3, SqlDbType.Char)
            .Add("@ID_FORM", ParameterDirection.Input, 0, 0, 100, SqlDbType.VarChar)
        End With

        uccParam = New Czz_Ctl_Parameters
        uccParam.SelectParameters = oParamsInfo
        Try
            uofSelect.SelectData(AuthClient.CD_DBINFO, ds, "HELP", uccParam.CreateParameters(True, False, False, False, False, False) _
                                     , "SCZZ_DOTNET_FORM_HELP_SELECT", "")
            If ds.Tables(0).Rows.Count > 0 Then
                Return ds.Tables("HELP").Rows(0).Item("NM_WEBHELP")
            End If
        Catch ex As Exception
            DisplayMsg(ex, "도움말 정보를 가져오는 중 오류가 발생하였습니다.")
        Finally
            If uccParam IsNot Nothing Then
                uccParam.Dispose()
            End If
            If ds IsNot Nothing Then
                ds.Dispose()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Fills the two help parameters from AuthClient.UserAuth entries 0 and 4, in the order they
    ''' were added. Any failure, such as a missing entry, is replaced by a generic exception, so the
    ''' original cause does not reach the caller.
    ''' </summary>
    Private Sub uccParam_SetParameter(ByVal sender As Object, ByVal e As SetParameterEventArgs) Handles uccParam.SetParameter
        Try
            e.RowData.Parameters(0).Value = Milaria.Common.AuthClient.UserAuth(0)
            e.RowData.Parameters(1).Value = Milaria.Common.AuthClient.UserAuth(4)
        Catch ex As Exception
            Throw New Exception("SetParametr Event에서 에러발생")
        End Try
    End Sub
    ''' <summary>
    ''' Builds a help URL and opens it in Internet Explorer. Every exception is swallowed here, so a
    ''' failed launch gives no feedback; only GetHelpDataSet reports its own errors.
    ''' </summary>
    Private Sub pcbHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbHelp.Click
        Try

            Dim ls_HelpFile As String = GetHelpDataSet()

            Dim ls_CD_Module As String
            ' Takes the first two characters of CD_Module, or of the user's first authority entry
            ' when CD_Module is empty. Example: "ABC" gives "AB". A value shorter than two
            ' characters throws, and that exception is swallowed by the handler.
            If CD_Module <> "" Then
                ls_CD_Module = CD_Module.ToString.Substring(0, 2)
            Else
                ls_CD_Module = AuthClient.UserAuth(0).ToString.Substring(0, 2)
            End If

            Dim ls_URL As String
            If Trim(AuthClient.CONFIG_VALUE("CZ", "DS_ERP_HELP_ADDR", False)) = "" Then
                ls_URL = String.Format("http://{0}/DocHelp/{1}", Czz_Ctl_RemotingConfig.ServerIPAddress, ls_HelpFile)
            Else
                ls_URL = "http://" & Trim(AuthClient.CONFIG_VALUE("CZ", "DS_ERP_HELP_ADDR", False)) & "/DocHelp/" & ls_HelpFile
            End If

            Process.Start("IExplore.exe", ls_URL)

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns True only if the whole response body downloads without error; any exception, such as
    ''' a bad host or HTTP error status, gives False.
    ''' </summary>
    Private Function URL_Exists(ByVal URLName As String) As Boolean
        Try
            Dim WC As New System.Net.WebClient
            Dim html As String = WC.DownloadString(URLName)
            Return True
        Catch
            Return False
        End Try
    End Function
#End Region
#End Region

#Region "화면캡쳐 분리화면 처리 부분"
    Private Sub pcbCallSDI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbCallSDI.Click
        ' The only effect here is setting the MDI parent's ForeColor to Transparent.
        MyBase.MdiParent.ForeColor = Color.Transparent
    End Sub

    Private Sub pcbCapture_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pcbCapture.Click
        Me.WindowsCapture()
    End Sub
#End Region

    ''' <summary>
    ''' The help, split-window and capture buttons each switch to their over image on hover and back
    ''' to the normal image on leave.
    ''' </summary>
    Private Sub pcbHelp_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcbHelp.MouseHover
        Me.pcbHelp.BackgroundImage = My.Resources.버튼_도움말2_오버
    End Sub

    Private Sub pcbHelp_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcbHelp.MouseLeave
        Me.pcbHelp.BackgroundImage = My.Resources.버튼_도움말2
    End Sub

    Private Sub pcbCallSDI_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcbCallSDI.MouseHover
        Me.pcbCallSDI.BackgroundImage = My.Resources.버튼_새창분리2_오버
    End Sub

    Private Sub pcbCallSDI_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcbCallSDI.MouseLeave
        Me.pcbCallSDI.BackgroundImage = My.Resources.버튼_새창분리2
    End Sub

    Private Sub pcbCapture_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcbCapture.MouseHover
        Me.pcbCapture.BackgroundImage = My.Resources.버튼_화면캡쳐2_오버
    End Sub

    Private Sub pcbCapture_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcbCapture.MouseLeave
        Me.pcbCapture.BackgroundImage = My.Resources.버튼_화면캡쳐2
    End Sub

    ''' <summary>
    ''' Positions the form at the top-left of the working area and limits MaximumSize to that area,
    ''' so a maximized form does not cover the taskbar. With more than one monitor it uses the
    ''' screen under the mouse pointer; otherwise it uses the primary screen. Errors are ignored,
    ''' leaving the previous position and size limit in place.
    ''' </summary>
    Private Sub winSizeSetting()
        Try
            ' Manual start position makes the Location assigned below take effect.
            Me.StartPosition = FormStartPosition.Manual

            If Screen.AllScreens.Length > 1 Then
                OnScreen = Screen.FromPoint(New Point(Control.MousePosition.X, Control.MousePosition.Y))

                Me.Location = New Point(OnScreen.WorkingArea.X, OnScreen.WorkingArea.Y)
                Me.MaximumSize = OnScreen.WorkingArea.Size
            Else
                Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.X, Screen.PrimaryScreen.WorkingArea.Y)
                Me.MaximumSize = Screen.PrimaryScreen.WorkingArea.Size
            End If

        Catch ex As System.Exception

        End Try
    End Sub

End Class
