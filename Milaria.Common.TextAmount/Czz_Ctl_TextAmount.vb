' Provides a numeric amount text box that filters keystrokes, groups digits with thousands
' separators while typing and cuts decimals to DecimalPosition. KeyPress decides which characters
' pass, and KeyUp then rebuilds the text through sbTextAmount_Comma after digit, Backspace or
' Delete keys. Leave repeats the trim and grouping once focus goes. NumericValue and NumericText
' convert between the shown text and plain numbers through GlobalLibrary's AmtCommaAdd and
' AmtCommaMinus. While a point is in the text, MaxLength is one higher: KeyPress raises it and
' sbTextChanged lowers it again, with _boolPointCounted tracking the state between them.
Imports _01_Czz_GlobalMessage

Public Class Czz_Ctl_TextAmount

    Const ucME As String = "@Milaria.Forms.Czz_Ctl_TextAmount]"

    Sub New()
        '-- 초기값 설정.
        _dblNumericValue = 0
        ' The default limit counts commas, the minus sign and the point, as well as digits.
        _intMaxLength = 18
        _intDecimalPosition = 0                       '-- 0=정수, >0=소수자리수
        _boolThousandCharacter = True

        InitializeComponent()
        ' sbTextChanged is attached only after InitializeComponent, so designer setup runs without
        ' it.
        AddHandler Me.TextChanged, AddressOf sbTextChanged
    End Sub
    '================================================
    '-- Class Property
    '================================================

    Public Property DecimalPosition() As Integer
        Get
            Return _intDecimalPosition
        End Get
        Set(ByVal Value As Integer)
            ' A negative setting becomes 0; for example, -1 gives integer-only input.
            If Value < 0 Then                         '0=정수. >0=소수자리수.
                _intDecimalPosition = 0
            Else
                _intDecimalPosition = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Decides whether a blank box is allowed: it governs the Space key, the Leave fallback, the
    ''' empty-text replacement and the NumericValue error fallback.
    ''' </summary>
    <System.ComponentModel.DefaultValue(False)> _
    Public Property EnableEmptyValue() As Boolean
        Get
            Return _EnableEmptyValue
        End Get
        Set(ByVal Value As Boolean)
            _EnableEmptyValue = Value
        End Set
    End Property
    <System.ComponentModel.DefaultValue(True)> _
    Public Property ThousandCharacter() As Boolean
        Get
            Return _boolThousandCharacter
        End Get
        Set(ByVal Value As Boolean)
            _boolThousandCharacter = Value
        End Set
    End Property

#Region " NumericValue Property/Text "
    <System.ComponentModel.DefaultValue(0)> _
    Public Property NumericValue() As Double
        Get

            Try
                ' Text that is not numeric skips this Return and the getter yields the Double
                ' default 0.
                If IsNumeric(Me.Text) Then
                    Return Milaria.Library.GlobalLibrary.AmtCommaMinus(Me.Text)
                End If
            Catch ex As Exception
                ' On a conversion error the text itself is reset, which raises TextChanged again.
                If (EnableEmptyValue = False) Then Me.Text = "0" Else Me.Text = ""
                Return 0
            End Try
        End Get
        Set(ByVal Value As Double)
            If CStr(Value) = "" Then Value = 0
            ' The setter groups the whole value with AmtCommaAdd, decimals included, and does not
            ' cut them to DecimalPosition.
            If _boolThousandCharacter Then
                Me.Text = Milaria.Library.GlobalLibrary.AmtCommaAdd(Value)       '1,000 단위.
            Else
                Me.Text = Value
            End If
        End Set
    End Property

    <System.ComponentModel.DefaultValue("0")> _
    Public Property NumericText() As String
        Get
            ' An empty box reads as "0"; any other text goes through AmtCommaMinus and is returned
            ' as a string.
            If Me.Text <> "" Then
                Return Milaria.Library.GlobalLibrary.AmtCommaMinus(Me.Text)
            Else
                Return "0"
            End If
        End Get
        Set(ByVal Value As String)

            ' Blank or all-space input is stored as "0".
            If Trim(Value) = "" Then Value = "0"
            If _boolThousandCharacter Then
                Me.Text = Milaria.Library.GlobalLibrary.AmtCommaAdd(Value) '1,000단위.
            Else
                Me.Text = Value
            End If
        End Set
    End Property

#End Region

    '================================================
    '
    '   Events.
    '
    '================================================
