''' <summary>
''' Turns the date selected on a CalendarForm_old's monthCal control into text and returns it
''' through the caller's ByRef string. FormatProcess hands off to Format, which picks a separator
''' from one numeric code and a layout from a second. For layouts with a month, DateSetting has
''' GetDateSelected copy the selection's parts into the YYYY, MM and DD fields, pads them with
''' LenCheck, and Format then joins them. The fields are instance state kept between calls, so each
''' path refills them before reading them.
''' </summary>
Public Class DataFormatEum
    Private mDataFormat_Deliminate As DateFormat_Deliminate_enum = DateFormat_Deliminate_enum.Hyphen
    Private mDateFormat As DateFormat_enum = DateFormat_enum.YYYY_MM_DD
    ''' <summary>
    ''' These hold the latest selection's parts as text. DD is refilled only by the year-month-day
    ''' path, so after a year-month call it still holds an earlier day, which no year-month result
    ''' reads.
    ''' </summary>
    Private YYYY As String
    Private MM As String
    Private DD As String

    Private Enum DateSetting_enum

        YYYY_MM_DD = 0
        YYYY_MM = 1
    End Enum

    Private Enum DateFormat_Deliminate_enum
        None = 0
        Hyphen = 1
        Slash
        Point
    End Enum

    Private Enum DateFormat_enum

        YYYY_MM_DD = 0
        YYYY_MM = 1
        YYYY = 2
    End Enum

    ''' <summary>
    ''' mdatevalue is the output. It is overwritten only when both codes match a case in Format;
    ''' otherwise the caller's value stays as it was.
    ''' </summary>
    Public Sub FormatProcess(ByRef oform As CalendarForm_old, ByRef mdatevalue As String, ByVal mDataFormat_Deliminate As String, ByVal mDateFormat As String)
        Format(oform, mdatevalue, mDataFormat_Deliminate, mDateFormat)
    End Sub

    Private Sub Format(ByRef oform As CalendarForm_old, ByRef mdatevalue As String, ByVal mDataFormat_Deliminate As String, ByVal mDateFormat As String)
        ' The separator code arrives as text and is converted with CDbl, so "0" selects None, "1"
        ' Hyphen, "2" Slash and "3" Point. Text that is not a number makes CDbl throw.
        Select Case CDbl(mDataFormat_Deliminate)
            Case DateFormat_Deliminate_enum.Hyphen
                ' The layout code is compared as a number: "0" is year-month-day, "1" year-month,
                ' "2" year only. DateSetting_enum and DateFormat_enum share the values 0 and 1,
                ' which is why they are mixed freely in these cases.
                Select Case mDateFormat

                    Case DateSetting_enum.YYYY_MM_DD
                        DateSetting(oform, DateFormat_enum.YYYY_MM_DD)
                        ' With month 3 and day 7 selected, DateSetting leaves MM as "03" and DD as
                        ' "07", so the result is the year followed by "-03-07".
                        mdatevalue = YYYY & "-" & MM & "-" & DD
                    Case DateSetting_enum.YYYY_MM
                        DateSetting(oform, DateSetting_enum.YYYY_MM)
                        mdatevalue = YYYY & "-" & MM
                    ' A year needs no padding, so it is read straight from the selection and the
                    ' fields are left alone.
                    Case DateFormat_enum.YYYY
                        mdatevalue = oform.monthCal.SelectionStart.Year.ToString
                End Select
            Case DateFormat_Deliminate_enum.Slash
                Select Case mDateFormat
                    Case DateSetting_enum.YYYY_MM_DD
                        DateSetting(oform, DateFormat_enum.YYYY_MM_DD)
                        mdatevalue = YYYY & "/" & MM & "/" & DD
                    Case DateSetting_enum.YYYY_MM
                        DateSetting(oform, DateSetting_enum.YYYY_MM)
                        mdatevalue = YYYY & "/" & MM
                    Case DateFormat_enum.YYYY
                        mdatevalue = oform.monthCal.SelectionStart.Year.ToString
                End Select
            Case DateFormat_Deliminate_enum.None
                Select Case mDateFormat

                    Case DateFormat_enum.YYYY_MM_DD
                        DateSetting(oform, DateFormat_enum.YYYY_MM_DD)
                        mdatevalue = YYYY & MM & DD
                    Case DateFormat_enum.YYYY_MM
                        DateSetting(oform, DateFormat_enum.YYYY_MM)
                        mdatevalue = YYYY & MM
                    Case DateFormat_enum.YYYY
                        mdatevalue = oform.monthCal.SelectionStart.Year.ToString
                End Select
            Case DateFormat_Deliminate_enum.Point
                Select Case mDateFormat
                    Case DateFormat_enum.YYYY_MM_DD
                        DateSetting(oform, DateFormat_enum.YYYY_MM_DD)
                        mdatevalue = YYYY & "." & MM & "." & DD
                    Case DateFormat_enum.YYYY_MM
                        DateSetting(oform, DateFormat_enum.YYYY_MM)
                        mdatevalue = YYYY & "." & MM
                    Case DateFormat_enum.YYYY
                        mdatevalue = oform.monthCal.SelectionStart.Year.ToString
                End Select

        End Select
    End Sub

    '// 한 자리 월일 경우 0을 붙여준다.
    Private Function LenCheck(ByVal str As String) As String
        ' Only a one-character value is padded, so "7" becomes "07" while "12" is unchanged.
        If str.Length = 1 Then
            str = "0" & str
        End If
        Return str
    End Function

    ''' <summary>
    ''' Copies the selected date's parts as unpadded text into the shared fields. A code other than
    ''' 0 or 1 leaves them untouched.
    ''' </summary>
    Private Sub GetDateSelected(ByRef oform As CalendarForm_old, ByVal str As String)
        Select Case str
            Case DateSetting_enum.YYYY_MM_DD
                YYYY = oform.monthCal.SelectionStart.Year.ToString
                MM = oform.monthCal.SelectionStart.Month.ToString
                DD = oform.monthCal.SelectionStart.Day.ToString
            Case DateSetting_enum.YYYY_MM
                YYYY = oform.monthCal.SelectionStart.Year.ToString
                MM = oform.monthCal.SelectionStart.Month.ToString
        End Select
    End Sub

    ''' <summary>
    ''' Must run before Format reads YYYY, MM or DD. It refreshes them from the selection, then pads
    ''' the month, and for the full layout the day, to two digits.
    ''' </summary>
    Private Sub DateSetting(ByRef oform As CalendarForm_old, ByVal str As String)
        Select Case str
            Case DateSetting_enum.YYYY_MM_DD
                GetDateSelected(oform, DateSetting_enum.YYYY_MM_DD)
                MM = LenCheck(MM)
                DD = LenCheck(DD)
            Case DateSetting_enum.YYYY_MM
                GetDateSelected(oform, DateSetting_enum.YYYY_MM)
                MM = LenCheck(MM)
        End Select
    End Sub
End Class
