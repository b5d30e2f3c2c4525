' A user control that pairs a postal-code text box (Rich), a lookup button (btnOpenPost) and an
' address text box (txt_Address), and exposes designer properties for their colors, borders,
' widths and text. The button, Enter or F1 in the postal-code box, and OpenPost all reach PostSet.
' PostSet shows a UINewPostvb dialog modally and, on OK, copies its postal code and address into
' the boxes and into the private fields read by ADDRESS and ADDRESS2. AfterDialogClosed follows
' each of these paths. mModified records that the postal code changed, either by typing or by a
' confirmed dialog.
Option Strict On
Imports Milaria.Library
Imports System.Runtime.InteropServices

<ToolboxBitmap(GetType(Czz_Ctl_PostCode), "Milaria.Common.Czz_Ctl_PostCode.bmp")> _
Public Class Czz_Ctl_NewPostCode


#Region "디자인 설정"
''' <summary>
''' _ZIPCODES is refreshed from Rich only when ZIPCODE is read. _Address and _Address2 are set only
''' by a confirmed dialog and emptied by clear, so typing into txt_Address does not change ADDRESS.
''' </summary>
Private _ZIPCODES, _Address, _Address2, _Version As String

Enum DialogPosition_enum
    MousePoint = 0  'MOUSE가 있는 위치에 표시 한다.
    FixedPoint = 1 '호출한 GUI의 위치에 표시한다.
End Enum


Enum AddrVersion_enum
    Version2_New = 0   '새우편번호창 =0
    Version1_Old = 1   '구우편번호창 =1
End Enum

Dim _TextColor As System.Drawing.Color = System.Drawing.Color.White
Dim _btnColor As System.Drawing.Color = System.Drawing.Color.Azure

Dim Modify As Boolean = False

#End Region

#Region "프로퍼티 버튼"

<System.ComponentModel.Description("우편번호 TextBox 컨트롤"), System.ComponentModel.Browsable(False), System.ComponentModel.Category("_Milaria.Control")> _
Public Property txtZip() As TextBox
    Get
        Return Rich
    End Get
    Set(ByVal ZipCode As TextBox)
        ' Because the Handles clauses below bind to the Rich field, assigning another TextBox
        ' moves the TextChanged, KeyPress and KeyDown handling to it. This setter does not add the
        ' new box to the control's Controls collection.
        Rich = ZipCode
    End Set
End Property

<System.ComponentModel.Description("주소 TextBox 컨트롤"), System.ComponentModel.Browsable(False), System.ComponentModel.Category("_Milaria.Control")> _
Public Property txtAddr() As TextBox
    Get
        Return txt_Address
    End Get
    Set(ByVal Addr As TextBox)
        txt_Address = Addr
    End Set
End Property

<System.ComponentModel.Description("컨트롤의 너비를 조절한다."), System.ComponentModel.Browsable(False), System.ComponentModel.Category("_Milaria.동작")> _
Public Property zipWidth() As Integer
    Get
        Return Me.Width
    End Get
    Set(ByVal Value As Integer)
        Me.Width = Value
    End Set
End Property

<System.ComponentModel.Description("DialogPosition을 설정한다."), System.ComponentModel.Browsable(True), System.ComponentModel.Category("_Milaria.동작")> _
Public Property DialogPosition() As DialogPosition_enum
    Get
        Return mDialoPosition
    End Get
    Set(ByVal Value As DialogPosition_enum)
        mDialoPosition = Value
    End Set
End Property


<System.ComponentModel.Description("새주소/구주소를 설정한다."), System.ComponentModel.Browsable(False), System.ComponentModel.Category("_Milaria.동작"), System.ComponentModel.DefaultValue(0)> _
Public Property AddrVersion() As AddrVersion_enum
    Get
        Return TY_AddrVersion
    End Get
    Set(ByVal Version As AddrVersion_enum)
        TY_AddrVersion = Version
    End Set
End Property

<System.ComponentModel.Description("우편번호"), System.ComponentModel.Browsable(False)> _
Public ReadOnly Property ZIPCODE() As String
    Get
        ' Reading the property also overwrites the cached field, so the value includes hand-typed
        ' text and not only dialog results.
        _ZIPCODES = Me.Rich.Text
        Return _ZIPCODES
    End Get
