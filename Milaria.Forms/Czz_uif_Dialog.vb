' Base dialog form for screens that inherit it. It checks the user's permission for the screen
' against the shared AuthClient, copies the granted user, department and permission data into a
' per-form CurrentAuth snapshot, and uses that snapshot to set which controls can be edited. A
' derived screen calls one of the fnCanBeOpened overloads before showing; Load then refreshes the
' snapshot, applies resources and marks the form active. SetControl walks a container's control
' tree and makes each known control type read-only or editable, optionally clearing its value, and
' then calls the SetControlInDetail hook for derived forms. The form also handles the Escape, F10,
' F11 and Enter keys, and raises ClosingAction with _ReturnValue when the form is disposed.
Imports Milaria.Common
Imports Milaria.Library
Imports Milaria.Business


''' <summary>
''' Frm 화면의 기본 상속 클래스
''' [Czz_uif_Dialog] 을 상속 받아, 작성 된 화면의 생성자, Load 이벤트에서는
''' MyBase.New(), MyBase.Load(sender, e) 을 꼭 호출하여 준다.
''' </summary>
Public Class Czz_uif_Dialog

    Private Const ucME As String = "@Milaria.Forms.Czz_uif_Dialog]"

    ''' <summary>
    ''' Set to True by any fnCanBeOpened overload whose permission lookup throws; nothing in this
    ''' class sets it back to False.
    ''' </summary>
    Dim _AuthNotFound As Boolean = False '-- 권한 정보를 가져 오지 못하였는지 여부
    Dim _AuthClient As Milaria.Common.AuthClient '-- 권한 정보를 가져 오는 Class
    Dim _CurrentAuth As CurrentAuth '-- 현재 사용자에 대한 권한 정보

    ''' <summary>
    ''' Holds the result of the last CONFIG_VALUE lookup. Because it is Shared, this one slot serves
    ''' every form and every CurrentAuth; it is written just before the getter reads it back.
    ''' </summary>
    Shared _Config_Value As String
    Shared _AuthClient2 As Milaria.Common.AuthClient

    ' 각 모듈에 Sdi 화면들에 대한 Null 체크가 필요하여 다음의 변수를 추가
    Protected FormActivate As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Creating CurrentAuth here means the AuthClient property is never Nothing, and its
        ' DeptList and UserAuth start as empty lists. SetControl can therefore run before any
        ' permission check, and it then treats the whole form as read-only.
        _CurrentAuth = New CurrentAuth
    End Sub

#Region "Class"

    ''' <summary>
    ''' Per-form snapshot of the signed-in user's data. UserInfo, fnGetServerTime and CONFIG_VALUE
    ''' read the shared AuthClient on every call. The other properties hold values that
    ''' SetCurrentAuthValue copied in, and they stay fixed until the next copy.
    ''' </summary>
    Public Class CurrentAuth
        ''' <summary>
        ''' | **개요:** 사용자에 대한 권한 정보를 가져오는 Object를 외부로 공개한다.
        ''' </summary>
        Public ReadOnly Property UserInfo() As ArrayList
            Get
                ' Read from the shared client on each access, unlike DeptList and UserAuth, which
                ' SetCurrentAuthValue clones into this object.
                Return Milaria.Common.AuthClient.UserInfo
            End Get
        End Property

        Dim _AuthClient As Milaria.Common.AuthClient

        ''' <summary>
        ''' | **개요:** 사용자의 부서 권한 정보를 외부로 공개한다.
        ''' </summary>
        Public Property DeptList() As New ArrayList

        ''' <summary>
        ''' | **개요:** 사용자의 화면 Control에 대한 권한 정보를 외부로 공개한다.
        ''' </summary>
        Public Property UserAuth() As New ArrayList

        ''' <summary>
        ''' | **개요:** 사용자의 ID 정보를 외부로 공개한다.
        ''' </summary>
        Public Property ID_USER() As String

        ''' <summary>
        ''' | **개요:** 사용자의 Name 정보를 외부로 공개한다.
        ''' </summary>
        Public Property DS_HNAME() As String

        ''' <summary>
        ''' | **개요:** 사용자의 부서 코드 정보를 외부로 공개한다.
        ''' </summary>
        Public Property CD_DEPT() As String

        ''' <summary>
        ''' | **개요:** 사용자의 부서 Name 정보를 외부로 공개한다.
        ''' </summary>
        Public Property DS_DEPT() As String

        ''' <summary>
        ''' | **개요:** ERP의 명칭 정보를 외부로 공개한다.
        ''' </summary>
        Public Property ERP_TITLENAME() As String

        ''' <summary>
        ''' | **개요:** DB 명칭 정보를 외부로 공개한다.
        ''' </summary>
        Public Property CD_DBINFO() As String

        ''' <summary>
        ''' | **개요:** 사용자의 IP 정보를 외부로 공개한다.
        ''' </summary>
        Public Property Local_IP() As String

        ''' <summary>
        ''' | **개요:** DB 서버의 현재 시간을 외부로 공개한다.
        ''' </summary>
        Public Function fnGetServerTime() As String()
            ' Asks the shared client on each call; the result is not kept in the snapshot.
            Return Milaria.Common.AuthClient.fnGetServerTime
        End Function

        ''' <summary>
        ''' | **개요:** 환경 설정 정보를 외부로 공개한다.
        ''' </summary>
        Default Public ReadOnly Property CONFIG_VALUE(ByVal sCD_SYSTEM As String, ByVal sCD_CODE As String, Optional ByVal bnlRefresh As Boolean = False) As String
            Get
                ' This is the default property, so a caller can write AuthClient(system, code)
                ' directly. The lookup goes through a Shared helper that stores its result in the
                ' Shared _Config_Value, which is then returned; bnlRefresh is passed unchanged to
                ' the shared client.
                SetCurrentAuthValue_Config(sCD_SYSTEM, sCD_CODE, bnlRefresh)
                Return _Config_Value
            End Get

        End Property

    End Class

