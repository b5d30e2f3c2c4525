' Builds a vertical column of image buttons on a host form from a colon-separated caption string,
' and reports which one was clicked. Btn_Create splits Caption and creates, for each row, a left
' PictureBox, a right PictureBox and a Label placed inside the right one, then wires their mouse
' events. Every part of row i carries Tag = i, so the shared handlers can find the row. Images 0,
' 1 and 2 of both ImageLists are the normal, pressed and hover looks. A click on a row, on the
' form, or on a control that was on the form at creation calls Btn_Dispose, which removes all
' rows; only a row click then raises Btn_Click.
Imports System.ComponentModel

<DefaultEvent("Btn_Click")> Public Class BtnCtl
    Inherits System.ComponentModel.Component

#Region "Member Fields"

    ''' <summary>
    ''' Object handed to Btn_Create and passed back as the sender of Btn_Click. It is stored before
    ''' the blnShow check, so a repeat call while the buttons are shown still updates it.
    ''' </summary>
    Dim senderClick As Object
    ''' <summary>
    ''' Number of rows created by the last Btn_Create; Btn_Dispose loops over exactly this many.
    ''' </summary>
    Dim intCnt As Integer
    Dim intPos As Integer
    ''' <summary>
    ''' Top-left of the first row. They stay 0 until Position, Custom_X or Custom_Y is set, even
    ''' though Position reads Btn1 by default.
    ''' </summary>
    Dim intX, intY As Integer
    ''' <summary>
    ''' Row parts indexed by the Tag value. ReDim gives each array an upper bound of intCnt, and
    ''' only indices 0 to intCnt-1 are filled.
    ''' </summary>
    Dim pb_Btn1() As PictureBox
    Dim pb_Btn2() As PictureBox
    Dim lb_Caption() As Label
    Dim lb_Text As String
    ''' <summary>
    ''' True between a successful Btn_Create and the next Btn_Dispose; it keeps both from running
    ''' twice.
    ''' </summary>
    Dim blnShow As Boolean

#End Region

#Region "Events"

    ''' <summary>
    ''' index is the zero-based position of the clicked caption in Caption, e.g. 1 for "B" in
    ''' "A:B:C".
    ''' </summary>
    Public Event Btn_Click(ByVal sender As Object, ByVal index As Integer)

#End Region

#Region "Member Fields"

    ''' <summary>
    ''' Declared WithEvents, so assigning the form in Btn_Create also hooks frm_Click to that form's
    ''' Click event.
    ''' </summary>
    Private WithEvents frm As Form
    Private strFntName As String = "Times New Roman"
    Private intFntSize As Integer = 9
    ''' <summary>
    ''' 0 means each row is sized from its caption; any other value gives every row this fixed
    ''' width.
    ''' </summary>
    Private intWidth As Integer

#End Region

#Region "Constructors"

    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        Me.New()
        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()

        '이 호출은 Component Designer에 필요합니다.
        InitializeComponent()

    End Sub

    'Component은 components 목록을 지웁니다.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components owns both ImageLists, so disposing it also releases them.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Component Designer에 필요합니다.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' il holds the 35x27 left images and il2 the 170x27 right images. Each needs at least three
    ''' images, because the handlers use indices 0, 1 and 2.
    ''' </summary>
    Friend WithEvents il As System.Windows.Forms.ImageList
    Friend WithEvents il2 As System.Windows.Forms.ImageList
    'Component Designer를 사용하여 수정할 수 있습니다.
    'Code Editor를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(BtnCtl))
        Me.il = New System.Windows.Forms.ImageList(Me.components)
        Me.il2 = New System.Windows.Forms.ImageList(Me.components)
        '
        'il
        '
        Me.il.ImageSize = New System.Drawing.Size(35, 27)
        Me.il.ImageStream = CType(resources.GetObject("il.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.il.TransparentColor = System.Drawing.Color.Transparent
        '
        'il2
        '
        Me.il2.ImageSize = New System.Drawing.Size(170, 27)
        Me.il2.ImageStream = CType(resources.GetObject("il2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.il2.TransparentColor = System.Drawing.Color.Transparent

    End Sub

#End Region

#Region "Methods"

    Public Sub Btn_Create(ByVal frmName As Form, ByVal ctl As Object)

        Try

            ' Set before the early exit, so the object reported by the next click can change
            ' without rebuilding the rows.
            senderClick = ctl

            '이미 만들어졌으면 return
            If blnShow Then Exit Sub

            frm = frmName

            ' Only the controls already on the form get Ctl_Click. The picture boxes are added
            ' later, so clicking them reaches only PB_Click.
            For index As Integer = 0 To frm.Controls.Count - 1

                AddHandler frm.Controls(index).Click, AddressOf Ctl_Click

            Next

            Dim str As String()
            Dim i, intBtnWidth As Integer

            '구분자':'로 스트링 쪼개준다.
            str = Split(lb_Text, ":")

            '문자열 없으면 카운터는 0 있으면 문자열 갯수 리턴
            If Trim(lb_Text) <> "" Then
                ' Split on an empty string still returns one element, so the Trim test is what
                ' yields zero rows. Blank or whitespace-only captions create no buttons, while
                ' "A::B" creates three rows, the middle one empty.
                intCnt = str.Length
            Else
                intCnt = 0
            End If

            '버튼 배열 생성
            ReDim pb_Btn1(intCnt)
            ReDim pb_Btn2(intCnt)
            ReDim lb_Caption(intCnt)

            '카운터만큼 실행
            For i = 0 To intCnt - 1

                '----------------------------Caption-----------------------------
                lb_Caption(i) = New Label
                lb_Caption(i).Name = "Label"
                lb_Caption(i).Tag = i
                lb_Caption(i).AutoSize = True
                lb_Caption(i).Text = str(i)
                lb_Caption(i).Font = New Font(strFntName, intFntSize)

                ' Auto width: a caption narrower than il2's 170 pixels gets a 170-wide row with
                ' the label stretched to fill it; a wider caption gets its own width plus 10. For
                ' example, a label 200 wide makes a row 210 wide.
                If intWidth = 0 Then
                    '글자가 짧으면 버튼의 넓이는 이미지 리스트의 이미지 사이즈
                    If lb_Caption(i).Width < il2.ImageSize.Width Then

                        intBtnWidth = il2.ImageSize.Width
                        lb_Caption(i).AutoSize = False
                        lb_Caption(i).Width = il2.ImageSize.Width

                        '글자가 길면 버튼의 넓이는 버튼 넓이 10을 더함(버튼과 글자사이 간격을 5씩 준다)
                    Else

                        intBtnWidth = lb_Caption(i).Width + 10

                    End If
                Else
                    lb_Caption(i).AutoSize = False
                    lb_Caption(i).Width = intWidth
                    intBtnWidth = intWidth
                End If

                '----------------------------Button1-----------------------------
                pb_Btn1(i) = New PictureBox
                pb_Btn1(i).Name = "pb_Btn1"
                pb_Btn1(i).BorderStyle = BorderStyle.None
                pb_Btn1(i).SizeMode = PictureBoxSizeMode.AutoSize
                pb_Btn1(i).Image = il.Images(0)
                frmName.Controls.Add(pb_Btn1(i))
                pb_Btn1(i).BringToFront()
                pb_Btn1(i).Tag = i

                '----------------------------Button2-----------------------------
                pb_Btn2(i) = New PictureBox
                pb_Btn2(i).Name = "pb_Btn2"
                pb_Btn2(i).BorderStyle = BorderStyle.None

                ' Repeats the width decision for the right box. AutoSize takes the image's natural
                ' 170x27, while StretchImage scales the image to intBtnWidth by 27.
                If intWidth = 0 Then
                    If lb_Caption(i).Width < il2.ImageSize.Width Then
                        pb_Btn2(i).SizeMode = PictureBoxSizeMode.AutoSize
                    Else
                        pb_Btn2(i).SizeMode = PictureBoxSizeMode.StretchImage
                        pb_Btn2(i).Width = intBtnWidth   'width
                        pb_Btn2(i).Height = il2.ImageSize.Height    'height
                    End If
                Else
                    pb_Btn2(i).SizeMode = PictureBoxSizeMode.StretchImage
                    pb_Btn2(i).Width = intBtnWidth   'width
                    pb_Btn2(i).Height = il2.ImageSize.Height    'height
                End If

                pb_Btn2(i).Image = il2.Images(0)
                frmName.Controls.Add(pb_Btn2(i))
                pb_Btn2(i).BringToFront()
                pb_Btn2(i).Tag = i

                '첫번째 버튼이면 
                If i = 0 Then
                    '지정한 위치
                    pb_Btn1(i).Left = intX
                    pb_Btn1(i).Top = intY
                    pb_Btn2(i).Left = pb_Btn1(i).Left + pb_Btn1(i).Width
                    pb_Btn2(i).Top = pb_Btn1(i).Top
                Else
                    '첫번째 버튼 이외에는
                    '지정한 위치
                    pb_Btn1(i).Left = intX
                    ' Each row sits directly below the previous one, using the left box's
                    ' auto-sized height. With Position Btn2, the rows start at tops 100, 127 and
                    ' 154, with Left 300.
                    pb_Btn1(i).Top = pb_Btn1(i - 1).Top + pb_Btn1(i).Height
                    pb_Btn2(i).Left = pb_Btn1(i).Left + pb_Btn1(i).Width
                    pb_Btn2(i).Top = pb_Btn1(i).Top
                End If

                lb_Caption(i).BackColor = System.Drawing.Color.Transparent
                lb_Caption(i).Left = 0
                ' The label is a child of pb_Btn2, so this vertically centres it in the row's
                ' coordinates; the result of / is rounded when it is stored in Top.
                lb_Caption(i).Top = (pb_Btn2(i).Height - lb_Caption(i).Height) / 2
                lb_Caption(i).TextAlign = System.Drawing.ContentAlignment.MiddleLeft
                pb_Btn2(i).Controls.Add(lb_Caption(i))
                lb_Caption(i).BringToFront()

                '----------------------------------------------------------------
                AddHandler pb_Btn1(i).Click, AddressOf PB_Click
                ' All three parts of a row share the same handlers, so pressing the text or either
                ' image changes both images of that row together.
                AddHandler pb_Btn1(i).MouseDown, AddressOf Mouse_Down
                AddHandler pb_Btn1(i).MouseUp, AddressOf Mouse_Up
                AddHandler pb_Btn1(i).MouseMove, AddressOf Mouse_Move
                AddHandler pb_Btn1(i).MouseLeave, AddressOf Mouse_Leave


                AddHandler pb_Btn2(i).Click, AddressOf PB_Click
                AddHandler pb_Btn2(i).MouseDown, AddressOf Mouse_Down
                AddHandler pb_Btn2(i).MouseUp, AddressOf Mouse_Up
                AddHandler pb_Btn2(i).MouseMove, AddressOf Mouse_Move
                AddHandler pb_Btn2(i).MouseLeave, AddressOf Mouse_Leave

                AddHandler lb_Caption(i).Click, AddressOf PB_Click
                AddHandler lb_Caption(i).MouseDown, AddressOf Mouse_Down
                AddHandler lb_Caption(i).MouseUp, AddressOf Mouse_Up
                AddHandler lb_Caption(i).MouseMove, AddressOf Mouse_Move
                AddHandler lb_Caption(i).MouseLeave, AddressOf Mouse_Leave

            Next

            ' Reached only if every row was built; an exception leaves blnShow False and the rows
            ' already created stay on the form.
            blnShow = True

        Catch ex As Exception
            MsgBox("[Btn_Create]:" & ex.Message)
        End Try

    End Sub

    Public Sub Btn_Dispose()

        Try

            '만들어져 있지 않으면 return
            If blnShow = False Then Exit Sub

            ' Runs before the buttons are disposed, so the form's list still includes the picture
            ' boxes; removing a handler that was never added has no effect.
            For index As Integer = 0 To frm.Controls.Count - 1

                RemoveHandler frm.Controls(index).Click, AddressOf Ctl_Click

            Next

            For i As Integer = 0 To intCnt - 1

                pb_Btn1(i).Image = Nothing
                pb_Btn1(i).Dispose()
                pb_Btn2(i).Image = Nothing
                pb_Btn2(i).Dispose()
                ' Each label was given its own new Font in Btn_Create, so it is kept and disposed
                ' after the label.
                Dim fnt As Font = lb_Caption(i).Font
                lb_Caption(i).Dispose()
                fnt.Dispose()
            Next

            blnShow = False

        Catch ex As Exception

            MsgBox("[Btn_Dispose]:" & ex.Message)

        End Try

    End Sub

    Private Sub Mouse_Down(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Try
            ' sender.tag is resolved late-bound, so the same handler serves the label and both
            ' picture boxes of a row.
            pb_Btn1(sender.tag).Image = il.Images(1)
            pb_Btn2(sender.tag).Image = il2.Images(1)
        Catch ex As Exception
            MsgBox("[Mouse_Down]:" & ex.Message)
        End Try

    End Sub

    Private Sub Mouse_Up(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Try

            ' With no container (the parameterless constructor), the pressed image is not reset
            ' here; it stays until Mouse_Move or Mouse_Leave replaces it.
            If IsNothing(Me.Container) Then Exit Sub
            If DesignMode = True Then Exit Sub

            pb_Btn1(sender.tag).Image = il.Images(0)
            pb_Btn2(sender.tag).Image = il2.Images(0)
        Catch ex As Exception
            MsgBox("[Mouse_Up]:" & ex.Message)
        End Try

    End Sub

    Private Sub Mouse_Move(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Try

            ' While the left button is held, the hover image is not applied, so a pressed row
            ' keeps its pressed look during a drag.
            If Control.MouseButtons = MouseButtons.Left Then Exit Sub

            pb_Btn1(sender.tag).Image = il.Images(2)
            pb_Btn2(sender.tag).Image = il2.Images(2)

        Catch ex As Exception
            MsgBox("[Mouse_Move]:" & ex.Message)
        End Try

    End Sub

    Private Sub Mouse_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            pb_Btn1(sender.tag).Image = il.Images(0)
            pb_Btn2(sender.tag).Image = il2.Images(0)

        Catch ex As Exception
            MsgBox("[Mouse_Leave]:" & ex.Message)
        End Try

    End Sub

    Private Sub PB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            ' The rows are removed before the event is raised, so a Btn_Click handler can call
            ' Btn_Create again; blnShow is already False at that point.
            Btn_Dispose()
            RaiseEvent Btn_Click(senderClick, sender.tag)
        Catch ex As Exception
            MsgBox("[PB_Click]:" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' A click on empty form area dismisses the buttons without raising Btn_Click.
    ''' </summary>
    Private Sub frm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles frm.Click
        Btn_Dispose()
    End Sub

    Private Sub Ctl_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Btn_Dispose()
    End Sub