End Property

'수정 되었는지 확인하는 플래그
Dim mModified As Boolean = False

''' <summary>
''' The control only ever sets the flag to True (typing or dialog OK); clear leaves it alone, so
''' only an assignment through this property sets it back to False.
''' </summary>
<System.ComponentModel.Description("입력이 변경되었는지 확인한다."), System.ComponentModel.Browsable(False), System.ComponentModel.Category("_Milaria.동작")> _
Public Property Modified() As Boolean
    Get
        Return mModified
    End Get
    Set(ByVal Value As Boolean)
        mModified = Value
    End Set
End Property

<System.ComponentModel.Description("버튼의 FlatStyle을 설정한다."), System.ComponentModel.Browsable(True), System.ComponentModel.Category("_Milaria.동작")> _
Public Property ButtonFlatStyle() As System.Windows.Forms.FlatStyle
    Get
        Return btnOpenPost.FlatStyle
    End Get
    Set(ByVal flatstyle As System.Windows.Forms.FlatStyle)
        btnOpenPost.FlatStyle = flatstyle
    End Set
End Property

<System.ComponentModel.Description("우편번호 textbox의 BorderStyle을 설정한다."), System.ComponentModel.Browsable(True), System.ComponentModel.Category("_Milaria.동작")> _
Public Property txtZipBordStyle() As System.Windows.Forms.BorderStyle
    Get
        Return Me.Rich.BorderStyle
    End Get
    Set(ByVal flatstyle As System.Windows.Forms.BorderStyle)
        Me.Rich.BorderStyle = flatstyle
    End Set
End Property
<System.ComponentModel.Description("주소 textbox의 BorderStyle을 설정한다."), System.ComponentModel.Browsable(True), System.ComponentModel.Category("_Milaria.동작")> _
Public Property TxtAddrBordStyle() As System.Windows.Forms.BorderStyle
    Get
        Return Me.txt_Address.BorderStyle
    End Get
    Set(ByVal cl As System.Windows.Forms.BorderStyle)
        Me.txt_Address.BorderStyle = cl
    End Set
End Property
#End Region


#Region "디자인 컬러,,,,"

'컨트롤의 배경화면
<System.ComponentModel.Description("우편번호 textbox의 BackColor를 설정한다."), System.ComponentModel.Browsable(True), System.ComponentModel.Category("_Milaria.디자인")> _
Public Property txtZipBackColor() As System.Drawing.Color
    Get
        Return Me.Rich.BackColor
    End Get
    Set(ByVal cl As System.Drawing.Color)
        Me.Rich.BackColor = cl
    End Set
End Property

<System.ComponentModel.Description("주소 textbox의 BackColor를 설정한다."), System.ComponentModel.Browsable(True), System.ComponentModel.Category("_Milaria.디자인")> _
Public Property TxtAddrBackColor() As System.Drawing.Color
    Get
        Return Me.txt_Address.BackColor
    End Get
    Set(ByVal cl As System.Drawing.Color)
        Me.txt_Address.BackColor = cl
    End Set
End Property

<System.ComponentModel.Category("_Milaria.Design"), _
System.ComponentModel.Description("주소 textbox를 표시할지 여부를 결정합니다."), System.ComponentModel.DefaultValue(True)> _
Public Property TxtAddrVisible() As Boolean
    Get
        Return Me._TxtAddrVisible
    End Get
    Set(ByVal value As Boolean)
        ' The requested state is kept separately because a child's Visible reads False while its
        ' parent is hidden, which would make the getter lie at design time.
        Me._TxtAddrVisible = value
        Me.txt_Address.Visible = value
    End Set
End Property
<System.ComponentModel.Category("_Milaria.Design"), _
System.ComponentModel.Description("우편번호 textbox의 Width값을 지정합니다."), System.ComponentModel.DefaultValue(70)> _
Public Property txtZipWidth() As Integer
    Get
        Return Me.Rich.Width
    End Get
    Set(ByVal value As Integer)
        ' The button sits 2 px right of the postal-code box and the address box 2 px right of the
        ' button, filling the rest. Example: Width 300, button width 25, value 70 gives button
        ' Left 72, address Left 99 and address Width 201, ending at 300.
        Me.Rich.Width = value
        Me.btnOpenPost.Left = value + 2
        Me.txt_Address.Left = value + Me.btnOpenPost.Width + 4
        Me.txt_Address.Width = CInt(Me.Width - value - 4 - Me.btnOpenPost.Width)
    End Set
