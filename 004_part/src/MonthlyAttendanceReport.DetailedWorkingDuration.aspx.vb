' Builds one row per employee for a monthly attendance report that shows daily in and out times,
' durations, lateness, overtime and shift, plus monthly totals. CalculateDetailedWorkingDuration
' walks each day from Fromdate, finds that employee's attendance row for the day in the first
' table of dsSource, and fills day-numbered columns of the EmployeeAttendance table in dsTarget,
' creating those columns on first use. Totals for presence, absence, leave, lateness, overtime and
' shift usage build up across the loop and end as two text summaries. Each matched source row is
' removed from dsSource, so the caller's source data is consumed as employees are processed.
#Region "using..."

#Region ".NET NameSpaces..."

Imports System
Imports System.Data
Imports System.Web.Security
Imports System.Data.SqlClient
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebControl
Imports System.Web.UI.HtmlControls.HtmlControl
Imports System.Web.UI.HtmlControls
Imports eTimeTrackLiteLibrary

#End Region

#Region "obout NameSpaces..."

Imports obout_Grid_NET

#End Region

#Region "UserDefined NameSpaces..."

Imports eTimeTrackLiteLibrary.DataControls
Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary.Transaction
Imports eTimeTrackLiteLibrary.Data

#End Region

Imports eTimeTrackLiteLibrary.Validation
Imports disjoint.activites
Imports System.Drawing

#End Region