#End Region

#Region "Property"

    ''' <summary>
    ''' | **개요:** 사용자에 대한 권한 정보를 가져오는 Object를 외부로 공개한다.
    ''' </summary>
    Public ReadOnly Property AuthClient() As CurrentAuth
        Get
            ' Inside this class an unqualified AuthClient means this property and returns the
            ' per-form CurrentAuth copy. The shared permission client has to be written out in
            ' full as Milaria.Common.AuthClient.
            Return _CurrentAuth
        End Get
    End Property

#Region "화면 설정"

    ''' <summary>
    ''' The KeyDown handler checks this flag. When it is False, Escape does nothing, but F10, F11
    ''' and Enter still work.
    ''' </summary>
    Public Property IsClosable As Boolean = True           '★ Esc 키로 화면을 닫을지 여부 Key

    Private _CD_Module As String = ""
    Private _Resizeble As Boolean = False
    Private _ESC_YN As Boolean = False
    ''' <summary>
    ''' | **개요:** 화면의 Text 속성에서 변화가 일어나면 호출 된다.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Always), _
        System.ComponentModel.Browsable(True), System.ComponentModel.Bindable(True), _
        System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)> _
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal Value As String)
            '--------------------------------------
            'Window Form형태 부모창이 있을 
            '--------------------------------------
            MyBase.Text = Value
            ' Runs after the base title changes, so that an empty title can be filled in from the
            ' permission list; see FormText.
            FormText()
        End Set
    End Property

    ''' <summary>
    ''' | **개요:** 화면이 Open된 MODULE 코드 값이다.
    ''' </summary>
    Public Property CD_Module() As String
        Get
            ' Written by fnCanBeOpened_Module when it receives a non-empty module code; otherwise
            ' it keeps its empty default.
            Return _CD_Module
        End Get
        Set(ByVal Value As String)
            _CD_Module = Value
        End Set

    End Property

    ''' <summary>
    ''' | **개요:** Frm화면의 사이즈 조정 되도록 할지 여부 Key (False:고정(Default), True:설정)
    ''' </summary>
    Public Property Resizeble() As Boolean
        Get
            ' Read only in the Load handler, so setting it after Load does not change the border.
            ' False leaves whatever border style the designer set; it does not force a fixed one.
            Return _Resizeble
        End Get
        Set(ByVal Value As Boolean)
            _Resizeble = Value
        End Set
    End Property

    ''' <summary>
    ''' | **개요:** 화면 Escape Key 체크 여부 (False:Esc 될 경우 종료(Default), True: 종료하지 않음)
    ''' </summary>
    Public Property ESC_YN() As Boolean
        Get
            ' Escape still closes the form when this is True, because the KeyDown handler checks
            ' only IsClosable; the flag changes only which handler raises ClosingAction.
            Return _ESC_YN
        End Get
        Set(ByVal Value As Boolean)
            _ESC_YN = Value
        End Set
    End Property

#End Region
#Region "Event"

    '-------------------------------------------------------------------------------
    '화면 닫을 때, 데이터 리프레쉬 처리용 Event 변수 및 Method 선언
    '-------------------------------------------------------------------------------
    'ClosingActionHandler Delegate, Event 선언 : BaseLibrary.vb
    <System.ComponentModel.BrowsableAttribute(True), _
    System.ComponentModel.CategoryAttribute("_MILARIA"), _
    System.ComponentModel.DescriptionAttribute("화면 종료시 발생 Event")> _
    Public Event ClosingAction As ClosingActionHandler
    ''' <summary>
    ''' Passed as ReturnValue in every ClosingAction raised here, from both the Escape path and the
    ''' Disposed handler.
    ''' </summary>
    Private _ReturnValue As Object

    ''' <summary>
    ''' This runs on every disposal path, including Escape, Dispose and Close of a modeless
    ''' form. ESC_YN = True suppresses this notification on all of them; Escape then raises it itself.
    ''' </summary>
    Private Sub Czz_uif_Dialog_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

        ' A new args object is built for each disposal, so listeners see the value _ReturnValue
        ' holds at that moment.
        Dim raiseEvent_Opened As New ClosingActionEventArgs

        raiseEvent_Opened.ReturnValue = _ReturnValue

        If _ESC_YN = False Then
            RaiseEvent ClosingAction(Me, raiseEvent_Opened)
        End If


    End Sub
#End Region

#End Region

#Region "Procedure"