End Property

<System.ComponentModel.Description("주소 textbox의 Width값을 지정합니다."), System.ComponentModel.DefaultValue(120), System.ComponentModel.Category("_Milaria.Design")> _
Public Property TxtAddrWidth() As Integer
    Get
        Return Me.txt_Address.Width
    End Get
    Set(ByVal value As Integer)
        ' Only the overall Width is set from the sum of the parts and gaps. For example, postal
        ' box 70, button 25 and value 120 give Width 219; txt_Address itself is not resized here.
        Me.Width = Me.Rich.Width + 2 + Me.btnOpenPost.Width + 2 + value
    End Set
End Property

<System.ComponentModel.Description("버튼 BackColor를 설정한다."), System.ComponentModel.Browsable(True), System.ComponentModel.Category("_Milaria.디자인")> _
Public Property ButtonBackColor() As System.Drawing.Color
    Get
        Return Me.btnOpenPost.BackColor
    End Get
    Set(ByVal cl As System.Drawing.Color)
        Me.btnOpenPost.BackColor = cl
    End Set
End Property

<System.ComponentModel.Description("주소"), System.ComponentModel.Browsable(False)> _
Public ReadOnly Property ADDRESS() As String
    Get
        ' Returns the address from the last confirmed dialog, not txt_Address.Text; TxtAddrtext
        ' gives the box's current text.
        Dim str As String = _Address
        Return str
    End Get
End Property
<System.ComponentModel.Description("주소2"), System.ComponentModel.Browsable(False)> _
  Public ReadOnly Property ADDRESS2() As String
    Get
        Dim str As String = _Address2
        Return str
    End Get
End Property

