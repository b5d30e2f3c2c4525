' Sets up a base form's window style, load sequence, status bar text and message display. On load
' it picks a header image from configuration, applies permissions and resources, and lets
' subscribers of LoadingAction choose the focused control. It then fills the status bar and title
' from AuthClient and copies the toolbar buttons' enabled states onto the matching picture
' buttons. Every DisplayMsg overload first closes the loading display when _mLoding is set, then
' hands the message to Czz_Ctl_Message with this form as owner. The _mLoding flag is the state
' that links loading and messaging.
Imports Milaria.Common
Imports Milaria.Library

Partial Public Class Czz_uif_Base
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declaring controls WithEvents lets methods with Handles clauses on them attach as soon as a
    ''' control is assigned to the field.
    ''' </summary>
    Friend WithEvents pcbCallSDI As System.Windows.Forms.PictureBox
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents pbQuickMenu As System.Windows.Forms.PictureBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents pcbLogoIcon As System.Windows.Forms.PictureBox
    Friend WithEvents pcbMaximize As System.Windows.Forms.PictureBox
    Friend WithEvents pcbMinimize As System.Windows.Forms.PictureBox
    Friend WithEvents pnlBottomSize As System.Windows.Forms.Panel
    Friend WithEvents pnlTopSize As System.Windows.Forms.Panel
    Friend WithEvents pnlLeftSize As System.Windows.Forms.Panel
    Friend WithEvents pnlRightSize As System.Windows.Forms.Panel
    Friend WithEvents Worker As System.ComponentModel.BackgroundWorker
    Friend WithEvents pcbCapture As System.Windows.Forms.PictureBox
    Friend WithEvents pcbClose As System.Windows.Forms.PictureBox
    Friend WithEvents pnlLTSize As System.Windows.Forms.Panel
    Friend WithEvents pnlLBSize As System.Windows.Forms.Panel
    Friend WithEvents pnlRBSize As System.Windows.Forms.Panel
    Friend WithEvents pnlRTSize As System.Windows.Forms.Panel
    Public Event LoadEvent As System.EventHandler
    Friend WithEvents pnlContitiontextbox As System.Windows.Forms.TextBox

    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams

            ' Adds the Win32 drop-shadow class style to the window class, keeping whatever class
            ' styles the base form already set.
            cp.ClassStyle = cp.ClassStyle Or CS_DROPSHADOW

            Return cp
        End Get
    End Property

    ''' <summary>
    ''' DisplayMsg reads the backing flag _mLoding to decide whether to call LodingClose before it
    ''' shows a message.
    ''' </summary>
    Public Property MLoding As Boolean
        Get
            Return _mLoding
        End Get
        Set(ByVal value As Boolean)
            _mLoding = value
        End Set
    End Property

    Public Property MDeleteCheck As Boolean
        Get
            Return _mDeleteCheck
        End Get
        Set(ByVal value As Boolean)
            _mDeleteCheck = value
        End Set
    End Property


    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Always), _
    System.ComponentModel.Browsable(True), _
    System.ComponentModel.Bindable(True), _
    System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
            ' FormText can assign Text again, which runs this setter a second time.
            FormText()
        End Set
    End Property

    Public Property CD_Module As String
        Get
            Return _CD_Module
        End Get
        Set(ByVal value As String)
            _CD_Module = value
        End Set
    End Property

    Public Sub ReSelect()
        ' bLoad is false on the first call, so that call only sets the flag. Each later call fakes
        ' a click on toolbar button index 4 by passing a sender of Nothing.
        If bLoad Then
            Dim tbrEve As New System.Windows.Forms.ToolBarButtonClickEventArgs(Me.tbrNavigator.Buttons(4))
            Me.tbrNavigator_ButtonClick(Nothing, tbrEve)
        Else
            bLoad = True 'tbrNaviagtor_ButtonClick 이벤트가 처음으로 발생하고 함.
        End If

    End Sub

    Private Sub FormText()
        Try
            ' This only fills Text when it is empty and UserAuth has entries. Any exception is
            ' swallowed, which leaves Text as it was assigned.
            If Me.Text = "" And AuthClient.UserAuth.Count > 0 Then
                Me.Text = AuthClient.UserAuth(5)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Czz_uif_Base_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        Me.Hide()
        Me.Parent = Nothing
    End Sub


    Private Sub Czz_uif_Base_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            TimeTest.clear()

            ' The YN_REALERP value is trimmed and compared with Y, N and E. Any other value keeps
            ' the header image set in the designer.
            If Trim(AuthClient.CONFIG_VALUE("CZ", "YN_REALERP", False)) = "Y" Then
                pnlHeader.BackgroundImage = My.Resources.배경_새창_탑
            ElseIf Trim(AuthClient.CONFIG_VALUE("CZ", "YN_REALERP", False)) = "N" Then
                pnlHeader.BackgroundImage = My.Resources.배경_새창_탑2
            ElseIf Trim(AuthClient.CONFIG_VALUE("CZ", "YN_REALERP", False)) = "E" Then
                pnlHeader.BackgroundImage = My.Resources.배경_새창_탑3
            End If



            fnSetResource()              '리소스

            ' In a single-line If, every colon-separated statement after Then belongs to the If.
            ' SetCurrentAuthValue always runs, but the ArrayList reset and SetControl run only
            ' when pcbSave is visible.
            Call SetCurrentAuthValue() : If pcbSave.Visible Then cPcbButtonArList = New ArrayList : SetControl(Me, False, False)
            cPcbButtonAdd = False '개별화면추가시 리턴풀어줌
            ' Subscribers get the current ActiveControl and can swap it in the args. Whatever the
            ' args hold after RaiseEvent becomes the focused control.
            Dim actionArgs As New LoadingActionEventArgs()
            actionArgs.ActiveControl = ActiveControl
            RaiseEvent LoadingAction(Me, actionArgs)
            Me.ActiveControl = actionArgs.ActiveControl

            ' DesignMode guards here and on lblTitle stop runtime-only state and AuthClient
            ' lookups from running inside the designer.
            If Not Me.DesignMode Then RowStatus = RowStatusEnum.INIT

            stbFormName = Me.Name
            stbUserName = AuthClient.DS_HNAME & " 님"
            stbDept = AuthClient.DS_DEPT
            ' Path separators become breadcrumbs, so "A/B/C" shows as "A > B > C".
            If Not Me.DesignMode Then lblTitle.Text = AuthClient.UserAuth(5).ToString.Replace("/", " > ")
            Call UILibrary.SetCursor(Me, Cursors.Arrow)
            FormActivate = True

            ' This copies the toolbar buttons' enabled states to the matching picture buttons
            ' once, after permissions were applied above. Later toolbar changes are not copied
            ' from here.
            Me.pcbQuery.Enabled = tbbQuery.Enabled
            Me.pcbNew.Enabled = tbbNew.Enabled
            Me.pcbDelete.Enabled = tbbDelete.Enabled
            Me.pcbSave.Enabled = tbbSave.Enabled
            Me.pcbPrint.Enabled = tbbPrint.Enabled
            Me.pcbExcel.Enabled = tbbExcel.Enabled

            winSizeSetting()

            ' The maximize picture shows the restore icon when the form starts maximized and the
            ' full-screen icon otherwise.
            If Me.WindowState = FormWindowState.Maximized Then
                pcbMaximize.BackgroundImage = My.Resources.버튼_창조절_창축소
            Else
                pcbMaximize.BackgroundImage = My.Resources.버튼_창조절_전체화면
            End If

        Catch ex As Exception
            ' Any failure in the load steps goes through DisplayMsg, which also closes the loading
            ' display when _mLoding is set.
            DisplayMsg(ex, "[Czz_uif_Base_Load@Milaria.Forms.Czz_uif_Base]")
        End Try
    End Sub


    Private Sub Czz_uif_Base_Shown(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' The overloads that return a result pass the caller's box and message types. Shorter
    ''' overloads fill in Czz_Ctl_Message.MsgBoxType and MessageType as defaults.
    ''' </summary>
    Public Function DisplayMsg(strMessage As String, enumBoxType As MsgBoxType_enum, enumMessageType As MessageType_enum, ByVal strTitle As String) As MsgBoxResult

        If _mLoding Then LodingClose()
        Return Czz_Ctl_Message.DisplayMsg(strMessage, enumBoxType, enumMessageType, "", Me)

    End Function
    Public Function DisplayMsg(strMessage As String, enumBoxtype As MsgBoxType_enum, enumMessageType As MessageType_enum) As MsgBoxResult
        If _mLoding Then LodingClose()
        Return Czz_Ctl_Message.DisplayMsg(strMessage, enumBoxtype, enumMessageType, "", Me)
    End Function

    Public Function DisplayMsg(strMessage As String, enumBoxtype As MsgBoxType_enum) As MsgBoxResult
        If _mLoding Then LodingClose()
        Return Czz_Ctl_Message.DisplayMsg(strMessage, enumBoxtype, Czz_Ctl_Message.MessageType, "", Me)
    End Function

    Public Function DisplayMsg(strMessage As String) As MsgBoxResult
        If _mLoding Then LodingClose()
        Return Czz_Ctl_Message.DisplayMsg(strMessage, Czz_Ctl_Message.MsgBoxType, Czz_Ctl_Message.MessageType, "", Me)
    End Function

    ''' <summary>
    ''' The exception overloads are Subs, so no MsgBoxResult is returned. The shortest one sends an
    ''' empty message text with the exception.
    ''' </summary>
    Public Sub DisplayMsg(exc As Exception, strMessage As String, enumMessageType As MessageType_enum, strTitle As String)
        If _mLoding Then LodingClose()
        Czz_Ctl_Message.DisplayMsg(exc, strMessage, enumMessageType, "", Me)
    End Sub


    Public Sub DisplayMsg(exc As Exception, strMessage As String, enumMessageType As MessageType_enum)
        If _mLoding Then LodingClose()
        Czz_Ctl_Message.DisplayMsg(exc, strMessage, enumMessageType, "", Me)
    End Sub

    Public Sub DisplayMsg(exc As Exception, strMessage As String)
        If _mLoding Then LodingClose()
        Czz_Ctl_Message.DisplayMsg(exc, strMessage, Czz_Ctl_Message.MessageType, "", Me)
    End Sub

    Public Sub DisplayMsg(exc As Exception)
        If _mLoding Then LodingClose()
        Czz_Ctl_Message.DisplayMsg(exc, "", Czz_Ctl_Message.MessageType, "", Me)
    End Sub
    ''' <summary>
    ''' 화면 닫기시 확인 여부
    ''' </summary>
    <System.ComponentModel.Category("_MILARIA"), _
    System.ComponentModel.Description("화면 닫기시 확인 여부"), _
    System.ComponentModel.DefaultValue(False), _
    System.ComponentModel.Browsable(True)> _
    Public Property ConfirmExit() As Boolean
        Get
            Return _ConfirmExit
        End Get
        Set(ByVal value As Boolean)
            _ConfirmExit = value
        End Set
    End Property


    ''' <summary>statusBar 사용자이름</summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("statusBar 사용자이름")> _
    Public Property stbUserName() As String
        Get
            ' There is no backing field: each status-bar property reads and writes its label's
            ' Text directly. Load fills the form name, user name and department. Corp and message
            ' are left for callers.
            Return Me.stbUserName1.Text
        End Get
        Set(ByVal value As String)
            Me.stbUserName1.Text = value
        End Set
    End Property

    ''' <summary>statusBar 부서이름</summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("statusBar 부서이름")> _
    Public Property stbDept() As String
        Get
            Return Me.stbDept1.Text
        End Get
        Set(ByVal value As String)
            Me.stbDept1.Text = value
        End Set
    End Property

    ''' <summary>statusBar 법인이름</summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("statusBar 법인이름")> _
    Public Property stbCorp() As String
        Get
            Return Me.stbCorp1.Text
        End Get
        Set(ByVal value As String)
            Me.stbCorp1.Text = value
        End Set
    End Property

    ''' <summary>statusBar 메세지</summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("statusBar 메세지")> _
    Public Property stbMsg() As String
        Get
            Return Me.stbMsg1.Text
        End Get
        Set(ByVal value As String)
            Me.stbMsg1.Text = value
        End Set
    End Property

    ''' <summary>statusBar 폼이름</summary>
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Description("statusBar 폼이름")> _
    Public Property stbFormName() As String
        Get
            Return Me.stbFormName1.Text
        End Get
        Set(ByVal value As String)
            Me.stbFormName1.Text = value
        End Set
    End Property

    ''' <summary>
    ''' This property is Shared, so one AuthClient value is seen by every instance of this form
    ''' class.
    ''' </summary>
    Public Shared Property AuthClinetInfo As AuthClient
        Get
            Return _AuthClient
        End Get
        Set(ByVal value As AuthClient)
            _AuthClient = value
        End Set
    End Property

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' This call goes to Czz_Ctl_Message directly rather than through DisplayMsg, so it skips
        ' the loading check and passes a title built from ERP_TITLENAME.
        Czz_Ctl_Message.DisplayMsg("쾌적하고 풍요로운 삶의 창출자", MsgBoxType_enum.OKOnly, MessageType_enum.Info, AuthClient.ERP_TITLENAME + " Dialog Box")
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Close raises the form's closing events before the form is disposed.
        Me.Close()
    End Sub


#Region "4. 화면 로딩시 실행 Event"
    '=============================================================================
    '   4. 화면 로딩시 실행 Event 
    '-----------------------------------------------------------------------------
    <System.ComponentModel.Browsable(True), _
     System.ComponentModel.Category("_MILARIA"), _
     System.ComponentModel.Description("화면 로딩시 발생 Event")> _
    Public Event LoadingAction As LoadingActionHandler
#End Region
End Class
