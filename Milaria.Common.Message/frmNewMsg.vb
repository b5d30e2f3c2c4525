''' <summary>
''' A popup message box built on Czz_PopupBase that reports the user's choice only through
''' DialogResult. A caller sets Text, and optionally msgWidth, msgHeight and CS_DROPSHADOW, then
''' calls SetButton to place one prebuilt button panel in pnlBottom and SetImage to move focus to
''' the title label. msgWidth and msgHeight must be assigned before SetButton, because it reads
''' them. Enter or Space on the title label picks Yes when a Yes/No panel is showing and OK
''' otherwise. The Expand and Short buttons toggle a detail view by resizing the form and pnlBase
''' together, button images change by name prefix, and dragging the title label moves the window.
''' </summary>
Public Class frmNewMsg
    Inherits Czz_PopupBase


    ''' <summary>
    ''' Only SetButton reads msgWidth and msgHeight; 0 in either means that dimension keeps the size
    ''' chosen for the box type.
    ''' </summary>
    Public msgWidth As Integer
    Public msgHeight As Integer

    ''' <summary>
    ''' CreateParams ORs this into the window class style. As an Integer field it starts at 0, which
    ''' adds no style. CreateParams is read when the window handle is created, so a value assigned
    ''' after that has no effect until the handle is recreated.
    ''' </summary>
    Public CS_DROPSHADOW As Integer

    Public Sub New()
        InitializeComponent()
        ' This must follow InitializeComponent, because labTitleName does not exist before it. The
        ' drag start is attached here with AddHandler, while the matching MouseMove uses Handles.
        AddHandler labTitleName.MouseDown, AddressOf pnlTop_MouseDown
    End Sub

    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim cp As System.Windows.Forms.CreateParams = MyBase.CreateParams
            cp.ClassStyle = cp.ClassStyle Or CS_DROPSHADOW
            Return cp
        End Get
    End Property

    ''' <summary>
    ''' The image is chosen by the first five characters of the control's name, so buttons sharing
    ''' the letter after "btn_" share images. For example, btn_Cancel2 and btn_Cancel3 both match
    ''' "btn_C", and btn_Ok5 matches "btn_O" like btn_OK1. Names of five characters or fewer are
    ''' left unchanged. Entering applies the image whose resource name ends in _오버.
    ''' </summary>
    Private Sub pcbButton_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Ok5.MouseEnter, btn_No1.MouseEnter, btn_Yes1.MouseEnter, btn_Cancel1.MouseEnter, btn_Cancel2.MouseEnter, btn_Cancel3.MouseEnter, btn_Retry1.MouseEnter, btn_Short1.MouseEnter, btn_Expand1.MouseEnter, btn_OK1.MouseEnter, btn_OK2.MouseEnter, btn_OK3.MouseEnter, btn_OK4.MouseEnter, btn_Yes2.MouseEnter, btn_No2.MouseEnter, btn_Hold1.MouseEnter
        ' sender is typed Object, so Name and BackgroundImage are resolved by late binding at run
        ' time.
        Dim TagLength As String = sender.name
        If TagLength.Length > 5 Then
            Select Case TagLength.Substring(0, 5)
                Case "btn_C"
                    sender.backgroundImage = My.Resources.Resources.버튼_팝업_취소_오버
                Case "btn_N"
                    sender.backgroundImage = My.Resources.Resources.팝업버튼_아니오_오버
                Case "btn_R"
                    sender.backgroundImage = My.Resources.Resources.팝업버튼_다시시도_오버
                Case "btn_S"
                    sender.backgroundImage = My.Resources.Resources.팝업버튼_간단히_오버
                Case "btn_Y"
                    sender.backgroundImage = My.Resources.Resources.팝업버튼_예_오버
                Case "btn_O"
                    sender.backgroundImage = My.Resources.Resources.버튼_팝업_확인_오버
                Case "btn_E"
                    sender.backgroundImage = My.Resources.Resources.팝업버튼_자세히_오버
                Case "btn_M"
                    sender.backgroundImage = My.Resources.Resources.팝업버튼_오류전송_오버
                Case "btn_H"
                    sender.backgroundImage = My.Resources.Resources.버튼_팝업_보류_오버
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Same prefix table as the enter handler, restoring the images without the _오버 suffix.
    ''' </summary>
    Private Sub pcbButton_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Ok5.MouseLeave, btn_No1.MouseLeave, btn_Yes1.MouseLeave, btn_Cancel1.MouseLeave, btn_Cancel2.MouseLeave, btn_Cancel3.MouseLeave, btn_Retry1.MouseLeave, btn_Short1.MouseLeave, btn_Expand1.MouseLeave, btn_OK1.MouseLeave, btn_OK2.MouseLeave, btn_OK3.MouseLeave, btn_OK4.MouseLeave, btn_Yes2.MouseLeave, btn_No2.MouseLeave, btn_Hold1.MouseLeave
        Dim TagLength As String = sender.name
        If TagLength.Length > 5 Then
            Select Case TagLength.Substring(0, 5)
                Case "btn_C"
                    sender.backgroundImage = My.Resources.Resources.버튼_팝업_취소
                Case "btn_N"
                    sender.backgroundImage = My.Resources.Resources.팝업버튼_아니오
                Case "btn_R"
                    sender.backgroundImage = My.Resources.Resources.팝업버튼_다시시도
                Case "btn_S"
                    sender.backgroundImage = My.Resources.Resources.팝업버튼_간단히
                Case "btn_Y"
                    sender.backgroundImage = My.Resources.Resources.팝업버튼_예
                Case "btn_O"
                    sender.backgroundImage = My.Resources.Resources.버튼_팝업_확인
                Case "btn_E"
                    sender.backgroundImage = My.Resources.Resources.팝업버튼_자세히
                Case "btn_M"
                    sender.backgroundImage = My.Resources.Resources.팝업버튼_오류전송
                Case "btn_H"
                    sender.backgroundImage = My.Resources.Resources.버튼_팝업_보류
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Pressing shows the plain image, the same one MouseLeave uses, so a held button looks as it
    ''' does when the pointer is away.
    ''' </summary>
    Private Sub pcbButton_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn_Ok5.MouseDown, btn_No1.MouseDown, btn_Yes1.MouseDown, btn_Cancel1.MouseDown, btn_Cancel2.MouseDown, btn_Cancel3.MouseDown, btn_Retry1.MouseDown, btn_Short1.MouseDown, btn_Expand1.MouseDown, btn_OK1.MouseDown, btn_OK2.MouseDown, btn_OK3.MouseDown, btn_OK4.MouseDown, btn_Yes2.MouseDown, btn_No2.MouseDown, btn_Hold1.MouseDown
        Dim TagLength As String = sender.name
        If TagLength.Length > 5 Then
            Select Case TagLength.Substring(0, 5)
                Case "btn_C"
                    sender.backgroundImage = My.Resources.Resources.버튼_팝업_취소
                Case "btn_N"
                    sender.backgroundImage = My.Resources.Resources.팝업버튼_아니오
                Case "btn_R"
                    sender.backgroundImage = My.Resources.Resources.팝업버튼_다시시도
                Case "btn_S"
                    sender.backgroundImage = My.Resources.Resources.팝업버튼_간단히
                Case "btn_Y"
                    sender.backgroundImage = My.Resources.Resources.팝업버튼_예
                Case "btn_O"
                    sender.backgroundImage = My.Resources.Resources.버튼_팝업_확인
                Case "btn_E"
                    sender.backgroundImage = My.Resources.Resources.팝업버튼_자세히
                Case "btn_M"
                    sender.backgroundImage = My.Resources.Resources.팝업버튼_오류전송
                Case "btn_H"
                    sender.backgroundImage = My.Resources.Resources.버튼_팝업_보류
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Releasing reapplies the _오버 image, since the pointer is normally still over the button.
    ''' </summary>
    Private Sub pcbButton_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btn_Ok5.MouseUp, btn_No1.MouseUp, btn_Yes1.MouseUp, btn_Cancel1.MouseUp, btn_Cancel2.MouseUp, btn_Cancel3.MouseUp, btn_Retry1.MouseUp, btn_Short1.MouseUp, btn_Expand1.MouseUp, btn_OK1.MouseUp, btn_OK2.MouseUp, btn_OK3.MouseUp, btn_OK4.MouseUp, btn_Yes2.MouseUp, btn_No2.MouseUp, btn_Hold1.MouseUp
        Dim TagLength As String = sender.name
        If TagLength.Length > 5 Then
            Select Case TagLength.Substring(0, 5)
                Case "btn_C"
                    sender.backgroundImage = My.Resources.Resources.버튼_팝업_취소_오버
                Case "btn_N"
                    sender.backgroundImage = My.Resources.Resources.팝업버튼_아니오_오버
                Case "btn_R"
                    sender.backgroundImage = My.Resources.Resources.팝업버튼_다시시도_오버
                Case "btn_S"
                    sender.backgroundImage = My.Resources.Resources.팝업버튼_간단히_오버
                Case "btn_Y"
                    sender.backgroundImage = My.Resources.Resources.팝업버튼_예_오버
                Case "btn_O"
                    sender.backgroundImage = My.Resources.Resources.버튼_팝업_확인_오버
                Case "btn_E"
                    sender.backgroundImage = My.Resources.Resources.팝업버튼_자세히_오버
                Case "btn_M"
                    sender.backgroundImage = My.Resources.Resources.팝업버튼_오류전송_오버
                Case "btn_H"
                    sender.backgroundImage = My.Resources.Resources.버튼_팝업_보류_오버

            End Select
        End If
    End Sub

    Private Sub labTitleName_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles labTitleName.PreviewKeyDown
        ' Enter or Space acts as the default button: Yes when the Yes/No/Cancel or Yes/No panel is
        ' visible, and OK for every other layout, including OKCancel and RetryCancel. The click
        ' handlers ignore sender and e, so Nothing is passed.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Space Then
            If Me.PYesNoCancel.Visible Or Me.PYesNo.Visible Then
                Call Yes_Click(Nothing, Nothing)
            Else
                Call OK_Click(Nothing, Nothing)
            End If
        End If
    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK1.Click, btn_OK2.Click, btn_OK3.Click, btn_OK4.Click, btn_Ok5.Click
        ' On a form shown with ShowDialog, setting DialogResult closes it and hands the value
        ' back; the OK, Cancel, Retry, Yes and No handlers do nothing else.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel1.Click, btn_Cancel2.Click, btn_Cancel3.Click, btn_Cancel4.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub Retry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Retry1.Click
        Me.DialogResult = Windows.Forms.DialogResult.Retry
    End Sub

    ''' <summary>
    ''' Switches to the detail view: the form becomes 350 high with pnlBase at 340, the same 10
    ''' pixel margin SetButton keeps. Expand is swapped for Short, and Short gets focus so the
    ''' keyboard stays on the toggle. The Visible check makes a click on a hidden button do nothing.
    ''' </summary>
    Private Sub Expand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Expand1.Click
        If btn_Expand1.Visible = True Then
            Me.BackgroundImage = My.Resources.Resources.배경
            Me.Height = 350
            Me.pnlDetail.Visible = True
            Me.POkEx.Location = New Point(121, 6)
            Me.pnlBase.Size = New Size(475, 340)
            Me.btn_Expand1.Visible = False
            Me.tbDetail.Visible = True
            Me.btn_Short1.Visible = True
            Me.btn_Short1.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Reverses Expand_Click, returning to height 225 with pnlBase at 215, the size SetButton
    ''' starts from. tbDetail is left visible, but its panel pnlDetail is hidden.
    ''' </summary>
    Private Sub Short_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Short1.Click
        If btn_Short1.Visible = True Then
            Me.BackgroundImage = My.Resources.Resources.메시지박스_스몰
            Me.pnlDetail.Visible = False
            Me.Height = 225
            Me.POkEx.Location = New Point(121, 6)
            Me.pnlBase.Size = New Size(475, 215)
            Me.btn_Short1.Visible = False
            Me.btn_Expand1.Visible = True
            Me.btn_Expand1.Focus()
        End If

    End Sub

    ''' <summary>
    ''' btnOpen is handled as Yes, so in the OpenSaveCancel layout Open returns Yes.
    ''' </summary>
    Private Sub Yes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Yes1.Click, btn_Yes2.Click, btnOpen.Click
        Me.DialogResult = Windows.Forms.DialogResult.Yes
    End Sub

    ''' <summary>
    ''' btnSave and btn_Hold1 return No, so Save in OpenSaveCancel and Hold in OkHold are reported
    ''' with the same value as a No button.
    ''' </summary>
    Private Sub No_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_No1.Click, btn_No2.Click, btnSave.Click, btn_Hold1.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
    End Sub

    ''' <summary>
    ''' Resets pnlBase to 475 by 215, adds the matching panel to pnlBottom at a fixed x offset (180,
    ''' 121 or 62 depending on the panel) and sets the title. It then applies msgWidth and msgHeight
    ''' and recomputes pnlMid. Call it once per form: each call adds another panel to pnlBottom, and
    ''' the centering step moves only Controls(0).
    ''' </summary>
    Sub SetButton(ByVal BoxType As MsgBoxType_enum)

        Me.pnlBase.Size = New Size(475, 215)
        Select Case BoxType
            Case MsgBoxType_enum.OKOnly
                Me.POk.Visible = True
                Me.pnlBottom.Controls.Add(Me.POk)
                Me.POk.Location = New Point(180, 6)

                Me.pnlBase.Size = New Size(475, 215)
                Me.labTitle.Text = "INFORMATION"

            Case MsgBoxType_enum.OKCancel
                Me.POkCancel.Visible = True

                Me.pnlBottom.Controls.Add(Me.POkCancel)
                Me.POkCancel.Location = New Point(121, 6)
                Me.pnlBase.Size = New Size(475, 215)
                Me.labTitle.Text = "INFORMATION"
            Case MsgBoxType_enum.RetryCancel
                Me.POkCancelRetry.Visible = True
                Me.pnlBottom.Controls.Add(Me.POkCancelRetry)
                Me.POkCancelRetry.Location = New Point(62, 6)
                Me.pnlBase.Size = New Size(475, 215)
                Me.labTitle.Text = "INFORMATION"
            Case MsgBoxType_enum.YesNo
                Me.PYesNo.Visible = True
                Me.pnlBottom.Controls.Add(Me.PYesNo)
                Me.PYesNo.Location = New Point(121, 6)
                Me.pnlBase.Size = New Size(475, 215)
                Me.labTitle.Text = "INFORMATION"
            Case MsgBoxType_enum.YesNoCancel
                Me.pnlBottom.Controls.Add(Me.PYesNoCancel)
                Me.PYesNoCancel.Visible = True
                Me.PYesNoCancel.Location = New Point(62, 6)
                Me.pnlBase.Size = New Size(475, 215)
                Me.labTitle.Text = "INFORMATION"
            Case MsgBoxType_enum.OpenSaveCancel
                Me.POpenSave.Visible = True
                Me.pnlBottom.Controls.Add(Me.POpenSave)
                Me.POpenSave.Location = New Point(62, 6)
                Me.pnlBase.Size = New Size(475, 215)
                Me.labTitle.Text = "DOWNLOAD"
            Case MsgBoxType_enum.OkHold
                Me.POkHold.Visible = True
                Me.pnlBottom.Controls.Add(Me.POkHold)
                Me.POkHold.Location = New Point(121, 6)
                Me.pnlBase.Size = New Size(475, 215)
                ' OkHold also swaps the background and makes the form 250 high, with pnlBase 10
                ' pixels shorter at 240. It adds 26 to pnlMessage's height and then docks it to
                ' fill its container.
                Me.labTitle.Text = "알림창"
                Me.BackgroundImage = My.Resources.Resources.알림창_배경
                Me.Height = 250
                Me.pnlBase.Size = New Size(475, Me.Height - 10)
                Me.pnlMid.Height = Me.pnlBase.Height - Me.labTitle.Height - Me.pnlBottom.Height
                Me.BackgroundImageLayout = ImageLayout.Stretch
                Me.pnlMessage.BringToFront()
                Me.pnlDetail.Visible = False
                Me.pnlMessage.Height = Me.pnlMessage.Height + 26
                Me.pnlMessage.Dock = DockStyle.Fill

        End Select

        '       사이즈 조정
        If msgWidth <> 0 And msgHeight = 0 Then
            ' A nonzero msgWidth or msgHeight overrides the size chosen above, and pnlBase is kept
            ' 10 pixels smaller. For example, msgWidth 600 with msgHeight 0 gives Width 600 and
            ' pnlBase.Width 590, while the height stays at the layout's value.
            Me.Width = msgWidth
            Me.pnlBase.Width = msgWidth - 10
        ElseIf msgWidth = 0 And msgHeight <> 0 Then
            Me.Height = msgHeight
            Me.pnlBase.Height = msgHeight - 10
        ElseIf msgWidth <> 0 And msgHeight <> 0 Then
            Me.Width = msgWidth
            Me.Height = msgHeight
            Me.pnlBase.Width = msgWidth - 10
            Me.pnlBase.Height = msgHeight - 10
        End If
        If msgWidth <> 0 Then
            ' When the width is overridden, the button panel is recentered horizontally.
            ' Controls(0) is taken to be that panel, so it must be the first child of pnlBottom.
            Dim TmpPnl As Panel = pnlBottom.Controls(0)
            ' The / operator yields a Double, which is converted back to Integer with banker's
            ' rounding. For example, pnlBottom 500 wide and a panel 233 wide give 250 - 116.5 =
            ' 133.5, rounded to 134.
            TmpPnl.Location = New Point((pnlBottom.Width / 2) - (TmpPnl.Width / 2), 6)
        End If
        ' pnlMid takes the height left between the title label and the bottom bar. It is
        ' recomputed here because the size override may have changed pnlBase.
        Me.pnlMid.Height = Me.pnlBase.Height - Me.labTitle.Height - Me.pnlBottom.Height
        Me.pnlMid.Padding = New System.Windows.Forms.Padding(3, 5, 3, 5)
    End Sub

    Sub SetImage(ByVal enumMessageType As MessageType_enum)
        ' Focusing labTitleName lets its PreviewKeyDown handler turn Enter or Space into the
        ' default answer.
        Me.labTitleName.Select()
        Select Case enumMessageType
            Case MessageType_enum.SELECT_OK

            Case MessageType_enum.SELECT_ERROR
            Case MessageType_enum.SAVE_OK

            Case MessageType_enum.SAVE_ERROR
            Case MessageType_enum.DELETE_OK
            Case MessageType_enum.DELETE_ERROR
            Case MessageType_enum.WORK_OK

            Case MessageType_enum.WORK_ERROR
            Case MessageType_enum.USER_DEFINE_OK

            Case MessageType_enum.USER_DEFINE_ERROR
            Case MessageType_enum.CONFIRM

            Case MessageType_enum.TYPE_CONFLICT_ERROR

            Case MessageType_enum.CONDITION_ERROR

        End Select

    End Sub

    Private Sub frmMsg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The title label copies Text at load, so the caller must set Text before the form is
        ' shown.
        labTitleName.Text = Me.Text
    End Sub

    Private Sub tbMessage_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbMessage.Enter
        ' The handler detaches itself, so focus is passed to labTitle only the first time
        ' tbMessage gains it. Later entries, such as a click into the text, stay in tbMessage.
        RemoveHandler tbMessage.Enter, AddressOf tbMessage_Enter
        labTitle.Focus()
    End Sub

    Private Sub pnlTop_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Stores the press point negated, which is the offset from the label's corner to the
        ' cursor.
        mCurrentPosition = New Point(-e.X, -e.Y)
    End Sub

    Private Sub pnlTop_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles labTitleName.MouseMove
        If e.Button = MouseButtons.Left Then
            ' Adding the stored offset to the current cursor position gives how far the cursor has
            ' moved since the press, and the form moves by that much. For example, a press at (40,
            ' 10) stores (-40, -10), and a move event at (55, 12) shifts the form by (15, 2). The
            ' label moves with the form, so the cursor is back at (40, 10) relative to it and the
            ' next event measures from there.
            Me.Location = New Point(Me.Location.X + (Me.mCurrentPosition.X + e.X), Me.Location.Y + (Me.mCurrentPosition.Y + e.Y))
        End If

        ' This raises the form's own MouseMove with coordinates relative to the label, not the
        ' form.
        MyBase.OnMouseMove(e)
    End Sub


    ''' <summary>
    ''' Shared only by the two drag handlers; MouseDown sets it before any left-button MouseMove
    ''' reads it.
    ''' </summary>
    Private mCurrentPosition As Point

End Class