#Region "공용 Procedure"

    ''' <summary>
    ''' Permission gate that a screen calls before it is shown. SetUserAuth receives the form's Name
    ''' upper-cased, so a form named frmAbc is checked as FRMABC. On refusal the cursor is reset and
    ''' a message is shown. On success the snapshot is refreshed. If the lookup throws, the catch
    ''' shows the error and the function runs off its end, which in Visual Basic returns False.
    ''' </summary>
    Public Overloads Function fnCanBeOpened() As Boolean
        Try
            If Milaria.Common.AuthClient.SetUserAuth(Me.Name.ToUpper) = False Then
                Call UILibrary.SetCursor(Me, Cursors.Arrow)
                Milaria.Common.Czz_Ctl_Message.DisplayMsg("해당 폼에 대한 권한이 없습니다.", 1, 10)
                Return False
            Else
                ' The snapshot is copied only after SetUserAuth has returned True for this form's
                ' name.
                SetCurrentAuthValue()
                Return True
            End If
        Catch ex As Exception
            _AuthNotFound = True
            Call Milaria.Common.Czz_Ctl_Message.DisplayMsg(ex.Message, MsgBoxType_enum.OkOnly)
        End Try

    End Function

    'Window Form형태 표시
    Public Overloads Function fnCanBeOpened(ByVal MsgShow As Boolean, Optional ByVal isSDI As Boolean = False) As Boolean
        ' Same gate as the parameterless overload, but the refusal message appears only when
        ' MsgShow is True, so a caller can test access quietly. An exception message is shown
        ' regardless of MsgShow, and the function then returns the default False.
        Try
            If Milaria.Common.AuthClient.SetUserAuth(Me.Name.ToUpper) = False Then
                Call UILibrary.SetCursor(Me, Cursors.Arrow)

                If MsgShow Then
                    Milaria.Common.Czz_Ctl_Message.DisplayMsg("해당 화면에 대한 사용 권한이 없습니다.", MsgBoxType_enum.OkOnly)
                End If

                Return False
            Else
                SetCurrentAuthValue()
                Return True
            End If
        Catch ex As Exception
            _AuthNotFound = True
            Call Milaria.Common.Czz_Ctl_Message.DisplayMsg(ex.Message, MsgBoxType_enum.OkOnly)
        End Try

    End Function

    ''' <summary>
    ''' Copies the shared client's user fields into this form's CurrentAuth. DeptList and UserAuth
    ''' are cloned, so items added to or removed from the shared lists later do not change this
    ''' form's lists. ArrayList.Clone is shallow, so the items themselves are still shared. Called
    ''' after a successful gate and again at Load.
    ''' </summary>
    Private Sub SetCurrentAuthValue()
        _CurrentAuth.CD_DEPT = Milaria.Common.AuthClient.CD_DEPT
        _CurrentAuth.DeptList = Milaria.Common.AuthClient.DeptList.Clone()
        _CurrentAuth.DS_DEPT = Milaria.Common.AuthClient.DS_DEPT
        _CurrentAuth.DS_HNAME = Milaria.Common.AuthClient.DS_HNAME
        _CurrentAuth.ID_USER = Milaria.Common.AuthClient.ID_USER
        _CurrentAuth.UserAuth = Milaria.Common.AuthClient.UserAuth.Clone()
        _CurrentAuth.ERP_TITLENAME = Milaria.Common.AuthClient.ERP_TITLENAME
        _CurrentAuth.CD_DBINFO = Milaria.Common.AuthClient.CD_DBINFO

        _CurrentAuth.Local_IP = Milaria.Common.AuthClient.Local_IP

    End Sub

    ''' <summary>
    ''' Shared so that the nested CurrentAuth, which holds no reference to a form, can call it from
    ''' its default property.
    ''' </summary>
    Private Shared Sub SetCurrentAuthValue_Config(ByVal sCD_SYSTEM As String, ByVal sCD_CODE As String, Optional ByVal bnlRefresh As Boolean = False)
        _Config_Value = Milaria.Common.AuthClient.CONFIG_VALUE(sCD_SYSTEM, sCD_CODE, bnlRefresh)
    End Sub

    ''' <summary>
    ''' Gate for screens opened from a module. A non-empty code is stored in CD_Module, and
    ''' SetUserAuth is then called with an extra False argument; an empty code uses the one-argument
    ''' check. Both refusal paths show the message and return False, and success refreshes the
    ''' snapshot. A thrown error shows its message and returns the default False.
    ''' </summary>
    Public Overloads Function fnCanBeOpened_Module(ByVal strCD_MODULE_FRM As String, Optional ByVal isSDI As Boolean = False) As Boolean
        Try
            If strCD_MODULE_FRM <> "" Then
                CD_Module = strCD_MODULE_FRM
                If Milaria.Common.AuthClient.SetUserAuth(Me.Name.ToUpper, False) = False Then
                    Call UILibrary.SetCursor(Me, Cursors.Arrow)

                    Milaria.Common.Czz_Ctl_Message.DisplayMsg("해당 화면에 대한 사용 권한이 없습니다.", MsgBoxType_enum.OkOnly)

                    Return False
                End If
            Else
                If Milaria.Common.AuthClient.SetUserAuth(Me.Name.ToUpper) = False Then
                    Call UILibrary.SetCursor(Me, Cursors.Arrow)

                    Milaria.Common.Czz_Ctl_Message.DisplayMsg("해당 화면에 대한 사용 권한이 없습니다.", MsgBoxType_enum.OkOnly)

                    Return False
                End If
            End If

            ' Reached only when neither branch above returned, so both paths share this single
            ' copy step.
            SetCurrentAuthValue()
            Return True
        Catch ex As Exception
            _AuthNotFound = True

            Call Milaria.Common.Czz_Ctl_Message.DisplayMsg(ex.Message, MsgBoxType_enum.OkOnly)
        End Try

    End Function

#End Region

