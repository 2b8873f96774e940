' Builds the rows of a monthly attendance report, one per employee, in the "EmployeeAttendance"
' table of a target DataSet, using daily attendance rows from the first table of a source DataSet.
' Each method walks forward one day at a time from Fromdate for Days + 1 days and adds the per-day
' columns the first time they are needed. Each day's matching source row is removed once it has
' been used, and the method adds up the employee's figures and writes a text summary into
' LogRecords. The four-punch variant reads the comma-separated PunchRecords, while the basic
' variant uses InTime, OutTime and a duration that includes overtime.
#Region " Imports "

Imports System
Imports System.Data
Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebControl
Imports System.Web.UI.HtmlControls
Imports System.Collections.Generic

Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Attendance
Imports eTimeTrackLiteLibrary.Data.DataManager
Imports eTimeTrackLiteLibrary.Data.Configuration
Imports eTimeTrackLiteLibrary.Data.BaseTypes
Imports eTimeTrackLiteLibrary.Data.Components
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Utilities

Imports Microsoft.Reporting.WebForms

#End Region ' Imports

Partial Class Reports_MonthlyAttendanceReport
    Inherits System.Web.UI.Page

#Region " Methods "

    ''' <summary>
    ''' Fills one report row for objEmployee from dsSource. Each day can carry up to four punch
    ''' times plus its duration, late, early, overtime and shift figures. The row is added to
    ''' dsTarget only if at least one day matched exactly one source row. Matched rows are deleted
    ''' from dsSource's first table, so the caller's source data is used up as employees are
    ''' processed.
    ''' </summary>
    Private Sub CalculateDetailedWorkingDurationFourPunch(ByVal objEmployee As Employee, ByVal Days As Integer, ByVal Fromdate As Date, ByVal dsSource As DataSet, ByRef dsTarget As DataSet)
        Dim newDetailRow As DataRow = dsTarget.Tables("EmployeeAttendance").NewRow()
        newDetailRow("EmployeeId") = objEmployee.EmployeeId
        newDetailRow("EmployeeCode") = objEmployee.EmployeeCode
        newDetailRow("EmployeeName") = objEmployee.EmployeeName
        newDetailRow("Department") = objEmployee.DepartmentSName
        newDetailRow("Company") = objEmployee.CompanySName
        newDetailRow("CompanyLogo") = objEmployee.CompanyLogo
        ' These accumulate over the whole loop. Minute totals stay as raw minutes and are only
        ' formatted after the loop. Present, absent, weekly off, leave and holiday are summed as
        ' doubles because source rows can hold fractional values such as half days.
        Dim _duration As Double = 0
        Dim _holidays As Double = 0
        Dim _leaves As Double = 0
        Dim _lateBy As String
        Dim _earlyBy As String
        Dim dblDuration As Double = 0
        Dim dblPresent As Double = 0
        Dim dblAbsent As Double = 0
        Dim strOverTime As String
        Dim intEarlyDays As Integer = 0
        Dim intLateDays As Integer = 0
        Dim totalWorkingDuration As String
        Dim avgWorkingHour As String
        Dim objDateFormat As New DateFormat
        Dim totalPresent As Double = 0
        Dim fromatedDuration As String
        Dim blnIsValidLogRecord As Boolean = False
        Dim i As Integer = 0
        Dim totalLateMin As Integer
        Dim earlyBy As Integer
        Dim totalOverTime As Double = 0
        Dim totalTotalWorkingMin As Double = 0
        Dim totalTotalWorkingDuration As Double = 0
        Dim strTotalDuration As String
        Dim LogRecord As String

        'Calculating Duration
        While i <= Days
            'Get Details of Day Attendance
            Dim WorkingDate As String
            Dim arrDRFiltered() As DataRow

            ' The filter combines the employee id with a date literal in yyyy-MM-dd form wrapped
            ' in # marks, which DataTable.Select reads as a date comparison.
            Dim _sourceTable As DataTable = dsSource.Tables(0)
            arrDRFiltered = _sourceTable.Select("EmployeeId=" & objEmployee.EmployeeId & " and AttendanceDate=#" & Fromdate.ToString("yyyy-MM-dd") & "#")
            WorkingDate = ""
            ' A column is added only when it is missing, so the same target table can take rows
            ' for many employees in turn. Columns added by name alone are String typed, so every
            ' per-day value is stored as text.
            If dsTarget.Tables("EmployeeAttendance").Columns(CStr(i + 1)) Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(CStr(i + 1))
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(i + 1 & "d1") Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(i + 1 & "d1")
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(i + 1 & "d2") Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(i + 1 & "d2")
            End If

            If dsTarget.Tables("EmployeeAttendance").Columns(i + 1 & "d3") Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(i + 1 & "d3")
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(i + 1 & "d4") Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(i + 1 & "d4")
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(i + 1 & "d5") Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(i + 1 & "d5")
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(i + 1 & "d6") Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(i + 1 & "d6")
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(i + 1 & "d7") Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(i + 1 & "d7")
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(i + 1 & "d7") Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(i + 1 & "d7")
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(i + 1 & "d8") Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(i + 1 & "d8")
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(i + 1 & "d9") Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(i + 1 & "d9")
            End If

            ' A day is used only when exactly one source row matches. With zero or duplicate rows,
            ' that day's cells stay empty and add nothing to the totals.
            If arrDRFiltered.Length = 1 Then
                blnIsValidLogRecord = True
                ' LateBy and EarlyBy are minute counts. Here they are summed for the summary;
                ' below they are formatted per day and counted as late or early days.
                totalLateMin += CInt(arrDRFiltered(0)("LateBy"))
                earlyBy += CInt(arrDRFiltered(0)("EarlyBy"))

                ' Column "n" holds the day's status code. Columns "nd1" through "nd9" hold that
                ' day's details.
                newDetailRow(CStr(i + 1)) = CStr(arrDRFiltered(0)("StatusCode"))

                dblPresent += CDbl(arrDRFiltered(0)("Present"))
                dblAbsent += CDbl(arrDRFiltered(0)("Absent"))
                _duration += CDbl(arrDRFiltered(0)("WeeklyOff"))
                _leaves += CDbl(arrDRFiltered(0)("LeaveDuration"))
                _holidays += CDbl(arrDRFiltered(0)("Holiday"))
                'Log Records
                newDetailRow(i + 1 & "d1") = ""
                ' The punch cells are cleared first so a day with no usable punches shows blanks.
                newDetailRow(i + 1 & "d2") = ""
                newDetailRow(i + 1 & "d8") = ""
                newDetailRow(i + 1 & "d9") = ""
                ' PunchRecords is a comma-separated list of times. Each time is split on ":" and
                ' only its first two parts, hours and minutes, are kept. For example, "08:05:00"
                ' becomes "08:05".
                Dim strPunchRecords As String = CStr(arrDRFiltered(0)("PunchRecords"))
                strPunchRecords = strPunchRecords.Trim()
                If strPunchRecords <> "" Then
                    LogRecord = strPunchRecords
                    ' A trailing comma would otherwise produce an empty last element and be
                    ' counted as an extra punch.
                    LogRecord = LogRecord.TrimEnd(",")
                    Dim RecordsPunch As String() = LogRecord.Split(",")


                    ' Punches go into d1 and d2 (first two) and d8 and d9 (last two). Three
                    ' punches fill d1, d2 and d8. With more than four, the middle punches are left
                    ' out.
                    If RecordsPunch.Length = 1 Then

                        Dim aryTimeFirst As String = RecordsPunch(0).ToString()

                        Dim arrTimeSplitFirst As String() = aryTimeFirst.Split(":")

                        Dim strTimeFirst As String = arrTimeSplitFirst(0).ToString & ":" & arrTimeSplitFirst(1).ToString()

                        ' Comparing the Date with the string "00:00" converts the string to
                        ' midnight, so a punch at exactly 00:00 is treated as empty and its cell
                        ' stays blank.
                        If CType(strTimeFirst, Date) <> "00:00" Then
                            newDetailRow(i + 1 & "d1") = CType(strTimeFirst, Date).ToString("HH:mm")
                        End If

                    ElseIf RecordsPunch.Length = 2 Then

                        Dim aryTimeFirst As String = RecordsPunch(0).ToString()
                        Dim arrTimeSplit As String() = aryTimeFirst.Split(":")
                        Dim strTimeFirst As String = arrTimeSplit(0).ToString & ":" & arrTimeSplit(1).ToString()
                        If CType(strTimeFirst, Date) <> "00:00" Then
                            newDetailRow(i + 1 & "d1") = CType(strTimeFirst, Date).ToString("HH:mm")
                        End If
                        arrTimeSplit = Nothing

                        Dim aryTimeSecond As String = RecordsPunch(1).ToString()
                        arrTimeSplit = aryTimeSecond.Split(":")
                        Dim strTimeSecond As String = arrTimeSplit(0).ToString & ":" & arrTimeSplit(1).ToString()
                        ' If the second punch has a third part containing "SE" and the row is
                        ' flagged MissedOutPunch, the out cell d2 is left blank instead of showing
                        ' that time.
                        If arrTimeSplit.Length > 2 AndAlso arrTimeSplit(2).ToString().Contains("SE") And CBool(arrDRFiltered(0)("MissedOutPunch")) Then

                        Else


                            If CType(strTimeSecond, Date) <> "00:00" Then
                                newDetailRow(i + 1 & "d2") = CType(strTimeSecond, Date).ToString("HH:mm")
                            End If
                        End If
                    ElseIf RecordsPunch.Length = 3 Then
                        ' With exactly three punches, the third one goes into d8 and d9 stays
                        ' blank.
                        Dim aryTimeFirst As String = RecordsPunch(0).ToString()
                        Dim arrTimeSplit As String() = aryTimeFirst.Split(":")
                        Dim strTimeFirst As String = arrTimeSplit(0).ToString & ":" & arrTimeSplit(1).ToString()
                        If CType(strTimeFirst, Date) <> "00:00" Then
                            newDetailRow(i + 1 & "d1") = CType(strTimeFirst, Date).ToString("HH:mm")
                        End If
                        arrTimeSplit = Nothing

                        Dim aryTimeSecond As String = RecordsPunch(1).ToString()
                        arrTimeSplit = aryTimeSecond.Split(":")
                        Dim strTimeSecond As String = arrTimeSplit(0).ToString & ":" & arrTimeSplit(1).ToString()
                        If CType(strTimeSecond, Date) <> "00:00" Then
                            newDetailRow(i + 1 & "d2") = CType(strTimeSecond, Date).ToString("HH:mm")
                        End If
                        arrTimeSplit = Nothing

                        Dim aryTimeThird As String = RecordsPunch(2).ToString()
                        arrTimeSplit = aryTimeThird.Split(":")
                        Dim strTimeThird As String = arrTimeSplit(0).ToString & ":" & arrTimeSplit(1).ToString()
                        If CType(strTimeThird, Date) <> "00:00" Then
                            newDetailRow(i + 1 & "d8") = CType(strTimeThird, Date).ToString("HH:mm")
                        End If
                    ElseIf RecordsPunch.Length > 3 Then
                        ' For five or more punches, only the first two and the last two are shown.
                        ' For example, "08:00,12:00,13:00,17:30,18:00" gives d1 08:00, d2 12:00,
                        ' d8 17:30 and d9 18:00, and 13:00 is not shown.
                        Dim aryTimeFirst As String = RecordsPunch(0).ToString()
                        Dim arrTimeSplit As String() = aryTimeFirst.Split(":")
                        Dim strTimeFirst As String = arrTimeSplit(0).ToString & ":" & arrTimeSplit(1).ToString()
                        If CType(strTimeFirst, Date) <> "00:00" Then
                            newDetailRow(i + 1 & "d1") = CType(strTimeFirst, Date).ToString("HH:mm")
                        End If
                        arrTimeSplit = Nothing

                        Dim aryTimeSecond As String = RecordsPunch(1).ToString()
                        arrTimeSplit = aryTimeSecond.Split(":")
                        Dim strTimeSecond As String = arrTimeSplit(0).ToString & ":" & arrTimeSplit(1).ToString()
                        If CType(strTimeSecond, Date) <> "00:00" Then
                            newDetailRow(i + 1 & "d2") = CType(strTimeSecond, Date).ToString("HH:mm")
                        End If
                        arrTimeSplit = Nothing

                        Dim aryTimeThird As String = RecordsPunch(RecordsPunch.Length - 2).ToString()
                        arrTimeSplit = aryTimeThird.Split(":")
                        Dim strTimeThird As String = arrTimeSplit(0).ToString & ":" & arrTimeSplit(1).ToString()
                        If CType(strTimeThird, Date) <> "00:00" Then
                            newDetailRow(i + 1 & "d8") = CType(strTimeThird, Date).ToString("HH:mm")
                        End If
                        arrTimeSplit = Nothing

                        Dim aryTimeFourth As String = RecordsPunch(RecordsPunch.Length - 1).ToString()
                        arrTimeSplit = aryTimeFourth.Split(":")
                        Dim strTimeFourth As String = arrTimeSplit(0).ToString & ":" & arrTimeSplit(1).ToString()
                        If CType(strTimeFourth, Date) <> "00:00" Then
                            newDetailRow(i + 1 & "d9") = CType(strTimeFourth, Date).ToString("HH:mm")
                        End If
                    End If
                End If


                ' Duration is in minutes, and d3 always gets a formatted value, with "00:00" when
                ' the formatter returns that for no work.
                If objDateFormat.ConvertMinuteToProperFormat(arrDRFiltered(0)("Duration")) <> "00:00" Then
                    newDetailRow(i + 1 & "d3") = objDateFormat.ConvertMinuteToProperFormat(arrDRFiltered(0)("Duration"))
                Else
                    newDetailRow(i + 1 & "d3") = "00:00"
                End If

                ' Overtime is shown in d6 only when it is nonzero. It is kept separate from d3
                ' here, unlike the basic variant, which folds it into the duration cell.
                Dim overTime As Integer = arrDRFiltered(0)("OverTime")
                If overTime <> 0 Then
                    strOverTime = objDateFormat.ConvertMinuteToProperFormat(overTime)
                    newDetailRow(i + 1 & "d6") = strOverTime
                    totalOverTime += overTime
                End If


                ' A day counts as late or early only when the formatted minutes differ from
                ' "00:00". The raw minute totals above are summed either way.
                If objDateFormat.ConvertMinuteToProperFormat(arrDRFiltered(0)("LateBy")) <> "00:00" Then
                    newDetailRow(i + 1 & "d4") = objDateFormat.ConvertMinuteToProperFormat(arrDRFiltered(0)("LateBy"))
                    intLateDays += 1
                End If
                If objDateFormat.ConvertMinuteToProperFormat(arrDRFiltered(0)("EarlyBy")) <> "00:00" Then
                    newDetailRow(i + 1 & "d5") = objDateFormat.ConvertMinuteToProperFormat(arrDRFiltered(0)("EarlyBy"))
                    intEarlyDays += 1
                End If
                ' d7 shows the shift short name when the source gives one.
                If CStr(arrDRFiltered(0)("ShiftSName")) <> "" Then
                    newDetailRow(i + 1 & "d7") = CStr(arrDRFiltered(0)("ShiftSName"))
                End If

                ' Duration minutes are summed without overtime. Overtime goes into its own total,
                ' and the two are combined after the loop.
                totalTotalWorkingMin += CInt(arrDRFiltered(0)("Duration"))
                ' Removing the used row shrinks the source table for later Select calls. It also
                ' means running this method twice over the same source finds nothing the second
                ' time.
                _sourceTable.Rows.Remove(arrDRFiltered(0))
            End If
            arrDRFiltered = Nothing

            'Increasing the fromDate for Next Date information.
            Fromdate = DateAdd(DateInterval.Day, 1, Fromdate)
            ' i counts days and also names the columns, so it must advance together with Fromdate.
            i += 1
        End While
        ' The combined total is duration plus overtime. For example, 9000 working minutes and 600
        ' overtime minutes give 9600.
        totalTotalWorkingDuration = totalOverTime + totalTotalWorkingMin
        ' Despite its name, totalWorkingDuration holds the formatted overtime total. The formatted
        ' plain working time is in fromatedDuration.
        totalWorkingDuration = objDateFormat.ConvertMinuteToProperFormat(totalOverTime)
        fromatedDuration = objDateFormat.ConvertMinuteToProperFormat(totalTotalWorkingMin)
        _lateBy = objDateFormat.ConvertMinuteToProperFormat(totalLateMin)
        _earlyBy = objDateFormat.ConvertMinuteToProperFormat(earlyBy)
        strTotalDuration = objDateFormat.ConvertMinuteToProperFormat(totalTotalWorkingDuration)

        avgWorkingHour = "00:00"
        ' The average is the combined minutes divided by present days. For example, 9600 / 20 =
        ' 480 minutes, which is then formatted. With no present days, or no minutes at all, it
        ' stays "00:00" so the division never runs with a zero divisor.
        If totalTotalWorkingDuration > 0 Then
            If dblPresent > 0 Then
                totalPresent = totalTotalWorkingDuration / dblPresent
                avgWorkingHour = objDateFormat.ConvertMinuteToProperFormat(totalPresent)
            Else
                avgWorkingHour = "00:00"

            End If
        End If
        ' The summary is written even when no day matched, but in that case the row is thrown away
        ' by the check below.
        newDetailRow("LogRecords") = "Total Work Duration: " & fromatedDuration & " Hrs. Total OT: " & totalWorkingDuration & " Hrs. Present: " & dblPresent & " Absent: " & dblAbsent & " WeeklyOff: " & _duration & " Holidays: " & _holidays & " Leaves Taken: " & _leaves & " Late By Hrs: " & _lateBy & " Late By Days: " & intLateDays & " Early By Hrs: " & _earlyBy & " Early going By Days: " & intEarlyDays & " Total Duration(+OT): " & strTotalDuration & " Average Working Hrs: " & avgWorkingHour

        ' An employee with no matched days gets no report row, although the day columns were still
        ' added to the table.
        If blnIsValidLogRecord = True Then
            dsTarget.Tables("EmployeeAttendance").Rows.Add(newDetailRow)

        End If
    End Sub

    ''' <summary>
    ''' Fills one report row for objEmployee using the single InTime/OutTime pair per day and a
    ''' duration that includes overtime. It follows the same day loop, exact-one-row matching,
    ''' removal of used source rows and add-only-if-matched rule as the four-punch method. It uses
    ''' only columns "n" and "nd1" to "nd3".
    ''' </summary>
    Private Sub CalculateBasicWorkingDuration(ByVal objEmployee As Employee, ByVal Days As Integer, ByVal Fromdate As Date, ByVal dsSource As DataSet, ByRef dsTarget As DataSet)
        Dim newDetailRow As DataRow = dsTarget.Tables("EmployeeAttendance").NewRow()
        newDetailRow("EmployeeId") = objEmployee.EmployeeId
        newDetailRow("EmployeeCode") = objEmployee.EmployeeCode
        newDetailRow("EmployeeName") = objEmployee.EmployeeName
        newDetailRow("Department") = objEmployee.DepartmentSName
        newDetailRow("Company") = objEmployee.CompanySName
        newDetailRow("CompanyLogo") = objEmployee.CompanyLogo
        Dim _duration As Double = 0
        Dim _holidays As Double = 0
        Dim _leaves As Double = 0
        Dim dblDuration As Double = 0
        Dim dblPresent As Double = 0
        Dim dblAbsent As Double = 0
        Dim totalHour As String
        Dim totalLateHours As String
        Dim totalLateMin As Integer
        Dim intLateDays As Integer = 0
        Dim intEarlyDays As Integer = 0
        Dim totalWorkingDuration As String
        Dim objDateFormat As New DateFormat
        Dim validLogRecords As Boolean = False
        Dim i As Integer = 0
        Dim totalOverTime As Double = 0
        Dim totalTotalWorkingDuration As Double = 0
        'Calculating Duration
        While i <= Days
            'Get Details of Day Attendance
            Dim arrDRFiltered() As DataRow

            ' Only the status column and three detail columns per day are ensured. If a four-punch
            ' pass added more columns to the same table, they are left as they are.
            If dsTarget.Tables("EmployeeAttendance").Columns(CStr(i + 1)) Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(CStr(i + 1))
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(i + 1 & "d1") Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(i + 1 & "d1")
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(i + 1 & "d2") Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(i + 1 & "d2")
            End If

            If dsTarget.Tables("EmployeeAttendance").Columns(i + 1 & "d3") Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(i + 1 & "d3")
            End If

            ' The same employee-and-date filter as the four-punch method is used, so zero or
            ' duplicate rows for a date leave that day blank.
            Dim _sourceTable As DataTable = dsSource.Tables(0)
            arrDRFiltered = _sourceTable.Select("EmployeeId=" & objEmployee.EmployeeId & " and AttendanceDate=#" & Fromdate.ToString("yyyy-MM-dd") & "#")

            If arrDRFiltered.Length = 1 Then
                validLogRecords = True
                ' Late minutes are summed for the summary, while early leaving is only counted in
                ' days. No early-minute total is kept in this variant.
                totalLateMin += CInt(arrDRFiltered(0)("LateBy"))
                If objDateFormat.ConvertMinuteToProperFormat(arrDRFiltered(0)("LateBy")) <> "00:00" Then
                    intLateDays += 1
                End If
                If objDateFormat.ConvertMinuteToProperFormat(arrDRFiltered(0)("EarlyBy")) <> "00:00" Then
                    intEarlyDays += 1
                End If

                newDetailRow(CStr(i + 1)) = CStr(arrDRFiltered(0)("StatusCode"))

                dblPresent += CDbl(arrDRFiltered(0)("Present"))
                dblAbsent += CDbl(arrDRFiltered(0)("Absent"))
                _duration += CDbl(arrDRFiltered(0)("WeeklyOff"))
                _leaves += CDbl(arrDRFiltered(0)("LeaveDuration"))
                _holidays += CDbl(arrDRFiltered(0)("Holiday"))

                ' In and out times at exactly 00:00 leave d1 and d2 blank.
                If CType(arrDRFiltered(0)("InTime"), Date).ToString("HH:mm") <> "00:00" Then
                    newDetailRow(i + 1 & "d1") = CType(arrDRFiltered(0)("InTime"), Date).ToString("HH:mm")
                End If
                If CType(arrDRFiltered(0)("OutTime"), Date).ToString("HH:mm") <> "00:00" Then
                    ' When the row is flagged MissedOutPunch, the out time is blanked even though
                    ' OutTime holds a value.
                    If CBool(arrDRFiltered(0)("MissedOutPunch")) Then
                        newDetailRow(i + 1 & "d2") = ""
                    Else
                        newDetailRow(i + 1 & "d2") = CType(arrDRFiltered(0)("OutTime"), Date).ToString("HH:mm")
                    End If


                End If
                ' d3 first holds raw minutes, or "" when there are none, so overtime can be added
                ' to it before it is formatted below.
                If objDateFormat.ConvertMinuteToProperFormat(arrDRFiltered(0)("Duration")) <> "00:00" Then
                    newDetailRow(i + 1 & "d3") = CInt(arrDRFiltered(0)("Duration"))
                Else
                    newDetailRow(i + 1 & "d3") = ""
                End If

                ' The day's total adds overtime to duration. For example, Duration 480 and
                ' OverTime 60 add 540 to the running total.
                Dim overTime As Integer = arrDRFiltered(0)("OverTime")
                totalTotalWorkingDuration += CInt(arrDRFiltered(0)("Duration")) + overTime
                If overTime <> 0 Then
                    totalOverTime += overTime
                    ' Because the column is String typed, the stored minutes are text. CInt turns
                    ' them back into a number before overtime is added. For example, "480" plus 60
                    ' gives 540, and a blank cell with 30 overtime gives 30.
                    If newDetailRow(i + 1 & "d3") = "" Then
                        newDetailRow(i + 1 & "d3") = overTime
                    Else
                        newDetailRow(i + 1 & "d3") = CInt(newDetailRow(i + 1 & "d3")) + overTime
                    End If
                End If

                ' This last step turns the minute count into the display format. A day with
                ' neither duration nor overtime ends as "00:00".
                If newDetailRow(i + 1 & "d3") <> "" Then
                    newDetailRow(i + 1 & "d3") = objDateFormat.ConvertMinuteToProperFormat(CInt(newDetailRow(i + 1 & "d3")))
                Else
                    newDetailRow(i + 1 & "d3") = "00:00"
                End If

                ' The used row is removed from the source just as in the four-punch method, so the
                ' next Select scans fewer rows.
                _sourceTable.Rows.Remove(arrDRFiltered(0))
            End If
            arrDRFiltered = Nothing

            'Increasing the fromDate for Next Date information.
            Fromdate = DateAdd(DateInterval.Day, 1, Fromdate)
            i += 1
        End While

        ' As in the four-punch method, totalWorkingDuration holds the formatted overtime total.
        ' totalHour holds duration plus overtime.
        totalWorkingDuration = objDateFormat.ConvertMinuteToProperFormat(totalOverTime)
        totalHour = objDateFormat.ConvertMinuteToProperFormat(totalTotalWorkingDuration)
        totalLateHours = objDateFormat.ConvertMinuteToProperFormat(totalLateMin)

        ' This summary has no separate plain-duration figure and no average. Total Duration here
        ' already includes overtime.
        newDetailRow("LogRecords") = " Total Duration: " & totalHour & " Hrs. Total OT: " & totalWorkingDuration & " Hrs. Present: " & dblPresent & " Absent: " & dblAbsent & " WeeklyOff: " & _duration & " Holidays: " & _holidays & " Leaves Taken: " & _leaves & " Late By Hrs: " & totalLateHours & " Late By Days: " & intLateDays & " Early going By Days: " & intEarlyDays

        ' The row is kept only if at least one day matched exactly one source row.
        If validLogRecords = True Then
            dsTarget.Tables("EmployeeAttendance").Rows.Add(newDetailRow)

        End If
    End Sub

#End Region ' Methods

End Class