''' <summary>
''' The value is only stored; nothing in this control reads it.
''' </summary>
<System.ComponentModel.Description("주소2"), System.ComponentModel.Browsable(False)> _
  Public Property VERSION() As String
    Get
        Dim str As String = _Version
        Return str
    End Get
    Set(ByVal value As String)
        _Version = value
    End Set
End Property

<System.ComponentModel.Category("_GARTAREX"), System.ComponentModel.Description("텍스트박스 값을 설정한다."), System.ComponentModel.Browsable(False)> _
Public Property txtZiptext() As String
    Get
        Return Me.Rich.Text
    End Get
    Set(ByVal value As String)
        Me.Rich.Text = value
    End Set
End Property
<System.ComponentModel.Category("_GARTAREX"), System.ComponentModel.Description("텍스트박스 값을 설정한다."), System.ComponentModel.Browsable(False)> _
Public Property TxtAddrtext() As String
    Get
        Return Me.txt_Address.Text
    End Get
    Set(ByVal value As String)
        Me.txt_Address.Text = value
    End Set
End Property


#End Region

#Region "주요 이벤트"

<System.ComponentModel.Description("우편번호  입력후에 발생 이벤트"), System.ComponentModel.Browsable(True), System.ComponentModel.Category("_GARTAREX")> _
 Public Event AfterDialogClosed As System.EventHandler

<System.ComponentModel.Description("우편번호 텍스트가 변할때 발생이벤트"), System.ComponentModel.Browsable(True), System.ComponentModel.Category("_GARTAREX")> _
     Public Event txtZiptextChanged As System.EventHandler

#End Region

#Region "//"

''' <summary>
''' Defaults to FixedPoint. TY_AddrVersion starts as Version2_New (0), matching the DefaultValue(0)
''' on AddrVersion.
''' </summary>
Dim mDialoPosition As DialogPosition_enum = DialogPosition_enum.FixedPoint
Dim TY_AddrVersion As AddrVersion_enum
Dim _TxtAddrVisible As Boolean = True

''' <summary>
''' InitializeComponent must run first because it creates btnOpenPost and txt_Address. The colors
''' set after it replace the ones given in the designer.
''' </summary>
Public Sub New()
    Me.InitializeComponent()
    Me.btnOpenPost.BackColor = MilariaColor.ButtonColor
    Me.txt_Address.BackColor = MilariaColor.ControlReadonlyColor
End Sub

#End Region

#Region "우편번호 BTN 클릭시 동작"

Private Sub btnOpenPost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenPost.Click
    Try
        ' The inner Finally restores the arrow cursor even when PostSet throws. The outer Catch
        ' then shows the error instead of letting it escape the click.
        Try
            UILibrary.SetCursor(Me, Cursors.WaitCursor)
            ' Focus is moved to the postal-code box before the modal dialog, so it is the active
            ' control when the dialog returns.
            Rich.Focus()
            '우편번호 창을 연다.
            PostSet(False)
        Finally
            UILibrary.SetCursor(Me, Cursors.Arrow)
        End Try
    Catch ex As Exception
        Czz_Ctl_Message.DisplayMsg(ex, "btnOpenPost_Click", MessageType_enum.Exception)
    End Try
    ' Raised after cancel and after a caught exception too, so handlers must check Modified or
    ' ADDRESS rather than assume an address was picked.
    RaiseEvent AfterDialogClosed(Me, e)
End Sub

#End Region

#Region "우편번호 변경"

Private Sub Rich_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rich.TextChanged
    ' TextBoxBase.Modified is True only after user edits, so text assigned through txtZiptext or
    ' PostSet does not set the flag here. txtZiptextChanged is still raised for every change.
    If Rich.Modified = True Then
        mModified = True
    End If
    RaiseEvent txtZiptextChanged(Me, e)
End Sub

#End Region

#Region "우편번호"

Private Sub Rich_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Rich.KeyPress
    ' Enter (character 13) calls PostSet directly, so this path gets no wait cursor and no
    ' refocus, unlike the button path.
    If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
        '우편번호 창을 연다.
        Try
            PostSet(True)
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "Rich_KeyPress", MessageType_enum.Exception)
        End Try
        RaiseEvent AfterDialogClosed(Me, e)
    End If
End Sub

Private Sub Rich_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Rich.KeyDown
    Dim s As Keys = e.KeyCode
    ' F1 reuses the button handler only while the button is enabled. Disabling the button blocks
    ' F1 but not Enter.
    If s = Keys.F1 Then
        Dim btn As Button = Me.btnOpenPost
        If btn.Enabled = True Then
            Me.btnOpenPost_Click(CType(Me.btnOpenPost, Object), New System.EventArgs)
        End If
    End If
End Sub

Private Sub PostSet(ByVal flag As Boolean)
    Dim PostWin As UINewPostvb
    ' A new dialog is created for each lookup and disposed at the end, so no dialog state carries
    ' over between calls.
    PostWin = New UINewPostvb
    Dim topPos As Integer = 0 '창이 표시될 상단Y좌표 
    Dim leftPos As Integer = 0 '창이 표시될 좌측 X좌표 
    Dim ret As System.Windows.Forms.DialogResult
    Dim PostCode_s As String
    ret = PostWin.ShowDialog() '창을 표시한다.
    ' Parsed as (ret = OK) = True, which is simply a test for OK; any other result leaves the
    ' boxes and fields untouched.
    If ret = System.Windows.Forms.DialogResult.OK = True Then
        mModified = True '수정 플래그
        PostCode_s = PostWin.txtZIP1.Text
        Rich.Text = PostCode_s.ToString
        ' txtZIP3 fills both the cached address and the visible box. txtNotApart below is only
        ' cached for ADDRESS2 and never shown.
        _Address = PostWin.txtZIP3.Text
        txt_Address.Text = _Address.ToString

        _Address2 = PostWin.txtNotApart.Text
    End If
    PostWin.Dispose()
End Sub

#End Region

#Region "PUBLIC함수들"

''' <summary>
''' Rich.Clear raises TextChanged, and so txtZiptextChanged, when the box held text. mModified is
''' not reset here.
''' </summary>
Public Sub clear()
    _Address = ""
    _Address2 = ""
    _ZIPCODES = ""
    Rich.Clear()
    txt_Address.Clear()
End Sub

''' <summary>
''' Goes through the click handler, so callers get the wait cursor, the error message and
''' AfterDialogClosed. Me is passed as the sender.
''' </summary>
Public Sub OpenPost()
    Me.btnOpenPost_Click(Me, New System.EventArgs)
End Sub

#End Region


End Class