#Region "Form 부가기능 Procedure"

    Private Sub Czz_uif_Dialog_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Lets derived screens tell that the form has been loaded or activated at least once;
        ' nothing here sets it back to False.
        FormActivate = True
    End Sub

    ''' <summary>
    ''' Form-level shortcuts: Escape closes the form, F10 shows the version dialog, F11 saves a
    ''' screenshot and Enter moves focus the way Tab does. Each key is tested in turn, and any error
    ''' is reported through the shared message box with a fixed tag instead of being thrown.
    ''' </summary>
    Private Sub Czz_uif_Dialog_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            ' Escape is ignored only when IsClosable is False; ESC_YN never blocks closing.
            If e.KeyCode = System.Windows.Forms.Keys.Escape AndAlso Me.IsClosable Then
                Dim raiseEvent_Opened As New ClosingActionEventArgs

                raiseEvent_Opened.ReturnValue = _ReturnValue

                ' Dispose runs the Disposed handler, which raises ClosingAction unless ESC_YN is
                ' True, so it is raised here only in that case and listeners hear it once.
                If _ESC_YN Then RaiseEvent ClosingAction(Me, raiseEvent_Opened)

                ' The F10, F11 and Enter tests below still run after this call, but none of them
                ' can match Escape.
                MyBase.Dispose()
            End If

            'F10-버젼정보 호출
            If e.KeyCode = Windows.Forms.Keys.F10 Then
                ' The dialog gets this form through objUI. Finally disposes the dialog and
                ' restores the default cursor whether ShowDialog returns normally or throws.
                Dim VersionDlg As New Czz_uif_VersionInfoDlg()
                Try
                    VersionDlg.objUI = Me
                    VersionDlg.ShowDialog()
                Catch ex As Exception
                    DisplayMsg(ex.Message)
                Finally
                    VersionDlg.Dispose()
                    Me.Cursor = Cursors.Default
                End Try

            End If

            If e.KeyCode = Windows.Forms.Keys.F11 Then '윈도우 화면 캡쳐
                Try
                    ' Errors from the save dialog or the capture are shown here, so they do not
                    ' reach the outer catch.
                    Call WindowsCapture()
                Catch ex As Exception
                    DisplayMsg(ex.Message)

                End Try
            End If

            ' Enter acts as Tab: SendKeys sends a Tab keystroke, so focus moves to the next
            ' control in tab order.
            If e.KeyCode = Keys.Enter Then
                ' Matching uses the upper-cased short class name, so a control whose class has any
                ' other name, even one derived from TextBox, falls to Case Else. If ActiveControl
                ' is Nothing, this line throws and the outer catch reports the error.
                Select Case UCase(Me.ActiveControl.GetType().Name)
                    Case "TEXTBOX"
                        ' Multiline text boxes keep Enter so it can start a new line.
                        If CType(Me.ActiveControl, TextBox).Multiline Then Exit Sub
                        SendKeys.Send("{TAB}")
                    ' Controls whose class has one of the listed names receive no Tab, so Enter
                    ' keeps its normal effect inside them.
                    Case "RICHTEXTBOX", "CZZ_CTL_DATAGRID", "0L", "C1FLEXGRID", _
                    "GRIDEDITORCOMBOBOX", "AG", "N"
                    Case Else
                        If Me.ActiveControl.Parent IsNot Nothing Then
                            ' A control placed directly in a Czz_Ctl_DataGrid also receives no
                            ' Tab. This comparison is case-sensitive and uses the exact class
                            ' name, unlike the Select above.
                            If Me.ActiveControl.Parent.GetType().Name = "Czz_Ctl_DataGrid" Then Exit Sub
                            SendKeys.Send("{TAB}")
                        Else
                            SendKeys.Send("{TAB}")
                        End If
                End Select
            End If

        Catch ex As Exception
            Call Czz_Ctl_Message.DisplayMsg(ex, "[frmUpdateGrid_KeyDown@Milaria.Forms.Czz_uif_Dialog]")
        End Try
    End Sub

    ''' <summary>
    ''' Fills an empty title from entry 5 of the shared permission list. Assigning Text goes back
    ''' through the overridden setter, which calls FormText again; that nested call does nothing
    ''' once the new title is non-empty.
    ''' </summary>
    Private Sub FormText()
        '--------------------------------------
        'Window Form형태 부모창이 있을 
        '--------------------------------------
        If Text = "" And Milaria.Common.AuthClient.UserAuth.Count > 0 Then
            Text = Milaria.Common.AuthClient.UserAuth.Item(5)
        End If
    End Sub

    ''' <summary>
    ''' | **개요:** Frm화면이 Load 될 때 발생하는 Event를 처리한다.
    ''' </summary>
    ''' <param name="sender">이벤트를 호출한 개체</param>
    ''' <param name="e">이벤트에 대한 데이터</param>
    ''' <remarks>
    ''' | **Usage**
    ''' <code lang="VB.NET">
    ''' Dim frm as New F5_uif_FB001()
    ''' frm.Show()
    ''' </code>
    ''' </remarks>
    Private Sub Czz_uif_Dialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Resizeble = True Then
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.Sizable
        End If

        '화면 리소스 처리
        fnSetResource()

        ' The snapshot is refreshed at Load even if a gate already copied it, so a form shown
        ' without calling fnCanBeOpened still gets the current shared values. Resources are
        ' applied before this step.
        SetCurrentAuthValue()

        ' Set here as well as in Activated, so the flag is True from Load onward.
        FormActivate = True
    End Sub

#End Region