#End Region

#Region "Properties"

#Region "Enumrations"

    Public Enum Btn_Pos
        Btn1 = 0
        Btn2 = 1
        Btn3 = 2
        Btn4 = 3
        CustomPos = 4
        ''' <summary>
        ''' An alias of Btn1, so selecting it places the column at (100, 100).
        ''' </summary>
        Btn_Left = Btn1     ' 왼쪽 (X = 100, Y = 100)
    End Enum

#End Region

    <Description("버튼이 표시 될 위치를 지정합니다." & ControlChars.CrLf & _
                "CustomPos일 경우 X, Y Property를 사용하여 위치를 지정합니다."), _
    RefreshProperties(RefreshProperties.All)> _
    Public Property Position() As Btn_Pos

        Get
            Try
                Return intPos
            Catch ex As Exception
                MsgBox("[Position_Get]:" & ex.Message)
            End Try

        End Get
        Set(ByVal Value As Btn_Pos)
            Try
                intPos = Value
                ' Cases 0 to 3 pick preset columns 200 pixels apart at Y = 100. CustomPos (4)
                ' keeps whatever intX and intY already hold.
                Select Case intPos
                    Case 0
                        intX = 100
                        intY = 100
                    Case 1
                        intX = 300
                        intY = 100
                    Case 2
                        intX = 500
                        intY = 100
                    Case 3
                        intX = 700
                        intY = 100
                End Select
            Catch ex As Exception
                MsgBox("[Position_Set]:" & ex.Message)
            End Try

        End Set

    End Property

    <Description("Position이 Custom일 경우 X좌표를 지정합니다."), _
    RefreshProperties(RefreshProperties.All)> _
    Public Property Custom_X() As Integer

        Get
            Try
                Return intX
            Catch ex As Exception
                MsgBox("[Custom_X_Get]:" & ex.Message)
            End Try

        End Get
        Set(ByVal Value As Integer)
            Try
                intX = Value
                ' Changing either coordinate switches Position to CustomPos. Setting Position to a
                ' preset afterwards overwrites both coordinates.
                intPos = 4
            Catch ex As Exception
                MsgBox("[Custom_X_Set]:" & ex.Message)
            End Try

        End Set

    End Property

    <Description("Position이 Custom일 경우 Y좌표를 지정합니다."), _
    RefreshProperties(RefreshProperties.All)> _
    Public Property Custom_Y() As Integer

        Get
            Try
                Return intY
            Catch ex As Exception
                MsgBox("[Custom_Y_Get]:" & ex.Message)
            End Try

        End Get
        Set(ByVal Value As Integer)
            Try
                intY = Value
                intPos = 4
            Catch ex As Exception
                MsgBox("[Custom_Y_Set]:" & ex.Message)
            End Try

        End Set

    End Property

    <Description("Control의 Width를 지정합니다."), _
    RefreshProperties(RefreshProperties.All)> _
    Public Property Width() As Integer

        Get
            Try
                Return intWidth
            Catch ex As Exception
                MsgBox("[Width_Get]:" & ex.Message)
            End Try

        End Get
        Set(ByVal Value As Integer)
            Try
                intWidth = Value
            Catch ex As Exception
                MsgBox("[Width_Set]:" & ex.Message)
            End Try

        End Set

    End Property

    ''' <summary>
    ''' Read only by Btn_Create, so changing it while the buttons are shown has no effect until they
    ''' are rebuilt.
    ''' </summary>
    <Description("버튼의 Caption을 구분자':'를 사용하여 지정합니다." & ControlChars.CrLf & _
                "Ex) 버튼1:버튼2:버튼3")> _
    Public Property Caption() As String

        Get
            Try
                Return lb_Text
            Catch ex As Exception
                MsgBox("[Caption_Get]:" & ex.Message)
            End Try

        End Get
        Set(ByVal Value As String)
            Try
                lb_Text = Value
            Catch ex As Exception
                MsgBox("[Caption_Set]:" & ex.Message)
            End Try

        End Set

    End Property

    ''' <summary>
    ''' FntConverter supplies the designer's drop-down list of installed font families. The name is
    ''' used only when Btn_Create builds each label's Font.
    ''' </summary>
    <Description("버튼의 텍스트를 표시하는데 사용되는 Font를 지정합니다."), _
    TypeConverter(GetType(FntConverter)), _
    DefaultValue("Times New Roman")> _
    Public Property FontName() As String

        Get
            Try
                Return strFntName
            Catch ex As Exception
                MsgBox("[FontName_Get]:" & ex.Message)
            End Try

        End Get
        Set(ByVal Value As String)
            Try
                strFntName = Value
            Catch ex As Exception
                MsgBox("[FontName_Set]:" & ex.Message)
            End Try

        End Set

    End Property

    <Description("버튼의 텍스트를 표시하는데 사용되는 FontSize를 지정합니다."), _
    DefaultValue(9)> _
    Public Property FontSize() As Integer

        Get
            Try
                Return intFntSize
            Catch ex As Exception
                MsgBox("[FontSize_Get]:" & ex.Message)
            End Try

        End Get
        Set(ByVal Value As Integer)
            Try
                intFntSize = Value
            Catch ex As Exception
                MsgBox("[FontSize_Set]:" & ex.Message)
            End Try

        End Set

    End Property
#End Region

End Class

#Region "FntConverter"

''' <summary>
''' Type converter for FontName: it lists the installed font families as standard values and passes
''' strings through unchanged.
''' </summary>
Public Class FntConverter
    Inherits System.ComponentModel.TypeConverter

#Region "Properties"

    Private FntNames As New ArrayList

#End Region

#Region "Constructor"

    Public Sub New()
        Try
            ' The list is collected once per converter instance, when it is constructed.
            For Each ffamily As FontFamily In System.Drawing.FontFamily.Families
                FntNames.Add(ffamily.Name)
            Next
        Catch ex As Exception
            MsgBox("[FntConverter_New]:" & ex.Message)
        End Try

    End Sub


#End Region

#Region "Methods"

    ''' <summary>
    ''' Returning True makes the property grid show the font list as a drop-down.
    ''' GetStandardValuesExclusive is not overridden, so typed names outside the list are still
    ''' accepted.
    ''' </summary>
    Public Overrides Function GetStandardValuesSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean

        Return True

    End Function

    Public Overrides Function GetStandardValues(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.ComponentModel.TypeConverter.StandardValuesCollection

        Dim stdValues As New StandardValuesCollection(FntNames)
        Return stdValues

    End Function

    Public Overrides Function CanConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal sourceType As System.Type) As Boolean

        If sourceType Is GetType(String) Then Return True
        Return MyBase.CanConvertFrom(context, sourceType)

    End Function

    ''' <summary>
    ''' Strings are returned as they are, with no check against the font list; other types go to the
    ''' base converter.
    ''' </summary>
    Public Overrides Function ConvertFrom(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal culture As System.Globalization.CultureInfo, ByVal value As Object) As Object

        If TypeOf value Is String Then Return value
        Return MyBase.ConvertFrom(context, culture, value)

    End Function

#End Region

End Class

#End Region
