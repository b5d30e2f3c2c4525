
''' <summary>
''' Turns the date selected on a CalendarNewForm into text in one of three layouts (year-month-day,
''' year-month or year), joined by a hyphen, a slash, a point or nothing. FormatProcess passes its
''' arguments to Format, which first picks the delimiter branch and then the layout. For the two
''' longer layouts, Format calls DateSetting, which has GetDateSelected copy the selection's parts
''' into the YYYY, MM and DD fields and then pads them with LenCheck. Format reads those fields
''' right after DateSetting returns, so they are scratch state that each call overwrites. The text
''' goes back to the caller through the ByRef mdatevalue argument.
''' </summary>
Public Class DataFormatNewEum

    Dim mDataFormat_Deliminate As DateFormat_Deliminate_enum = DateFormat_Deliminate_enum.Hyphen

    ''' <summary>
    ''' Delimiter codes that callers pass as strings: "0" means no delimiter, "1" a hyphen, "2" a
    ''' slash and "3" a point. Format compares the string against these values, so a string like "1"
    ''' matches Hyphen.
    ''' </summary>
    Private Enum DateFormat_Deliminate_enum
        None = 0
        Hyphen = 1
        Slash = 2
        Point = 3
    End Enum

    Dim mDateFormat As DateFormat_enum = DateFormat_enum.YYYY_MM_DD

    ''' <summary>
    ''' Layout codes that callers pass as strings: "0" gives year-month-day, "1" gives year-month
    ''' and "2" gives the year only.
    ''' </summary>
    Private Enum DateFormat_enum
        YYYY_MM_DD = 0
        YYYY_MM = 1
        YYYY = 2
    End Enum

    ''' <summary>
    ''' Its values 0 and 1 must keep matching DateFormat_enum.YYYY_MM_DD and YYYY_MM, because
    ''' DateSetting and GetDateSelected test a DateSetting_enum argument against DateFormat_enum
    ''' cases. Renumbering either enum would make those Select blocks match nothing.
    ''' </summary>
    Private Enum DateSetting_enum
        YYYY_MM_DD = 0
        YYYY_MM = 1
    End Enum

    ''' <summary>
    ''' Text parts of the current selection, filled by GetDateSelected and padded by DateSetting. DD
    ''' is not refreshed in year-month mode, but Format does not read it there.
    ''' </summary>
    Dim YYYY As String
    Dim MM As String
    Dim DD As String


    ''' <summary>
    ''' mdatevalue is overwritten only when both codes match a known value. An unknown delimiter or
    ''' layout code leaves the caller's value untouched.
    ''' </summary>
    Public Sub FormatProcess(ByRef oform As CalendarNewForm, ByRef mdatevalue As String, ByVal mDataFormat_Deliminate As String, ByVal mDateFormat As String)

        Format(oform, mdatevalue, mDataFormat_Deliminate, mDateFormat)

    End Sub

    ''' <summary>
    ''' The four delimiter branches differ only in the separator string. For example, with delimiter
    ''' "2", layout "0", month 3 and day 5, the result is the year digits followed by "/03/05".
    ''' </summary>
    Private Sub Format(ByRef oform As CalendarNewForm, ByRef mdatevalue As String, ByVal mDataFormat_Deliminate As String, ByVal mDateFormat As String)

        If mDataFormat_Deliminate = DateFormat_Deliminate_enum.Hyphen Then

            Select Case mDateFormat

                Case DateFormat_enum.YYYY_MM_DD

                    DateSetting(oform, DateSetting_enum.YYYY_MM_DD)

                    mdatevalue = YYYY & "-" & MM & "-" & DD

                Case DateFormat_enum.YYYY_MM

                    DateSetting(oform, DateSetting_enum.YYYY_MM)

                    mdatevalue = YYYY & "-" & MM

                ' Year-only output skips DateSetting and LenCheck and reads the year directly, so
                ' it is never padded.
                Case DateFormat_enum.YYYY

                    mdatevalue = oform.SelectionStart.Year.ToString

            End Select


        ElseIf mDataFormat_Deliminate = DateFormat_Deliminate_enum.Slash Then

            Select Case mDateFormat

                Case DateFormat_enum.YYYY_MM_DD

                    DateSetting(oform, DateSetting_enum.YYYY_MM_DD)

                    mdatevalue = YYYY & "/" & MM & "/" & DD

                Case DateFormat_enum.YYYY_MM

                    DateSetting(oform, DateSetting_enum.YYYY_MM)

                    mdatevalue = YYYY & "/" & MM

                Case DateFormat_enum.YYYY

                    mdatevalue = oform.SelectionStart.Year.ToString

            End Select


        ElseIf mDataFormat_Deliminate = DateFormat_Deliminate_enum.None Then

            Select Case mDateFormat

                Case DateFormat_enum.YYYY_MM_DD

                    DateSetting(oform, DateSetting_enum.YYYY_MM_DD)

                    mdatevalue = YYYY & MM & DD

                Case DateFormat_enum.YYYY_MM

                    DateSetting(oform, DateSetting_enum.YYYY_MM)

                    mdatevalue = YYYY & MM

                Case DateFormat_enum.YYYY

                    mdatevalue = oform.SelectionStart.Year.ToString

            End Select

        ElseIf mDataFormat_Deliminate = DateFormat_Deliminate_enum.Point Then

            Select Case mDateFormat

                Case DateFormat_enum.YYYY_MM_DD

                    DateSetting(oform, DateSetting_enum.YYYY_MM_DD)

                    mdatevalue = YYYY & "." & MM & "." & DD

                Case DateFormat_enum.YYYY_MM

                    DateSetting(oform, DateSetting_enum.YYYY_MM)

                    mdatevalue = YYYY & "." & MM

                Case DateFormat_enum.YYYY

                    mdatevalue = oform.SelectionStart.Year.ToString

            End Select


        End If


    End Sub

    ''' <summary>
    ''' Adds a leading zero only to one-character text, so "7" becomes "07" while "12" stays as it
    ''' is. Month and day never exceed two digits, so this gives a fixed two-digit width.
    ''' </summary>
    Private Function LenCheck(ByVal str As String) As String
        If str.Length = 1 Then
            str = "0" & str
        End If

        Return str
    End Function

    ''' <summary>
    ''' Month and day come from Integer.ToString and are therefore unpadded. DateSetting pads them
    ''' after this call returns.
    ''' </summary>
    Private Sub GetDateSelected(ByRef oform As CalendarNewForm, ByVal str As String)
        Select Case str

            Case DateFormat_enum.YYYY_MM_DD

                YYYY = oform.SelectionStart.Year.ToString

                MM = oform.SelectionStart.Month.ToString

                DD = oform.SelectionStart.Day.ToString

            Case DateFormat_enum.YYYY_MM

                YYYY = oform.SelectionStart.Year.ToString

                MM = oform.SelectionStart.Month.ToString

        End Select
    End Sub

    ''' <summary>
    ''' Called by Format before it joins the fields. In the year-month case only MM is padded,
    ''' because DD is neither refreshed nor used.
    ''' </summary>
    Private Sub DateSetting(ByRef oform As CalendarNewForm, ByVal str As String)


        Select Case str

            Case DateFormat_enum.YYYY_MM_DD

                GetDateSelected(oform, DateSetting_enum.YYYY_MM_DD)

                MM = LenCheck(MM)
                DD = LenCheck(DD)

            Case DateFormat_enum.YYYY_MM

                GetDateSelected(oform, DateSetting_enum.YYYY_MM)
                MM = LenCheck(MM)

        End Select

    End Sub
End Class


''' <summary>
''' Does the same formatting as DataFormatNewEum, but reads the selection from the monthCalendar1
''' control of a CalendarForm instead of from the form itself. Any change to the rules in one class
''' has to be made in both classes.
''' </summary>
Public Class DataFormatEum


    Private Enum DateFormat_Deliminate_enum
        None = 0
        Hyphen = 1
        Slash = 2
        Point = 3
    End Enum

    Private Enum DateFormat_enum
        YYYY_MM_DD = 0
        YYYY_MM = 1
        YYYY = 2
    End Enum

    ''' <summary>
    ''' As in the other class, these values must stay equal to the matching DateFormat_enum values,
    ''' because DateSetting and GetDateSelected compare across the two enums.
    ''' </summary>
    Private Enum DateSetting_enum
        YYYY_MM_DD = 0
        YYYY_MM = 1
    End Enum

    ''' <summary>
    ''' Scratch fields shared by Format, DateSetting and GetDateSelected within one call. Each
    ''' format request rewrites them before Format reads them.
    ''' </summary>
    Dim YYYY As String
    Dim MM As String
    Dim DD As String
    Dim mDataFormat_Deliminate As String = DateFormat_Deliminate_enum.Hyphen
    Dim mDateFormat As String = DateFormat_enum.YYYY_MM_DD


    Public Sub FormatProcess(ByRef oform As CalendarForm, ByRef mdatevalue As String, ByVal mDataFormat_Deliminate As String, ByVal mDateFormat As String)

        Format(oform, mdatevalue, mDataFormat_Deliminate, mDateFormat)

    End Sub

    ''' <summary>
    ''' Both codes arrive as strings and are compared with enum values. Under the language's loose
    ''' conversion, a code that is not numeric fails when it is converted for the comparison.
    ''' </summary>
    Private Sub Format(ByRef oform As CalendarForm, ByRef mdatevalue As String, ByVal mDataFormat_Deliminate As String, ByVal mDateFormat As String)

        If mDataFormat_Deliminate = DateFormat_Deliminate_enum.Hyphen Then

            Select Case mDateFormat

                Case DateFormat_enum.YYYY_MM_DD

                    DateSetting(oform, DateSetting_enum.YYYY_MM_DD)

                    mdatevalue = YYYY & "-" & MM & "-" & DD

                Case DateFormat_enum.YYYY_MM

                    DateSetting(oform, DateSetting_enum.YYYY_MM)

                    mdatevalue = YYYY & "-" & MM

                ' The year comes straight from monthCalendar1 without padding, so no field is
                ' touched in this layout.
                Case DateFormat_enum.YYYY

                    mdatevalue = oform.monthCalendar1.SelectionStart.Year.ToString

            End Select

        ElseIf mDataFormat_Deliminate = DateFormat_Deliminate_enum.Slash Then

            Select Case mDateFormat

                Case DateFormat_enum.YYYY_MM_DD

                    DateSetting(oform, DateSetting_enum.YYYY_MM_DD)

                    mdatevalue = YYYY & "/" & MM & "/" & DD

                Case DateFormat_enum.YYYY_MM

                    DateSetting(oform, DateSetting_enum.YYYY_MM)

                    mdatevalue = YYYY & "/" & MM

                Case DateFormat_enum.YYYY

                    mdatevalue = oform.monthCalendar1.SelectionStart.Year.ToString

            End Select


        ElseIf mDataFormat_Deliminate = DateFormat_Deliminate_enum.None Then

            Select Case mDateFormat

                Case DateFormat_enum.YYYY_MM_DD

                    DateSetting(oform, DateSetting_enum.YYYY_MM_DD)

                    mdatevalue = YYYY & MM & DD

                Case DateFormat_enum.YYYY_MM

                    DateSetting(oform, DateSetting_enum.YYYY_MM)

                    mdatevalue = YYYY & MM

                Case DateFormat_enum.YYYY

                    mdatevalue = oform.monthCalendar1.SelectionStart.Year.ToString

            End Select

        ElseIf mDataFormat_Deliminate = DateFormat_Deliminate_enum.Point Then

            Select Case mDateFormat

                Case DateFormat_enum.YYYY_MM_DD

                    DateSetting(oform, DateSetting_enum.YYYY_MM_DD)

                    mdatevalue = YYYY & "." & MM & "." & DD

                Case DateFormat_enum.YYYY_MM

                    DateSetting(oform, DateSetting_enum.YYYY_MM)

                    mdatevalue = YYYY & "." & MM

                Case DateFormat_enum.YYYY

                    mdatevalue = oform.monthCalendar1.SelectionStart.Year.ToString

            End Select


        End If


    End Sub

    ''' <summary>
    ''' Pads a one-digit month or day to two digits, for example "3" becomes "03". Longer text is
    ''' returned unchanged.
    ''' </summary>
    Private Function LenCheck(ByVal str As String) As String
        If str.Length = 1 Then
            str = "0" & str
        End If

        Return str
    End Function

    ''' <summary>
    ''' Reads SelectionStart, which is the first day of the control's selected range, so the end of
    ''' a multi-day selection is ignored.
    ''' </summary>
    Private Sub GetDateSelected(ByRef oform As CalendarForm, ByVal str As String)
        Select Case str

            Case DateFormat_enum.YYYY_MM_DD

                YYYY = oform.monthCalendar1.SelectionStart.Year.ToString

                MM = oform.monthCalendar1.SelectionStart.Month.ToString

                DD = oform.monthCalendar1.SelectionStart.Day.ToString

            Case DateFormat_enum.YYYY_MM

                YYYY = oform.monthCalendar1.SelectionStart.Year.ToString

                MM = oform.monthCalendar1.SelectionStart.Month.ToString

        End Select
    End Sub

    Private Sub DateSetting(ByRef oform As CalendarForm, ByVal str As String)


        ' The argument is a DateSetting_enum value that has been turned into a string, and it is
        ' matched against DateFormat_enum values with the same numbers.
        Select Case str

            Case DateFormat_enum.YYYY_MM_DD

                GetDateSelected(oform, DateSetting_enum.YYYY_MM_DD)

                MM = LenCheck(MM)
                DD = LenCheck(DD)

            Case DateFormat_enum.YYYY_MM

                GetDateSelected(oform, DateSetting_enum.YYYY_MM)
                MM = LenCheck(MM)

        End Select

    End Sub
End Class