#Region "Control Activate control"

    ''--
    '--화면 Control 사용/미사용 설정 procedure
    ''--

    Protected Sub SetControl(ByVal pPnlOrGrpName As Control, ByVal pReadOnly As Boolean, ByVal pValueClear As Boolean)
        'pPnlOrGrpName은 Container Control이다.
        Dim cContainerControl As Control
        ' Handles every direct child of pPnlOrGrpName. For a child that is a container, each of
        ' its children is passed to SetControlInList by index; any other child is passed itself
        ' with index -1. The SetControlInDetail hook runs last.
        Dim i, j As Integer

        Try

            ' Read-only is forced when the snapshot has no permission entries, or when entry 3 is
            ' "R" for any container except one named pnlCondition, so search conditions stay
            ' editable for read-only users. For example, "R" with a panel named pnlDetail makes it
            ' read-only even if the caller passed False. OrElse skips the index when the list is
            ' empty; with one to three entries the index throws, and the catch reports the error
            ' before any control changes.
            If _CurrentAuth.UserAuth.Count = 0 OrElse _
                (_CurrentAuth.UserAuth(3) = "R" And pPnlOrGrpName.Name <> "pnlCondition") Then
                pReadOnly = True
            End If

            '조회조건 판넬과 탭 페이지 이외의 판넬인 경우
            For i = 0 To pPnlOrGrpName.Controls.Count - 1

                Select Case UCase(pPnlOrGrpName.Controls(i).GetType().Name)
                    Case "GROUPBOX", "PANEL", "TABCONTROL", "TABPAGE"
                        '일반적인 경우나 데이터 그리드 Control인 경우 및 Temp판넬
                        cContainerControl = pPnlOrGrpName.Controls(i)

                        For j = 0 To cContainerControl.Controls.Count - 1
                            SetControlInList(cContainerControl, j, pReadOnly, pValueClear)
                        Next

                        cContainerControl = Nothing
                    Case Else
                        cContainerControl = pPnlOrGrpName.Controls(i)
                        SetControlInList(cContainerControl, -1, pReadOnly, pValueClear)
                End Select

            Next

            ' The hook receives pReadOnly after the permission override, so derived forms follow
            ' the same decision.
            SetControlInDetail(pPnlOrGrpName, pReadOnly, pValueClear)

        Catch ex As Exception
            Call Czz_Ctl_Message.DisplayMsg(ex, "[sbBodySetting@Milaria.Forms.Czz_uif_Dialog]")
        End Try

    End Sub

    ''' <summary>
    ''' A j of -1 means cControl itself is the target; any other j targets cControl.Controls(j).
    ''' Each case casts to the matching type, clears the value when pValueClear is set, and sets
    ''' editability and colour from pReadOnly. A control whose class name is not listed is left
    ''' unchanged.
    ''' </summary>
    Private Sub SetControlInList(ByVal cControl As Control, ByVal j As Integer, ByVal pReadOnly As Boolean, ByVal pValueClear As Boolean)
        Select Case UCase(If(j = -1, cControl.GetType().Name, cControl.Controls(j).GetType().Name))
            '판넬 안에 Container Control인 경우 Recusive

            Case "GROUPBOX", "PANEL", "TABCONTROL", "TABPAGE"
                ' Containers recurse over their own children by index, so controls in panels
                ' nested to any depth are reached.
                cControl = cControl.Controls(j)

                For i As Integer = 0 To cControl.Controls.Count - 1
                    SetControlInList(cControl, i, pReadOnly, pValueClear)
                Next

                cControl = Nothing

            Case "TEXTBOX"
                Dim cTextBox As TextBox

                If j = -1 Then
                    cTextBox = cControl
                Else
                    cTextBox = cControl.Controls(j)
                End If

                ' A text box whose IME mode is Disable keeps it; any other mode becomes NoControl.
                If Not cTextBox.ImeMode = System.Windows.Forms.ImeMode.Disable Then cTextBox.ImeMode = System.Windows.Forms.ImeMode.NoControl

                If pValueClear Then cTextBox.Text = ""

                ' Only text boxes with TabStop True change editability, so a box with TabStop
                ' False keeps its designer state. Clearing above still applies to it.
                If cTextBox.TabStop Then
                    If pReadOnly Then
                        cTextBox.ReadOnly = True
                        cTextBox.BackColor = Milaria.Library.MilariaColor.ControlReadonlyColor
                    Else
                        cTextBox.ReadOnly = False
                        cTextBox.BackColor = System.Drawing.Color.White
                    End If

                End If

                cTextBox = Nothing

            ' Cleared to "0" rather than to an empty string, written through its TextBox view; its
            ' IME mode is set to NoControl in every case.
            Case "CZZ_CTL_TEXTAMOUNT"
                Dim cTextAmount As Czz_Ctl_TextAmount

                If j = -1 Then
                    cTextAmount = cControl
                Else
                    cTextAmount = cControl.Controls(j)
                End If

                cTextAmount.ImeMode = System.Windows.Forms.ImeMode.NoControl

                If pValueClear Then
                    If cTextAmount.EnableEmptyValue Then
                        CType(cTextAmount, System.Windows.Forms.TextBox).Text = "0"
                    Else
                        CType(cTextAmount, System.Windows.Forms.TextBox).Text = "0"
                    End If
                End If

                ' Uses the same TabStop gate as plain text boxes.
                If CType(cTextAmount, System.Windows.Forms.Control).TabStop Then
                    If pReadOnly Then
                        cTextAmount.ReadOnly = True
                        cTextAmount.BackColor = Milaria.Library.MilariaColor.ControlReadonlyColor
                    Else
                        cTextAmount.ReadOnly = False
                        cTextAmount.BackColor = System.Drawing.Color.White
                    End If
                End If

                cTextAmount = Nothing

            Case "COMBOBOX"
                Dim cComboBox As System.Windows.Forms.ComboBox

                If j = -1 Then
                    cComboBox = cControl
                Else
                    cComboBox = cControl.Controls(j)
                End If

                If pValueClear Then
                    ' An index of -1 leaves no item selected.
                    cComboBox.SelectedIndex = -1
                End If

                If cComboBox.TabStop Then
                    If pReadOnly Then
                        ' A combo box is disabled rather than made read-only.
                        cComboBox.Enabled = False
                        cComboBox.BackColor = Milaria.Library.MilariaColor.ControlReadonlyColor
                    Else
                        cComboBox.Enabled = True
                        cComboBox.BackColor = System.Drawing.Color.White
                    End If

                End If

                cComboBox = Nothing

            Case "BUTTON"
                Dim cButton As Button

                If j = -1 Then
                    cButton = cControl
                Else
                    cButton = cControl.Controls(j)
                End If

                ' Buttons have no TabStop gate and no value to clear; they follow pReadOnly
                ' directly.
                If pReadOnly Then
                    cButton.Enabled = False
                Else
                    cButton.Enabled = True
                End If

                cButton = Nothing
            Case "CZZ_CTL_BUTTON"
                Dim cCtlButton As Czz_Ctl_Button

                If j = -1 Then
                    cCtlButton = cControl
                Else
                    cCtlButton = cControl.Controls(j)
                End If

                ' Follows the same rule as a plain Button.
                If pReadOnly Then
                    cCtlButton.Enabled = False
                Else
                    cCtlButton.Enabled = True
                End If

                cCtlButton = Nothing
            Case "CHECKBOX"
                Dim cCheckBox As CheckBox

                If j = -1 Then
                    cCheckBox = cControl
                Else
                    cCheckBox = cControl.Controls(j)
                End If

                If pValueClear Then
                    cCheckBox.Checked = False
                End If

                ' Only check boxes with TabStop True change Enabled, but clearing unchecks every
                ' check box.
                If cCheckBox.TabStop Then
                    If pReadOnly Then
                        cCheckBox.Enabled = False
                    Else
                        cCheckBox.Enabled = True
                    End If
                End If

                cCheckBox = Nothing

            Case "RADIOBUTTON"
                Dim cRadioButton As RadioButton

                If j = -1 Then
                    cRadioButton = cControl
                Else
                    cRadioButton = cControl.Controls(j)
                End If

                If pValueClear Then
                    cRadioButton.Checked = False
                End If

                ' Radio buttons are gated by AutoCheck rather than TabStop, so one with AutoCheck
                ' False keeps its enabled state.
                If cRadioButton.AutoCheck Then
                    If pReadOnly Then
                        cRadioButton.Enabled = False
                    Else
                        cRadioButton.Enabled = True
                    End If
                End If

                cRadioButton = Nothing

            Case "CZZ_CTL_TEXTCALENDAR"

                Dim cCalendar As Czz_Ctl_TextCalendar
                Dim cTextBox As TextBox

                If j = -1 Then
                    cCalendar = cControl
                Else
                    cCalendar = cControl.Controls(j)
                End If

                ' The calendar's second child is cast to TextBox as its entry box. Read-only state
                ' is applied here with no TabStop gate.
                cTextBox = CType(cCalendar, System.Windows.Forms.Control).Controls(1)

                If pValueClear Then
                    cCalendar.Clear()
                End If

                If pReadOnly Then
                    cTextBox.ReadOnly = True
                    cCalendar.DataEnabled = False
                    cCalendar.TextBackColor = Milaria.Library.MilariaColor.ControlReadonlyColor
                Else
                    cTextBox.ReadOnly = False
                    cCalendar.DataEnabled = True
                    cCalendar.TextBackColor = System.Drawing.Color.White
                End If

                cTextBox = Nothing
                cCalendar = Nothing

            Case "CZZ_CTL_CALENDAR"

                Dim cCalendar As Czz_Ctl_Calendar

                If j = -1 Then
                    cCalendar = cControl
                Else
                    cCalendar = cControl.Controls(j)
                End If

                If pValueClear Then
                    cCalendar.Clear()
                End If

                ' The Control cast reaches TabStop and Enabled; only calendars with TabStop True
                ' are enabled or disabled.
                If CType(cCalendar, System.Windows.Forms.Control).TabStop Then
                    If pReadOnly Then
                        CType(cCalendar, System.Windows.Forms.Control).Enabled = False
                    Else
                        CType(cCalendar, System.Windows.Forms.Control).Enabled = True
                    End If
                End If

                cCalendar = Nothing

            Case "CZZ_CTL_POSTCODE" '우편번호
                Dim cPostCode As Czz_Ctl_PostCode
                Dim cTextBox As TextBox

                If j = -1 Then
                    cPostCode = cControl
                Else
                    cPostCode = cControl.Controls(j)
                End If

                ' The first child is cast to TextBox as the entry box, and the second child is
                ' enabled or disabled along with it. Both change only when the control's TabStop
                ' is True.
                cTextBox = CType(cPostCode, System.Windows.Forms.Control).Controls(0)
                cTextBox.ImeMode = System.Windows.Forms.ImeMode.NoControl

                If pValueClear Then
                    cPostCode.clear()
                End If

                If CType(cPostCode, System.Windows.Forms.Control).TabStop Then
                    If pReadOnly Then
                        cTextBox.ReadOnly = True
                        CType(cPostCode, System.Windows.Forms.Control).Controls(1).Enabled = False
                        cPostCode.TextBackColor = Milaria.Library.MilariaColor.ControlReadonlyColor
                    Else
                        cTextBox.ReadOnly = False
                        CType(cPostCode, System.Windows.Forms.Control).Controls(1).Enabled = True
                        cPostCode.TextBackColor = System.Drawing.Color.White
                    End If
                End If

                cTextBox = Nothing
                cPostCode = Nothing

            Case "RICHTEXTBOX"
                Dim cRichTextBox As System.Windows.Forms.RichTextBox

                If j = -1 Then
                    cRichTextBox = cControl
                Else
                    cRichTextBox = cControl.Controls(j)
                End If

                If pValueClear Then
                    cRichTextBox.Clear()
                End If

                ' Rich text boxes have no TabStop gate and always follow pReadOnly.
                If pReadOnly Then
                    cRichTextBox.ReadOnly = True
                    cRichTextBox.BackColor = Milaria.Library.MilariaColor.ControlReadonlyColor
                Else
                    cRichTextBox.ReadOnly = False
                    cRichTextBox.BackColor = System.Drawing.Color.White
                End If

                cRichTextBox = Nothing

            Case "CZZ_CTL_DBCODEFIND_CTL" '공통 코드 찾기
                Dim cDBCodeFind As Czz_Ctl_DBCodeFind_Ctl

                If j = -1 Then
                    cDBCodeFind = cControl
                Else
                    cDBCodeFind = cControl.Controls(j)
                End If

                ' Clearing empties both the code box and its description box.
                If pValueClear Then
                    cDBCodeFind.txtFindText.Clear()
                    cDBCodeFind.txtDescText.Clear()
                End If

                ' Read_Only and the find button change together, and the button takes either the
                ' read-only colour or the button colour.
                If pReadOnly Then
                    cDBCodeFind.Read_Only = True
                    cDBCodeFind.btnFind.Enabled = False
                    cDBCodeFind.btnFind.BackColor = Milaria.Library.MilariaColor.ControlReadonlyColor
                Else
                    cDBCodeFind.Read_Only = False
                    cDBCodeFind.btnFind.Enabled = True
                    cDBCodeFind.btnFind.BackColor = Milaria.Library.MilariaColor.ButtonColor
                End If

                cDBCodeFind = Nothing


            Case "CZZ_CTL_PREVIEWFTP" '첨부 파일
                Dim cPreview As Czz_Ctl_PreViewFTP

                If j = -1 Then
                    cPreview = cControl
                Else
                    cPreview = cControl.Controls(j)
                End If

                ' Clearing empties the file name box and every path field, and sets boolChangeFile
                ' to False.
                If pValueClear Then
                    cPreview.txtNM_FileName.Text = ""
                    cPreview.txtNM_FileName.Text = ""
                    cPreview.strAsNewFileName = ""
                    cPreview.strClientFilePath = ""
                    cPreview.strModuleFilePath = ""
                    cPreview.boolChangeFile = False
                    cPreview.strServerFilePath = ""

                End If

                If pReadOnly Then
                    cPreview.BackColor = Milaria.Library.MilariaColor.ControlReadonlyColor
                    cPreview.txtNM_FileName.BackColor = Milaria.Library.MilariaColor.ControlReadonlyColor
                    cPreview.btnFileDelete.Enabled = False
                    '20130827-추가
                    cPreview.btnFileDelete.BackColor = Milaria.Library.MilariaColor.ControlReadonlyColor

                    cPreview.btnFileOpen.Enabled = False
                    '20130827-추가
                    cPreview.btnFileOpen.BackColor = Milaria.Library.MilariaColor.ControlReadonlyColor

                    cPreview.btnFilePreview.Enabled = False
                    '20130827-추가
                    cPreview.btnFilePreview.BackColor = Milaria.Library.MilariaColor.ControlReadonlyColor


                Else
                    ' In both modes the panel and the file name box get the read-only colour; only
                    ' the three buttons change state and colour.
                    cPreview.BackColor = Milaria.Library.MilariaColor.ControlReadonlyColor
                    cPreview.txtNM_FileName.BackColor = Milaria.Library.MilariaColor.ControlReadonlyColor
                    cPreview.btnFileDelete.Enabled = True
                    '20130827-추가
                    cPreview.btnFileDelete.BackColor = Milaria.Library.MilariaColor.ButtonColor

                    cPreview.btnFileOpen.Enabled = True
                    '20130827-추가
                    cPreview.btnFileOpen.BackColor = Milaria.Library.MilariaColor.ButtonColor

                    cPreview.btnFilePreview.Enabled = True
                    '20130827-추가
                    cPreview.btnFilePreview.BackColor = Milaria.Library.MilariaColor.ButtonColor

                End If

                cPreview = Nothing

            Case "CZZ_CTL_DBCOMBO"
                Dim cDBCombo As Czz_Ctl_DBCombo

                If j = -1 Then
                    cDBCombo = cControl
                Else
                    cDBCombo = cControl.Controls(j)
                End If

                If pValueClear Then
                    ' Clearing selects the first item rather than none, and only when the list has
                    ' items.
                    If cDBCombo.ctlDBCbo.Items.Count > 0 Then cDBCombo.ctlDBCbo.SelectedIndex = 0
                End If

                ' No TabStop gate; the whole control is disabled when pReadOnly is True.
                If pReadOnly Then
                    cDBCombo.Enabled = False
                    cDBCombo.BackColor = Milaria.Library.MilariaColor.ControlReadonlyColor
                Else
                    cDBCombo.Enabled = True
                    cDBCombo.BackColor = System.Drawing.Color.White
                End If

                cDBCombo = Nothing
            Case "CZZ_CTL_NEWPOSTCODE"

                Dim cNewPostCode As Czz_Ctl_NewPostCode

                If j = -1 Then
                    cNewPostCode = cControl
                Else
                    cNewPostCode = cControl.Controls(j)
                End If

                ' The zip box's IME mode is set to NoControl in every case, before any TabStop
                ' check.
                cNewPostCode.txtZip.ImeMode = System.Windows.Forms.ImeMode.NoControl

                If pValueClear Then
                    cNewPostCode.clear()
                End If

                ' The zip box and the second child change only when the control's TabStop is True.
                If CType(cNewPostCode, System.Windows.Forms.Control).TabStop Then
                    If pReadOnly Then
                        cNewPostCode.txtZip.ReadOnly = True
                        CType(cNewPostCode, System.Windows.Forms.Control).Controls(1).Enabled = False

                        cNewPostCode.txtZipBackColor = Milaria.Library.MilariaColor.ControlReadonlyColor
                    Else
                        cNewPostCode.txtZip.ReadOnly = False
                        CType(cNewPostCode, System.Windows.Forms.Control).Controls(1).Enabled = True


                        cNewPostCode.txtZipBackColor = System.Drawing.Color.White
                    End If

                End If

                cNewPostCode = Nothing

            Case "CZZ_CTL_DBPGCODEFIND_CTL" '공통 코드 찾기
                Dim cDBPGCodeFind As Czz_Ctl_DBPGCodeFind_Ctl

                If j = -1 Then
                    cDBPGCodeFind = cControl
                Else
                    cDBPGCodeFind = cControl.Controls(j)
                End If

                ' Handled the same way as Czz_Ctl_DBCodeFind_Ctl.
                If pValueClear Then
                    cDBPGCodeFind.txtFindText.Clear()
                    cDBPGCodeFind.txtDescText.Clear()
                End If

                If pReadOnly Then
                    cDBPGCodeFind.Read_Only = True
                    cDBPGCodeFind.btnFind.Enabled = False
                    cDBPGCodeFind.btnFind.BackColor = Milaria.Library.MilariaColor.ControlReadonlyColor
                Else
                    cDBPGCodeFind.Read_Only = False
                    cDBPGCodeFind.btnFind.Enabled = True
                    cDBPGCodeFind.btnFind.BackColor = Milaria.Library.MilariaColor.ButtonColor
                End If

                cDBPGCodeFind = Nothing


            Case "CZZ_CTL_PCBBUTTON"
                Dim cPcbButton As Czz_Ctl_PcbButton

                If j = -1 Then
                    cPcbButton = cControl
                Else
                    cPcbButton = cControl.Controls(j)
                End If
        End Select
    End Sub

    ''--
    '--Detail Control을 사용자가 업무에 맞추어 설정할 수 있음
    ''--
    Protected Overridable Sub SetControlInDetail(ByVal pPnlOrGrpName As Control, ByVal pReadOnly As Boolean, ByVal pValueClear As Boolean)
        '사용자 정의 부분 override하여 사용
    End Sub