Partial Public Class Reports_MonthlyAttendanceReport
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Days is an offset, not a count: the loop runs for dayCount 0 through Days inclusive, so Days
    ''' = 30 covers 31 dates and yields columns "1" to "31". The row is built detached and is added
    ''' to dsTarget only at the end, and only if some day matched.
    ''' </summary>
    Private Sub CalculateDetailedWorkingDuration(ByVal objEmployee As eTimeTrackLiteLibrary.Data.Master.Employee, ByVal Days As Integer, ByVal Fromdate As System.DateTime, ByVal dsSource As System.Data.DataSet, ByRef dsTarget As DataSet)
        Dim logrecord As String
        Dim avgduration As Double = 0
        Dim avgworkingHrs As String
        Dim dreport As DataRow
        dreport = dsTarget.Tables("EmployeeAttendance").NewRow()
        dreport.Item("EmployeeId") = objEmployee.EmployeeId
        dreport.Item("EmployeeCode") = objEmployee.EmployeeCode
        dreport.Item("EmployeeName") = objEmployee.EmployeeName
        dreport.Item("Department") = objEmployee.DepartmentSName
        dreport.Item("Company") = objEmployee.CompanySName
        dreport.Item("CompanyLogo") = objEmployee.CompanyLogo
        Dim Holiday As Double = 0
        Dim dayCount As Integer = 0
        Dim LeaveDuration As Double = 0
        Dim ttlOT As Double = 0
        Dim WorkingDuration As Double = 0
        Dim EarlyBy As Integer
        Dim shiftrow As DataRow()
        Dim Weekoff As Double = 0
        Dim totalLateBy As Integer
        Dim tempdate As DateTime = Fromdate
        Dim TotalPresent As Double = 0
        Dim TotalAbsent As Double = 0
        Dim monthavg As Double = 0
        Dim record1 As Boolean = False
        Dim latecount As Integer = 0
        Dim earlycount As Integer = 0
        Dim attobj As New eTimeTrackLiteLibrary.Utilities.DateFormat
        Dim totalDurationOT As Double = 0
        Dim tempshift As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)

        While dayCount <= Days
            ' The filter is a DataTable expression with a #yyyy-MM-dd# date literal, so 2024-03-05
            ' becomes AttendanceDate=#2024-03-05#, and EmployeeId is compared unquoted.
            shiftrow = dsSource.Tables(0).[Select]("EmployeeId=" & objEmployee.EmployeeId & " and AttendanceDate=#" & tempdate.ToString("yyyy-MM-dd") & "#")
            ' Columns are created once per table and reused by later employees: column n holds the
            ' status code, and nd1 to nd7 hold in time, out time, duration, late by, early by,
            ' overtime and shift name.
            If dsTarget.Tables("EmployeeAttendance").Columns(CStr(dayCount + 1)) Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(CStr(dayCount + 1))
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(dayCount + 1 & "d1") Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(dayCount + 1 & "d1")
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(dayCount + 1 & "d2") Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(dayCount + 1 & "d2")
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(dayCount + 1 & "d3") Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(dayCount + 1 & "d3")
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(dayCount + 1 & "d4") Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(dayCount + 1 & "d4")
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(dayCount + 1 & "d5") Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(dayCount + 1 & "d5")
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(dayCount + 1 & "d6") Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(dayCount + 1 & "d6")
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(dayCount + 1 & "d7") Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(dayCount + 1 & "d7")
            End If

            ' A day is filled and counted only when exactly one source row matches; with zero or
            ' several matches its cells stay empty and no totals change.
            If shiftrow.Length = 1 Then
                record1 = True
                ' totalLateBy and EarlyBy are not initialised explicitly and rely on Integer
                ' defaulting to 0.
                totalLateBy += CInt(shiftrow(0).Item("LateBy"))
                EarlyBy += CInt(shiftrow(0).Item("EarlyBy"))
                dreport.Item(CStr(dayCount + 1)) = CStr(shiftrow(0).Item("StatusCode"))
                TotalPresent = TotalPresent + CDbl(shiftrow(0).Item("Present"))
                TotalAbsent = TotalAbsent + CDbl(shiftrow(0).Item("Absent"))
                Weekoff = Weekoff + CDbl(shiftrow(0).Item("WeeklyOff"))
                LeaveDuration = LeaveDuration + CDbl(shiftrow(0).Item("LeaveDuration"))
                Holiday = Holiday + CDbl(shiftrow(0).Item("Holiday"))
                Dim InTime As DateTime = shiftrow(0).Item("InTime")
                ' An in time at exactly midnight is taken as no punch and leaves the cell empty,
                ' so a real 00:00 punch is not shown.
                If InTime.ToString("HH:mm") <> "00:00" Then
                    dreport.Item(dayCount + 1 & "d1") = CDate(shiftrow(0).Item("InTime")).ToString("HH:mm")
                End If
                Dim OutTime As DateTime = shiftrow(0).Item("OutTime")
                If OutTime.ToString("HH:mm") <> "00:00" Then
                    ' With a missed out punch the out-time cell is written as an empty string even
                    ' though OutTime holds a time.
                    If CBool(shiftrow(0).Item("MissedOutPunch")) = True Then
                        dreport.Item(dayCount + 1 & "d2") = ""
                    Else
                        dreport.Item(dayCount + 1 & "d2") = CDate(shiftrow(0).Item("OutTime")).ToString("HH:mm")
                    End If
                End If
                ' Both branches give "00:00" when the formatted duration is zero, so nd3 is always
                ' set, unlike nd4 to nd6, which stay empty for zero values.
                If attobj.ConvertMinuteToProperFormat(CInt(shiftrow(0).Item("Duration"))) <> "00:00" Then
                    dreport.Item(dayCount + 1 & "d3") = attobj.ConvertMinuteToProperFormat(CInt(shiftrow(0).Item("Duration")))
                Else
                    dreport.Item(dayCount + 1 & "d3") = "00:00"
                End If
                Dim oti As Integer = CInt(shiftrow(0).Item("OverTime"))
                ' Overtime minutes are added to totalDurationOT only for nonzero days; zero days
                ' leave nd6 empty.
                If oti <> 0 Then
                    Dim oti1 As String = attobj.ConvertMinuteToProperFormat(oti)
                    dreport.Item(dayCount + 1 & "d6") = oti1
                    totalDurationOT = totalDurationOT + oti
                End If
                ' latecount counts days whose formatted lateness is not "00:00", while totalLateBy
                ' sums raw minutes from every matched day.
                If attobj.ConvertMinuteToProperFormat(CInt(shiftrow(0).Item("LateBy"))) <> "00:00" Then
                    dreport.Item(dayCount + 1 & "d4") = attobj.ConvertMinuteToProperFormat(CInt(shiftrow(0).Item("LateBy")))
                    latecount = latecount + 1
                End If
                If attobj.ConvertMinuteToProperFormat(CInt(shiftrow(0).Item("EarlyBy"))) <> "00:00" Then
                    dreport.Item(dayCount + 1 & "d5") = attobj.ConvertMinuteToProperFormat(CInt(shiftrow(0).Item("EarlyBy")))
                    earlycount = earlycount + 1
                End If
                If CStr(shiftrow(0).Item("ShiftSName")) <> "" Then
                    dreport.Item(dayCount + 1 & "d7") = CStr(shiftrow(0).Item("ShiftSName"))
                End If

                ' WorkingDuration accumulates raw minutes; it is formatted only after the loop.
                WorkingDuration = WorkingDuration + CInt(shiftrow(0).Item("Duration"))
                ' tempshift counts matched days per shift short name, so a name seen on 12 days
                ' ends at 12; an empty name is counted under the key "" as well.
                If tempshift.Count > 0 Then
                    If tempshift.ContainsKey(CStr(shiftrow(0).Item("ShiftSName"))) Then
                        Dim scount As Integer = tempshift(CStr(shiftrow(0).Item("ShiftSName")))
                        scount = scount + 1
                        tempshift(CStr(shiftrow(0).Item("ShiftSName"))) = scount
                    Else
                        tempshift.Add(CStr(shiftrow(0).Item("ShiftSName")), 1)
                    End If
                Else
                    tempshift.Add(CStr(shiftrow(0).Item("ShiftSName")), 1)
                End If
                ' Removing the matched row shrinks dsSource, so later lookups for other employees
                ' scan fewer rows, and the caller's dataset loses these rows.
                dsSource.Tables(0).Rows.Remove(shiftrow(0))


            End If
            shiftrow = Nothing
            ' Advancing tempdate by one day in step with dayCount keeps column n tied to Fromdate
            ' plus n minus 1 days.
            tempdate = DateAdd(DateInterval.Day, 1, tempdate)
            dayCount = dayCount + 1
        End While
        ' monthavg is total minutes including overtime, not an average, e.g. 9600 worked plus 300
        ' OT gives 9900.
        monthavg = totalDurationOT + WorkingDuration
        Dim ttlOT1 As String
        Dim WorkingDuration1 As String
        Dim totallateBy1 As String
        Dim EarlyBy1 As String
        Dim monthavg1 As String
        ttlOT1 = attobj.ConvertMinuteToProperFormat(CInt(totalDurationOT))
        WorkingDuration1 = attobj.ConvertMinuteToProperFormat(CInt(WorkingDuration))
        totallateBy1 = attobj.ConvertMinuteToProperFormat(totalLateBy)
        EarlyBy1 = attobj.ConvertMinuteToProperFormat(EarlyBy)
        monthavg1 = attobj.ConvertMinuteToProperFormat(CInt(monthavg))

        avgworkingHrs = "00:00"

        ' The average divides total minutes by the sum of Present values, which may be fractional,
        ' e.g. 9900 / 20 = 495 minutes before formatting; with no presence it stays "00:00" rather
        ' than dividing by zero.
        If monthavg > 0 Then
            If TotalPresent > 0 Then
                avgduration = monthavg / TotalPresent
                avgworkingHrs = attobj.ConvertMinuteToProperFormat(CInt(avgduration))
            Else
                avgworkingHrs = "00:00"
            End If
        End If

        ' All monthly figures go into one text line ending in vbCrLf, mixing formatted minute
        ' totals with raw day counts.
        logrecord = "Total Work Duration: " & WorkingDuration1 & " Hrs. Total OT: " & ttlOT1 & " Hrs. Present: " & CStr(TotalPresent) & " Absent: " & CStr(TotalAbsent) & " WeeklyOff: " & CStr(Weekoff) & " Holidays: " & CStr(Holiday) & " LeavesTaken: " & CStr(LeaveDuration) & " LateBy Hrs: " & totallateBy1 & " LateBy Days: " & CStr(latecount) & " EarlyBy Hrs: " & EarlyBy1 & " EarlyGoing Days: " & CStr(earlycount) & " Total Duration(+OT): " & monthavg1 & " Average Working Hrs: " & avgworkingHrs & vbCrLf

        Dim ShiftCount As String = ""
        Dim TotalShiftCount As Double = 0
        ' Each entry appends "name:count " with a trailing space in dictionary order, so two
        ' shifts give text like "A:12 B:8 ", and TotalShiftCount ends equal to the number of
        ' matched days.
        For Each skey As String In tempshift.Keys
            Dim svalue As Integer = tempshift(skey)
            ShiftCount = ShiftCount & skey & ":" & svalue.ToString & " "
            TotalShiftCount = TotalShiftCount + svalue
        Next
        dreport.Item("LogRecords") = logrecord
        dreport.Item("ShiftCountSummary") = "Shift Count: " & ShiftCount & vbCrLf & "Total Shift Count: " & CStr(TotalShiftCount)

        ' An employee with no matched day adds no row, although the day columns were still created
        ' on the shared table.
        If record1 = True Then
            dsTarget.Tables("EmployeeAttendance").Rows.Add(dreport)
        End If
    End Sub

End Class