#Region " Events "
    Private Sub Czz_Ctl_TextAmount_Click(ByVal sender As Object, _
                                         ByVal e As System.EventArgs) Handles MyBase.Click
        ' Clicking with nothing selected, or with only "0" selected, selects the whole text so the
        ' next key replaces it.
        If Me.SelectionLength = 0 Or Me.SelectedText = "0" Then
            Me.SelectionStart = 0
            Me.SelectionLength = Me.Text.Length
        End If
    End Sub
    '-----------------------------------------------
    '   키설정.
    '-----------------------------------------------
    Private Sub Czz_Ctl_TextAmount_KeyPress(ByVal sender As Object, _
                                            ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                                            Handles MyBase.KeyPress

        ' Works on the character code, so the cases below match characters and not key codes.
        Dim iKeyAscii As Integer = Asc(e.KeyChar)
        Try
            Select Case iKeyAscii
                Case 48 To 57               '0~9.
                    ' A digit is refused once the text reaches MaxLength minus the decimal places
                    ' (MaxLength once a point is present), unless the whole text is selected and
                    ' is about to be replaced. Commas and the minus sign count toward the length:
                    ' with 18 and 2 decimals, the limit is 16 characters.
                    If Me.TextLength >= Me.MaxLength - If(InStr(Me.Text, ".") <> 0, 0, _intDecimalPosition) And (Me.SelectedText.Length <> Me.Text.Length) Then
                        iKeyAscii = 0
                    End If

                Case 8                      'Backspace.
                    ' A counted point removed here gives its place back in sbTextChanged.
                    ' Backspace leaves without setting Handled, so the key always passes through.
                    Exit Sub

                ' Enter is passed through unchanged.
                Case 13                     'Enter.

                Case 45                     'Number '-'...
                    ' A second minus is refused unless the whole text is selected and will be
                    ' replaced; a minus typed away from the start is dropped later by
                    ' sbTextAmount_Comma.
                    If InStr(Me.Text, "-") <> 0 Then
                        If Me.SelectedText.Length <> Me.Text.Length Then
                            iKeyAscii = 0
                        End If
                    End If

                Case 46                     'Number '.'...
                    ' A point is accepted only when decimals are allowed and none is present yet;
                    ' MaxLength grows by one to make room for it, e.g. from 18 to 19.
                    If _intDecimalPosition > 0 Then
                        If InStr(Me.Text, ".") <> 0 Then
                            iKeyAscii = 0
                        Else : MaxLength = MaxLength + 1 : _boolPointCounted = True
                        End If
                    Else
                        iKeyAscii = 0
                    End If

                Case 32                       'Space.
                    ' Space passes only when blank values are allowed; Keys.Space equals 32, so
                    ' the code stays nonzero.
                    If _EnableEmptyValue = False Then
                        iKeyAscii = 0
                    Else
                        iKeyAscii = Keys.Space
                    End If

                Case 3, 22                  'Ctrl+c, v.
                ' All other characters are refused, including other control characters such as
                ' Ctrl+X (24).
                Case Else
                    iKeyAscii = 0
            End Select
            _SelectionStart = Me.SelectionStart
            ' Zero marks a refused key; setting Handled keeps it out of the text.
            If iKeyAscii = 0 Then
                e.Handled = True
            Else
                e.Handled = False
            End If
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[Czz_Ctl_TextAmount_KeyPress" & ucME)
        End Try
    End Sub
    '-----------------------------------------------
    '   콤마 값 입력.
    '-----------------------------------------------
    Private Sub Czz_Ctl_TextAmount_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        ' Key value 229 is what Windows reports while an IME handles the key, so the text is
        ' selected here much as Click does.
        If ((e.KeyValue = 229) AndAlso (Me.SelectionLength = 0 Or Me.SelectedText = "0")) Then
            Me.SelectionLength = Me.Text.Length
        End If

        ' Top-row digits (48-57), keypad digits (96-105), Backspace (8) and Delete (46) trigger
        ' regrouping; a typed point is only regrouped with the next digit.
        If (e.KeyValue >= 48 And e.KeyValue <= 57) Or
           (e.KeyValue >= 96 And e.KeyValue <= 105) Or
            e.KeyValue = 8 Or e.KeyValue = 46 Then      '0~9 숫자 입력시.
            sbTextAmount_Comma(e.KeyValue)
        End If
    End Sub
    '-----------------------------------------------
    '   콤마 값 입력 Routine.
    '-----------------------------------------------
    Private Sub sbTextAmount_Comma(ByVal sKey As Integer)
        Try
            Dim strTemp As String, iCurPos As Integer, boolMinus As Boolean

            ' Read-only boxes are never reformatted.
            If Me.ReadOnly = True Then
                Exit Sub
            End If

            iCurPos = Me.TextLength
            ' Text of one character or less is left as it is, and only the caret moves to the end.
            If Me.Text.Length > 1 Then
                If Me.Text = "--" Then Me.Text = "-"

                ' Only a leading minus survives: "-12-3" becomes "-123", and "12-3" becomes "123".
                If Me.Text.Substring(0, 1) = "-" Then
                    strTemp = Replace(Me.Text, "-", "")
                    strTemp = "-" & strTemp
                    boolMinus = True
                Else
                    strTemp = Replace(Me.Text, "-", "")
                    boolMinus = False
                End If
            Else
                Me.SelectionStart = Me.TextLength
                Exit Sub
            End If
            '-- 실수일 경우.
            Dim FNum As String
            Dim PNum As String
            Dim IntNum As String


            ' Extra decimals are cut here: "-12345.678" with two places has its point at 7, so Mid
            ' keeps 9 characters, "-12345.67".
            If _intDecimalPosition > 0 And InStr(strTemp, ".") > 0 Then
                IntNum = Mid(strTemp, 1, InStr(strTemp, ".") + _intDecimalPosition)
            Else
                IntNum = Replace(strTemp, ",", "")
            End If

            FNum = "" : PNum = "" : strTemp = ""
            If _boolThousandCharacter Then
                If Trim(IntNum) <> "" Then
                    ' For a negative value, the minus is removed, the integer part "12345" is
                    ' grouped, ".67" is appended and the minus is put back in front.
                    If boolMinus Then
                        strTemp = Replace(IntNum, "-", "")
                        If DecimalPosition <> 0 And InStr(strTemp, ".") > 0 Then
                            FNum = Mid(strTemp, 1, InStr(strTemp, ".") - 1)
                            PNum = Mid(strTemp, InStr(strTemp, "."), strTemp.Length)
                            strTemp = Milaria.Library.GlobalLibrary.AmtCommaAdd(FNum)      '1,000단위.
                            strTemp = strTemp & PNum
                        Else
                            strTemp = Milaria.Library.GlobalLibrary.AmtCommaAdd(strTemp)   '1,000단위.
                        End If
                        Me.Text = "-" & strTemp
                    Else
                        strTemp = IntNum
                        If DecimalPosition <> 0 And InStr(strTemp, ".") > 0 Then
                            FNum = Mid(strTemp, 1, InStr(strTemp, ".") - 1)
                            PNum = Mid(strTemp, InStr(strTemp, "."), strTemp.Length)
                            Me.Text = Milaria.Library.GlobalLibrary.AmtCommaAdd(FNum) & PNum  '1,000단위.
                        Else
                            Me.Text = Milaria.Library.GlobalLibrary.AmtCommaAdd(IntNum)       '1,000단위.
                        End If

                    End If
                Else
                    ' A blank result becomes "0" here whatever EnableEmptyValue says.
                    Me.Text = "0"
                End If
            Else
                ' Without grouping, the text keeps the cut decimals, and commas are stripped only
                ' when no point is present.
                Me.Text = IntNum
            End If
            iCurPos = TextLength - iCurPos
            ' _dblNumericValue holds 0 from the constructor, so this compares the current value
            ' against 0.
            If _dblNumericValue <> Me.NumericValue Then
                Me.Modified = True

            End If

            ' Grouping shifts character positions, so the caret is always put at the end, even
            ' after an edit in the middle.
            Me.SelectionStart = Me.TextLength
        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[sbTextAmount_Comma" & ucME)
        End Try
    End Sub
    '-----------------------------------------------
    '   Leave Event.
    '-----------------------------------------------
    Private Sub Czz_Ctl_TextAmount_Leave(ByVal sender As Object, _
                                         ByVal e As System.EventArgs) Handles MyBase.Leave
        ' Leave cuts decimals and regroups the whole text, so a value set or pasted without typing
        ' is also normalised.
        Dim strTemp As String
        If Me.ReadOnly Then Exit Sub

        '-- 소수가 있으면 잘라준다.
        If _intDecimalPosition > 0 And InStr(Me.Text, ".") > 0 Then
            strTemp = Mid(Me.Text, 1, InStr(Me.Text, ".") + _intDecimalPosition)
        Else
            strTemp = Me.Text
        End If
        If _boolThousandCharacter Then                      '1,000 단위.
            ' A lone "-" or blank text falls back to "0", or to "" when blank values are allowed.
            If Trim(strTemp) <> "" And Trim(strTemp) <> "-" Then

                Me.Text = Milaria.Library.GlobalLibrary.AmtCommaAdd(strTemp) '1,000단위.

            Else
                If _EnableEmptyValue = False Then
                    Me.Text = "0"
                Else : Me.Text = ""

                End If
            End If
        Else
            ' Without grouping, the text is only cut to DecimalPosition, and blank text stays
            ' blank.
            Me.Text = strTemp
        End If

        If _dblNumericValue <> Me.NumericValue Then
            Me.Modified = True
        End If
    End Sub
    '-----------------------------------------------
    '   Enter Event.
    '-----------------------------------------------
    Private Sub Czz_Ctl_TextAmount_Enter(ByVal sender As Object, _
                                         ByVal e As System.EventArgs) Handles MyBase.Enter
    End Sub
    '-----------------------------------------------
    '   MAXLENGTH 값을 처리하기위해.
    '-----------------------------------------------
    Public Overrides Property MaxLength() As Integer
        Get
            ' The setter stores the value only in _intMaxLength and does not pass it to the base
            ' class, so typed digits are limited by the KeyPress check.
            Return _intMaxLength
        End Get
        Set(ByVal Value As Integer)
            _intMaxLength = Value
        End Set
    End Property
#End Region


    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        Try
            ' Both branches do the same thing: they raise TextChanged and set Modified on every
            ' change, and reading NumericValue may reset the text on error.
            If _dblNumericValue <> Me.NumericValue Then
                MyBase.OnTextChanged(e)
                Me.Modified = True
            Else
                MyBase.OnTextChanged(e)
                Me.Modified = True
            End If

        Catch ex As Exception
            Czz_Ctl_Message.DisplayMsg(ex, "[OnTextChanged" & ucME)
        End Try
    End Sub

    Private Sub Czz_Ctl_TextAmount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.TextChanged
        ' An empty text is replaced at once by "0" unless EnableEmptyValue is set. The nested
        ' TextChanged then sees "0" and stops.
        If sender.Text = "" AndAlso Not _EnableEmptyValue Then
            ' MyBase.OnTextChanged raises TextChanged once more for the replaced text, and
            ' Modified is set directly.
            sender.Text = 0
            MyBase.OnTextChanged(e)
            Modified = True
        End If
    End Sub

    Protected Sub sbTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Runs on every text change, programmatic ones included, so deleting or overwriting the
        ' point gives back the extra place, e.g. 19 back to 18.
        If _boolPointCounted AndAlso InStr(Me.Text, ".") = 0 Then
            _boolPointCounted = False
            MaxLength = MaxLength - 1
        End If
    End Sub
#Region " GotFocus / LostFocus "
    '-----------------------------------------------
    '   GotFocus Event.
    '-----------------------------------------------
    Private Sub Czz_Ctl_TextAmount_GotFocus(ByVal sender As Object, _
                                            ByVal e As System.EventArgs) Handles MyBase.GotFocus
        ' Apart from this read-only check, GotFocus does nothing.
        If Me.ReadOnly Then Exit Sub

    End Sub
    '-----------------------------------------------
    '   LostFocus Event.
    '-----------------------------------------------
    Private Sub Czz_Ctl_TextAmount_LostFocus(ByVal sender As Object, _
                                             ByVal e As System.EventArgs) Handles MyBase.LostFocus
        If Me.ReadOnly Then Exit Sub

        ' Losing focus restores the white background on editable boxes.
        Me.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)

    End Sub
#End Region

    Private Sub Czz_Ctl_TextAmount_ReadOnlyChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReadOnlyChanged
        ' Read-only boxes take the shared read-only colour; editable boxes return to white.
        If Me.ReadOnly = False Then
            Me.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Else
            Me.BackColor = Milaria.Library.MilariaColor.ControlReadonlyColor
        End If
    End Sub


    Private Sub Czz_Ctl_TextAmount_KeyDown(ByVal sender As Object, _
                                                ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' Any key other than digits, Backspace and Delete switches the IME to Alpha before
        ' KeyPress filters the character.
        If (e.KeyValue >= 48) And (e.KeyValue <= 57) Or
             (e.KeyValue >= 96 And e.KeyValue <= 105) Or
             e.KeyValue = 8 Or e.KeyValue = 46 Then
        Else
            Me.ImeMode = System.Windows.Forms.ImeMode.Alpha
        End If

    End Sub

    Dim _dblNumericValue As Double
    Dim _intMaxLength As Integer
    Dim _intDecimalPosition As Integer
    Dim _boolThousandCharacter As Boolean
    ''' <summary>
    ''' Set in KeyPress from the caret position before each key is applied.
    ''' </summary>
    Dim _SelectionStart As Integer
    Dim _EnableEmptyValue As Boolean
    ''' <summary>
    ''' True from an accepted point keystroke until a text change leaves no point; it keeps
    ''' MaxLength raised by exactly one.
    ''' </summary>
    Dim _boolPointCounted As Boolean

End Class