#End Region

#Region "화면 리소스 처리 Procedure"

    ''--
    '--로컬 리소스 적용 처리
    ''--
    Protected Overridable Sub fnSetResource()

        'UILibrary 내부 리소스 적용
        Try
            ' The base resource manager is initialised before the icon and image list are fetched.
            ' An error in any of these steps is swallowed, so a missing resource leaves the
            ' designer's icon and images in place and Load continues.
            Call ResourceLibrary.BaseResourceManagerInitiallize()

            '화면 리소스 적용
            Me.Icon = ResourceLibrary.GetBaseResourceIcon("$this.Icon")
            Me.imageList.ImageStream = ResourceLibrary.GetBaseResourceImageList("imageList.ImageStream")

        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "화면 Capture Procedure"
    'Window Capture
    Private Sub WindowsCapture()
        ' With more than one monitor, the screen under the mouse pointer is chosen; otherwise the
        ' primary screen is used.
        Dim CaptureScreen As Screen

        If Screen.AllScreens.Length > 1 Then
            CaptureScreen = Screen.FromPoint(New System.Drawing.Point(MousePosition.X, MousePosition.Y))
        Else
            CaptureScreen = Screen.PrimaryScreen
        End If

        Dim sFileName As String = ""

        ' Entry 6 of this form's permission snapshot is passed to the save dialog along with the
        ' title and the bmp extension. An empty file name skips the capture.
        sFileName = WindowsLib.FileSaveDialog(AuthClient.UserAuth(6), "캡쳐 화면 저장", Nothing, "bmp")

        If sFileName <> "" Then
            ' Waits two seconds on the UI thread, during which the form does not respond, then
            ' saves an image of this form as a bitmap file.
            System.Threading.Thread.Sleep(2000)
            WindowsLib.WindowCapturetoFile(Me, sFileName, System.Drawing.Imaging.ImageFormat.Bmp)
        End If

    End Sub


