' A Windows Forms user control pairs a text box (Rich) with a button that opens a postal-code
' lookup dialog. The button, F1, Enter in the box and OpenPost all end in PostSet. PostSet places
' the dialog on screen and seeds it from the box text. On OK it copies the selected grid row's
' code into the box and its address into the field that ADDRESS reads; any other result clears
' both. AfterDialogClosed fires after each lookup attempt, even one that threw, and
' TextInPostChanged fires on each text change.
Imports System.ComponentModel

<System.Drawing.ToolboxBitmap(GetType(Czz_Ctl_PostCode), "Milaria.Common.Czz_Ctl_PostCode.bmp")> _
Public Class Czz_Ctl_PostCode
    Inherits System.Windows.Forms.UserControl

    Dim _ZIPCODES As String
    Dim _Address As String
    Dim _TextColor As Color = Color.White
    Dim _btnColor As Color = Color.Azure

    Private Modify As Boolean = False

    <Category("_Milaria.동작") _
        , Description("컨트롤의 너비를 조절한다.") _
        , Browsable(False)> _
    Property zipWidth() As Integer
        Get
            ' Hidden from the property grid; it reads and writes the control's own Width, so it
            ' adds nothing beyond Width.
            zipWidth = Me.Width
        End Get
        Set(ByVal Value As Integer)
            Me.Width = Value
        End Set
    End Property

    Enum DialogPosition_enum
        MousePoint
        FixedPoint
    End Enum

    ''' <summary>
    ''' With FixedPoint the dialog opens at the button's screen position; MousePoint uses the
    ''' cursor, but only for button, F1 and OpenPost lookups.
    ''' </summary>
    Dim mDialoPosition As DialogPosition_enum = DialogPosition_enum.FixedPoint

    <Category("_Milaria.동작") _
        , Description("DialogPosition을 설정한다.") _
        , Browsable(True)> _
    Property DialogPosition() As DialogPosition_enum
        Get
            DialogPosition = mDialoPosition
        End Get
        Set(ByVal Value As DialogPosition_enum)
            mDialoPosition = Value
        End Set
    End Property

    <Browsable(False) _
        , Description("우편번호")> _
    ReadOnly Property ZIPCODE() As String
        Get
            ' Reads the live box text on every call, so typed text counts too, not only a code
            ' picked in the dialog.
            _ZIPCODES = Rich.Text
            Return _ZIPCODES
        End Get
    End Property

    Dim mModified As Boolean = False
    <Browsable(False), Category("_Milaria.동작") _
      , Description("입력이 변경되었는지 확인한다.")> _
    Public Property Modified() As Boolean
        Get
            Modified = mModified
        End Get

        Set(ByVal Value As Boolean)
            mModified = Value
        End Set
    End Property

    <Browsable(True), Category("_Milaria.동작") _
    , Description("버튼의 FlatStyle을 설정한다.")> _
    Public Property ButtonFlatStyle() As FlatStyle
        Get
            ButtonFlatStyle = btnOpenPost.FlatStyle
        End Get
        Set(ByVal value As FlatStyle)
            btnOpenPost.FlatStyle = value
        End Set
    End Property

    <Browsable(True), Category("_Milaria.동작") _
   , Description("텍스트박스 BorderStyle을 설정한다.")> _
   Public Property TextBordStyle() As BorderStyle
        Get
            TextBordStyle = Rich.BorderStyle
        End Get
        Set(ByVal value As BorderStyle)
            Rich.BorderStyle = value
        End Set
    End Property

    <Browsable(True), Category("_Milaria.디자인") _
    , Description("텍스트박스 BackColor를 설정한다.")> _
    Public Property TextBackColor() As Color
        Get
            TextBackColor = Rich.BackColor
        End Get
        Set(ByVal value As Color)
            Rich.BackColor = value
        End Set
    End Property

    <Browsable(True), Category("_Milaria.디자인") _
    , Description("버튼 BackColor를 설정한다.")> _
    Public Property ButtonBackColor() As Color
        Get
            ButtonBackColor = btnOpenPost.BackColor
        End Get
        Set(ByVal value As Color)
            btnOpenPost.BackColor = value
        End Set
    End Property

    <Browsable(False) _
        , Description("주소")> _
    ReadOnly Property ADDRESS() As String
        Get

            Dim ReturnValue As String

            ' Set only when the dialog returns OK with a row selected, so typing in the box or
            ' setting TextInPost leaves it unchanged.
            ReturnValue = _Address

            Return ReturnValue

        End Get
    End Property


    Sub New()

        MyBase.New()

        'InitializeComponent()는 Windows Form 디자이너에 필요합니다.
        InitializeComponent()

        ' Runs after InitializeComponent, so it replaces any designer-set button color;
        ' ButtonBackColor can still change it later.
        btnOpenPost.BackColor = Milaria.Library.MilariaColor.ButtonColor
    End Sub

    Private Sub btnOpenPost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenPost.Click
        Try
            Try
                ' The inner Finally restores the cursor even if PostSet throws, and the outer
                ' Catch shows the error, so no exception leaves this handler.
                Milaria.Library.UILibrary.SetCursor(Me, Cursors.WaitCursor)

                Rich.Focus()

                ' False lets DialogPosition choose the anchor; the Enter key path passes True to
                ' force the button position.
                Me.PostSet(False)

            Finally
                Milaria.Library.UILibrary.SetCursor(Me, Cursors.Arrow)
            End Try
        Catch ex As Exception
            Milaria.Common.Czz_Ctl_Message.DisplayMsg(ex, "btnOpenPost_Click", MessageType_enum.Exception)
        End Try

        ' Raised after every attempt, including a cancel or a failure shown by the Catch above.
        RaiseEvent AfterDialogClosed(Me, e)

    End Sub

    Dim _ConnectionString As String = "Server=dbserver.example;Database=eCon;User ID=appuser;Password=<password>"

    Private Sub Rich_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rich.TextChanged
        ' Follows Rich's own Modified flag; PostSet sets mModified directly when the dialog
        ' returns OK.
        If Rich.Modified Then mModified = True
        RaiseEvent TextInPostChanged(Me, e)
    End Sub

    Private Sub Rich_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Rich.KeyPress

        ' Enter opens the dialog anchored at the button whatever DialogPosition says, and shows no
        ' wait cursor.
        If e.KeyChar = vbCr Then

            Try
                Me.PostSet(True)
            Catch ex As Exception
                Milaria.Common.Czz_Ctl_Message.DisplayMsg(ex, "Rich_KeyPress", MessageType_enum.Exception)
            End Try
            RaiseEvent AfterDialogClosed(Me, e)

        End If

    End Sub

    Private Sub Rich_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Rich.KeyDown

        If e.KeyCode = Keys.F1 Then

            ' Goes through the button handler only while the button is enabled, so disabling it
            ' also disables F1; the Enter path has no such check.
            If btnOpenPost.Enabled Then btnOpenPost_Click(btnOpenPost, New System.EventArgs)

        End If

    End Sub

    Private Sub PostSet(ByVal flag As Boolean)

        Dim open_pos_x As Integer = 0
        Dim open_pos_y As Integer = 0
        Dim ZIPCODE As String

        Dim postForm As New UIPostvb

        open_pos_x = 0
        open_pos_y = 0

        Dim pointControl As Point = Milaria.Library.UILibrary.ControlPositionatScreen(btnOpenPost)

        If mDialoPosition = DialogPosition_enum.FixedPoint Or flag Then

            open_pos_x = pointControl.X
            open_pos_y = pointControl.Y

        Else
            open_pos_x = Cursor.Position.X
            open_pos_y = Cursor.Position.Y

        End If

        Dim _sizeScreen As Rectangle = Milaria.Library.UILibrary.GetScreenSize()
        ' dw and dh are the room left to the right and below, keeping 2 and 27 pixel margins; a
        ' negative value means the dialog would overflow that edge.
        Dim dw As Integer = _sizeScreen.Width - (postForm.Width + open_pos_x) - 2
        Dim dh As Integer = _sizeScreen.Height - (postForm.Height + open_pos_y) - 27
        If dw > 0 And dh > 0 Then postForm.SetBounds(open_pos_x, open_pos_y, postForm.Width, postForm.Height)
        If dw < 0 Then
            ' Shifts left by the overflow, for example screen 1920, dialog 400, x 1700: dw =
            ' 1920-2100-2 = -182, so x becomes 1518 and the right edge lands at 1918; it is
            ' clamped at 0.
            dw = open_pos_x + dw
            If dw < 0 Then dw = 0
            postForm.SetBounds(dw, open_pos_y, postForm.Width, postForm.Height)
            ' Stores the shifted x so the vertical correction below keeps it.
            open_pos_x = dw
        End If
        If dh < 0 Then
            ' For example screen 1080, dialog 300, y 900: dh = 1080-1200-27 = -147, so y becomes
            ' 753.
            dh = open_pos_y + dh
            If dh < 0 Then dh = 0
            postForm.SetBounds(open_pos_x, dh, postForm.Width, postForm.Height)
        End If

        'Key Data Set
        If Me.Rich.Text <> "" Then

            ' Text starting with a digit selects index 1 ("123" gives 1, "abc" gives 0); empty
            ' text uses 0; the text is passed on in every case.
            If System.Char.IsNumber(Rich.Text.Chars(0)) Then

                postForm.cmb.SelectedIndex = 1
                postForm.txtPostCode.Text = Rich.Text

            Else

                postForm.cmb.SelectedIndex = 0
                postForm.txtPostCode.Text = Rich.Text

            End If

        Else

            postForm.cmb.SelectedIndex = 0
            postForm.txtPostCode.Text = Rich.Text

        End If

        'ShowData

        Select Case postForm.ShowDialog()

            Case DialogResult.OK

                ' Set on OK even if no row is selected.
                mModified = True

                ' Only a row index above 0 is read; values come from the "ZIPCODE" and "Address"
                ' columns.
                If postForm.grid.RowSel > 0 Then

                    ZIPCODE = postForm.grid.Item(postForm.grid.RowSel, "ZIPCODE").ToString
                    Rich.Text = ZIPCODE.ToString
                    _Address = postForm.grid.Item(postForm.grid.RowSel, "Address").ToString

                End If

            Case Else
                ' Any non-OK result empties the box and the address, which raises
                ' TextInPostChanged when the box held text.
                clear()
        End Select

        ' A fresh dialog is built on each call and disposed once its result has been read.
        postForm.Dispose()
        postForm = Nothing
    End Sub

    Public Sub clear()
        ' Leaves mModified as it was.
        _Address = ""
        _ZIPCODES = ""
        Rich.Clear()
    End Sub

#Region "OpenPost 사용하여 실행"

    Public Sub OpenPost()

        ' Going through the click handler gives the same cursor, error handling and
        ' AfterDialogClosed event, but skips the button's Enabled check.
        Call btnOpenPost_Click(Me, New System.EventArgs)
    End Sub

#End Region


#Region "Property"
    <Description("텍스트박스 값을 설정한다.") _
        , Browsable(False) _
        , Category("_GARTAREX")> _
    Public Property TextInPost() As String
        Get
            Return Rich.Text
        End Get
        Set(ByVal Value As String)
            ' Setting the text directly bypasses the dialog and does not touch ADDRESS.
            Rich.Text = Value
        End Set
    End Property

#End Region

#Region "Event"
    <Browsable(True) _
        , Category("_GARTAREX") _
        , Description("우편번호  입력후에 발생 이벤트")> _
    Event AfterDialogClosed As System.EventHandler

    <Browsable(True) _
        , Description("우편번호 텍스트가 변할때 발생이벤트") _
        , Category("_GARTAREX")> _
    Event TextInPostChanged As System.EventHandler

#End Region

End Class