#End Region
#End Region

    '2006.06.02 Milaria.Common.Czz_Ctl_MessageBox 함수 추가:
#Region "Dialog용 DisplayMsg 함수 재정의"

    ''' <summary>
    ''' Each DisplayMsg overload forwards to Czz_Ctl_Message with this form as the last argument and
    ''' leaves the skipped arguments at their defaults.
    ''' </summary>
    Public Overloads Function DisplayMsg(ByVal strMessage As String, ByVal enumBoxType As MsgBoxType_enum, ByVal enumMessageType As MessageType_enum, ByVal strTitle As String) As MsgBoxResult

        Return Milaria.Common.Czz_Ctl_Message.DisplayMsg(strMessage, enumBoxType, enumMessageType, , Me)
    End Function

    Public Overloads Function DisplayMsg(ByVal strMessage As String, ByVal enumBoxtype As MsgBoxType_enum, ByVal enumMessageType As MessageType_enum) As MsgBoxResult

        Return Milaria.Common.Czz_Ctl_Message.DisplayMsg(strMessage, enumBoxtype, enumMessageType, , Me)
    End Function

    Public Overloads Function DisplayMsg(ByVal strMessage As String, ByVal enumBoxtype As MsgBoxType_enum) As MsgBoxResult

        Return Milaria.Common.Czz_Ctl_Message.DisplayMsg(strMessage, enumBoxtype, , , Me)

    End Function

    ''' <summary>
    ''' The shortest overload; the key handler uses it to report F10 and F11 errors.
    ''' </summary>
    Public Overloads Function DisplayMsg(ByVal strMessage As String) As MsgBoxResult
        Return Milaria.Common.Czz_Ctl_Message.DisplayMsg(strMessage, , , , Me)
    End Function

    '20141027- 예외 처리 시 나오는 창 불러오기
    Public Overloads Sub DisplayMsg(ByVal exc As Exception, ByVal strMessage As String, ByVal enumMessageType As MessageType_enum, ByVal strTitle As String)
        ' The exception overloads are Subs, so they return no button result to the caller.
        Milaria.Common.Czz_Ctl_Message.DisplayMsg(exc, strMessage, enumMessageType, , Me)
    End Sub


    Public Overloads Sub DisplayMsg(ByVal exc As Exception, ByVal strMessage As String, ByVal enumMessageType As MessageType_enum)
        Milaria.Common.Czz_Ctl_Message.DisplayMsg(exc, strMessage, enumMessageType, , Me)
    End Sub

    Public Overloads Sub DisplayMsg(ByVal exc As Exception, ByVal strMessage As String)
        Milaria.Common.Czz_Ctl_Message.DisplayMsg(exc, strMessage, , , Me)
    End Sub

    Public Overloads Sub DisplayMsg(ByVal exc As Exception)
        Milaria.Common.Czz_Ctl_Message.DisplayMsg(exc, , , , Me)
    End Sub

#End Region
End Class
