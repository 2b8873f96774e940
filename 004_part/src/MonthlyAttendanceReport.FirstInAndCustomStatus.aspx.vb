' Builds the per-employee rows of the monthly attendance report. Each builder walks every day of a
' period, looks up that day's record in a source DataSet and writes day columns and monthly totals
' into the EmployeeAttendance table of a target DataSet. Four builders cover first-in and last-out
' times, a designation-wise daily present count, a status grid with leave and late/early
' break-ups, and a late-arrival/early-departure count. Except for the designation summary, each
' builder removes the source rows it matches, so the source is used up as employees are processed
' and must be reloaded for another pass. Supporting methods recalculate attendance through the
' library, load the source rows for a date range, fill the ReportDetails header row and preset the
' month and year pickers.
Imports System.Web.UI

Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary.Manage

Partial Public Class Reports_MonthlyAttendanceReport
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Adds one row per employee with the in time in column &lt;day&gt;d1, the out time in
    ''' &lt;day&gt;d2, and status totals. The row is added only when at least one day matched. Days
    ''' is the index of the last day, so Days = 30 walks 31 dates from Fromdate and creates columns
    ''' 1 to 31.
    ''' </summary>
    Private Sub CalculateMonthlyFirstInDetails(ByVal objEmployee As eTimeTrackLiteLibrary.Data.Master.Employee, ByVal Days As Integer, ByVal Fromdate As DateTime, ByVal dsSource As DataSet, ByRef dsTarget As DataSet)

        Dim drRow As DataRow
        Dim results() As DataRow
        Dim j As Integer
        Dim PresentDays As Double = 0
        Dim AbsentDays As Double = 0
        Dim WeeklyOff As Double = 0
        Dim LeaveDays As Double = 0
        Dim Holiday As Double = 0
        Dim PresentOnOffHoliday As Double = 0
        Dim _SQLExpression As String
        Dim _FilterExpression As String
        Dim dtFromDate As DateTime
        Dim FirstIn() As String
        Dim DateDiff() As String
        Dim InTime As String
        Dim OutTime As String
        Dim LateBy As String
        Dim ShortBy As String
        Dim l As Integer
        Dim s As Integer
        Dim MinLate As String
        Dim HourLate As String
        Dim MinShort As String
        Dim HourShort As String
        Dim Indays As Double
        Dim OutDays As Double
        Dim InHours As Double
        Dim objDateFormat As New eTimeTrackLiteLibrary.Utilities.DateFormat
        Dim valueExist As Boolean

        valueExist = False

        ' The row is created from the target table's schema but attached only at the end, so a
        ' skipped employee leaves nothing behind except any newly added columns.
        drRow = dsTarget.Tables("EmployeeAttendance").NewRow()
        drRow.Item("EmployeeId") = objEmployee.EmployeeId
        drRow.Item("EmployeeCode") = objEmployee.EmployeeCode
        drRow.Item("EmployeeName") = objEmployee.EmployeeName
        drRow.Item("Department") = objEmployee.DepartmentSName
        drRow.Item("Company") = objEmployee.CompanySName
        drRow.Item("CompanyLogo") = objEmployee.CompanyLogo

        dtFromDate = Fromdate
        j = 0
        Indays = 0
        OutDays = 0

        For i As Integer = 0 To Days
            ' Each date is matched with an exact AttendanceDate literal in #yyyy-MM-dd# form, and
            ' one record per employee and date is expected.
            _SQLExpression = "EmployeeId=" & objEmployee.EmployeeId & " and AttendanceDate=#" & dtFromDate.ToString("yyyy-MM-dd") & "#"
            results = dsSource.Tables(0).Select(_SQLExpression)

            ' Day columns are created on demand, and the Is Nothing checks keep repeat calls for
            ' later employees from adding them twice. All seven suffixed columns d1 to d7 are
            ' added, although this method fills only d1 and d2.
            If dsTarget.Tables("EmployeeAttendance").Columns(CStr(i + 1)) Is Nothing Then

                dsTarget.Tables("EmployeeAttendance").Columns.Add(CStr(i + 1))
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(CStr(i + 1) & "d1") Is Nothing Then

                dsTarget.Tables("EmployeeAttendance").Columns.Add(i + 1 & "d1")
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(CStr(i + 1) & "d2") Is Nothing Then

                dsTarget.Tables("EmployeeAttendance").Columns.Add(i + 1 & "d2")
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(CStr(i + 1) & "d3") Is Nothing Then

                dsTarget.Tables("EmployeeAttendance").Columns.Add(i + 1 & "d3")
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(CStr(i + 1) & "d4") Is Nothing Then

                dsTarget.Tables("EmployeeAttendance").Columns.Add(i + 1 & "d4")
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(CStr(i + 1) & "d5") Is Nothing Then

                dsTarget.Tables("EmployeeAttendance").Columns.Add(i + 1 & "d5")
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(CStr(i + 1) & "d6") Is Nothing Then

                dsTarget.Tables("EmployeeAttendance").Columns.Add(i + 1 & "d6")
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(CStr(i + 1) & "d7") Is Nothing Then

                dsTarget.Tables("EmployeeAttendance").Columns.Add(i + 1 & "d7")
            End If

            ' Zero matches and several matches both skip the day: no times are written and no
            ' totals change.
            If results.Length = 1 Then
                valueExist = True
                j = j + 1
                ' Totals add the column values rather than counting days, so a half-day record
                ' with Present 0.5 adds 0.5.
                PresentDays = PresentDays + CDbl(results(0).Item("Present"))
                AbsentDays = AbsentDays + CDbl(results(0).Item("Absent"))
                WeeklyOff = WeeklyOff + CDbl(results(0).Item("WeeklyOff"))
                LeaveDays = LeaveDays + CDbl(results(0).Item("LeaveDuration"))
                Holiday = Holiday + CDbl(results(0).Item("Holiday"))

                ' A midnight time is treated as no punch and leaves the day's d1 cell empty.
                If CType(results(0).Item("InTime"), DateTime).ToString("HH:mm") <> "00:00" Then
                    drRow.Item(i + 1 & "d1") = CType(results(0).Item("InTime"), DateTime).ToString("HH:mm")

                End If

                If CType(results(0).Item("OutTime"), DateTime).ToString("HH:mm") <> "00:00" Then
                    ' With a missed out-punch, the cell is written as an empty string instead of
                    ' the recorded time; a midnight out time leaves the cell unset.
                    If results(0).Item("MissedOutPunch") Then
                        drRow.Item(i + 1 & "d2") = ""
                    Else
                        drRow.Item(i + 1 & "d2") = CType(results(0).Item("OutTime"), DateTime).ToString("HH:mm")
                    End If
                End If

                ' The column value is turned into a string, and VB converts it back to Boolean for
                ' the If, so the value must read True or False.
                If results(0).Item("IsonSpecialOff").ToString() Then
                    PresentOnOffHoliday = PresentOnOffHoliday + 1
                End If

                ' A day counts as late when the library's formatted LateBy differs from "00:00"; l
                ' is later written as the late-day count.
                If objDateFormat.ConvertMinuteToProperFormat(CInt(results(0).Item("LateBy"))) <> "00:00" Then
                    l = l + 1
                End If
                ' Removing the matched row shrinks the source for the next employees' Select
                ' calls, so a second pass over the same DataSet would find no rows for this
                ' employee.
                dsSource.Tables(0).Rows.Remove(results(0))
            End If
            results = Nothing
            dtFromDate = DateAdd(DateInterval.Day, 1, dtFromDate)
        Next

        If valueExist Then
            drRow.Item("PresentDays") = CStr(PresentDays)
            drRow.Item("AbsentDays") = CStr(AbsentDays)
            drRow.Item("WeeklyOff") = CStr(WeeklyOff)
            drRow.Item("Holidays") = CStr(Holiday)
            drRow.Item("LeaveDays") = CStr(LeaveDays)
            ' PayDays here holds the number of days flagged IsonSpecialOff. TotalDays holds the
            ' number of days that had a record, so 22 records over a 31-day month give 22.
            drRow.Item("PayDays") = CStr(PresentOnOffHoliday)

            drRow.Item("LateBy") = CStr(l)
            drRow.Item("TotalDays") = CStr(j)

            dsTarget.Tables("EmployeeAttendance").Rows.Add(drRow)
        End If

    End Sub

    ''' <summary>
    ''' Adds one summary row per designation within a company, counting for each day how many
    ''' records are plain present days. The designation goes into EmployeeId and the supplied total
    ''' into EmployeeCode, reusing the employee row layout.
    ''' </summary>
    Private Sub CalculateMonthlySheetDesignationSummary(ByVal strCompany As String, ByVal strDesignation As String, ByVal strTotalEmployee As String, ByVal Days As Integer, ByVal Fromdate As DateTime, ByVal dsSource As DataSet, ByRef dsTarget As DataSet)

        Dim drRow As DataRow

        Dim j As Integer
        Dim _SQLExpression As String
        Dim _FilterExpression As String
        Dim dtFromDate As DateTime
        Dim objDateFormat As New eTimeTrackLiteLibrary.Utilities.DateFormat
        Dim valueExist As Boolean
        Dim dvDetails As DataView
        Dim dv As DataView
        Dim objEmployee As eTimeTrackLiteLibrary.Data.Master.Employee
        Dim MonthlyTotal As Double = 0
        Dim MonthSummary As Double = 0
        Dim TotalEmployee As Double = 0

        valueExist = False

        drRow = dsTarget.Tables("EmployeeAttendance").NewRow()
        drRow.Item("EmployeeId") = strDesignation
        drRow.Item("EmployeeCode") = strTotalEmployee

        j = 0

        'Present Days is added here

        _FilterExpression = "Designation='" & strDesignation.Replace("'", "''") & "' and CompanyId='" & strCompany & "'"
        ' Only single quotes in the designation are doubled for the filter literal; the company
        ' value is inserted as given. The view reads the source without removing any rows.
        dvDetails = New DataView(dsSource.Tables(0), _FilterExpression, "", DataViewRowState.CurrentRows)

        If dvDetails.Count > 0 Then

            ' The company short name is taken from the first matching record; every row in the
            ' view passed the same CompanyId filter.
            drRow.Item("Company") = dvDetails(0).Item("CompanySName")

            dtFromDate = Fromdate

            For i As Integer = 0 To Days
                ' An employee is counted for a day only when Present is above zero and Absent,
                ' LeaveDuration, Holiday and WeeklyOff are all zero. ToTable copies the filtered
                ' rows again on each iteration.
                dv = New DataView(dvDetails.ToTable, "Present>0 and Absent=0 and LeaveDuration=0 and Holiday=0 and WeeklyOff=0 and AttendanceDate=#" & dtFromDate.ToString("yyyy-MM-dd") & "#", "", DataViewRowState.CurrentRows)

                If dsTarget.Tables("EmployeeAttendance").Columns(CStr(i + 1) & "d6") Is Nothing Then

                    dsTarget.Tables("EmployeeAttendance").Columns.Add(i + 1 & "d6")
                End If
                ' Both branches set valueExist, so once the designation has any record, the row is
                ' added with a count, or 0, for every day.
                If dv.Count > 0 Then
                    valueExist = True
                    drRow.Item(i + 1 & "d6") = dv.Count.ToString
                    MonthSummary = MonthSummary + dv.Count
                Else
                    valueExist = True
                    drRow.Item(i + 1 & "d6") = 0
                    MonthSummary = MonthSummary + 0
                End If
                dv.Dispose()
                dv = Nothing
                dtFromDate = DateAdd(DateInterval.Day, 1, dtFromDate)
            Next

            If valueExist Then
                ' TotalDays is the sum of the daily counts, in person-days: 3 employees present on
                ' day 1 and 2 on day 2 give 5.
                drRow.Item("TotalDays") = CStr(MonthSummary)
                dsTarget.Tables("EmployeeAttendance").Rows.Add(drRow)
            End If

        End If

        dvDetails.Dispose()
        dvDetails = Nothing

    End Sub


    ''' <summary>
    ''' Fills one row per employee with each day's StatusCode in the numbered column, plus status
    ''' totals, present-on-off counts, late and early lists and a leave break-up. Unlike the
    ''' first-in builder, TotalDays here is the full period length, not the number of days with
    ''' records.
    ''' </summary>
    Private Sub CalculateCustomMonthlyStatusReport(ByVal objEmployee As eTimeTrackLiteLibrary.Data.Master.Employee, ByVal Days As Integer, ByVal Fromdate As DateTime, ByVal dsSource As DataSet, ByRef dsTarget As DataSet)

        Dim drRow As DataRow

        Dim j As Integer
        Dim _SQLExpression As String
        Dim _FilterExpression As String
        Dim dtFromDate As DateTime
        Dim FirstIn() As String
        Dim DateDiff() As String
        Dim InTime As String
        Dim OutTime As String
        Dim LateBy As String
        Dim ShortBy As String
        Dim l As Integer
        Dim s As Integer
        Dim MinLate As String
        Dim HourLate As String
        Dim MinShort As String
        Dim HourShort As String
        Dim ArrivedEarly As String
        Dim DepartedLate As String
        Dim Indays As Double
        Dim OutDays As Double
        Dim InHours As Double
        Dim objDateFormat As New eTimeTrackLiteLibrary.Utilities.DateFormat
        Dim valueExist As Boolean
        Dim results() As DataRow

        Dim PresentDays As Double = 0
        Dim AbsentDays As Double = 0
        Dim WeeklyOff As Double = 0
        Dim LeaveDays As Double = 0
        Dim Holiday As Double = 0
        Dim WeeklyOffPresentDays As Double = 0
        Dim HolidayPresentDays As Double = 0
        Dim LateByCount As String = ""
        Dim EarlyByCount As String = ""
        Dim TotalDays As Double = 0
        Dim CL As Double = 0
        Dim PL As Double = 0
        Dim OtherLeave As Double = 0
        Dim PayDays As Double = 0
        Dim valueDate As DateTime
        Dim keyString As String

        valueExist = False

        drRow = dsTarget.Tables("EmployeeAttendance").NewRow()
        drRow.Item("EmployeeId") = objEmployee.EmployeeId
        drRow.Item("EmployeeCode") = objEmployee.EmployeeCode
        drRow.Item("EmployeeName") = objEmployee.EmployeeName
        drRow.Item("Department") = objEmployee.DepartmentSName
        drRow.Item("Company") = objEmployee.CompanySName
        drRow.Item("Grade") = objEmployee.Grade
        drRow.Item("Team") = objEmployee.Team
        drRow.Item("Category") = objEmployee.CategorySName
        drRow.Item("Location") = objEmployee.Location
        drRow.Item("EmployementType") = objEmployee.EmployementType
        drRow.Item("CompanyLogo") = objEmployee.CompanyLogo

        ' MonthlyTotal is the number of dates walked, Days + 1, and serves as the base for
        ' PayDays.
        Dim MonthlyTotal As Double = Days + 1

        dtFromDate = Fromdate


        For i As Integer = 0 To Days
            If dsTarget.Tables("EmployeeAttendance").Columns(CStr(i + 1)) Is Nothing Then

                dsTarget.Tables("EmployeeAttendance").Columns.Add(CStr(i + 1))
            End If

            _SQLExpression = "EmployeeId=" & objEmployee.EmployeeId & " and AttendanceDate=#" & dtFromDate.ToString("yyyy-MM-dd") & "#"
            results = dsSource.Tables(0).Select(_SQLExpression)

            ' Only an exact single match fills the day; any other date leaves its status cell
            ' empty and adds nothing to the totals.
            If results.Length = 1 Then

                valueExist = True

                drRow.Item(CStr(i + 1)) = CStr(results(0).Item("StatusCode"))
                PresentDays = PresentDays + CDbl(results(0).Item("Present"))
                AbsentDays = AbsentDays + CDbl(results(0).Item("Absent"))
                WeeklyOff = WeeklyOff + CDbl(results(0).Item("WeeklyOff"))
                LeaveDays = LeaveDays + CDbl(results(0).Item("LeaveDuration"))
                Holiday = Holiday + CDbl(results(0).Item("Holiday"))

                ' CInt rounds with ties to even, so a WeeklyOff of 0.5 becomes 0 and that day's
                ' presence is not added here. The And operator evaluates both sides.
                If (CDbl(results(0).Item("Present")) > 0 And CInt(results(0).Item("WeeklyOff")) > 0) Then
                    WeeklyOffPresentDays = WeeklyOffPresentDays + CDbl(results(0).Item("Present"))
                End If

                If (CDbl(results(0).Item("Present")) > 0 And CInt(results(0).Item("Holiday")) > 0) Then
                    HolidayPresentDays = HolidayPresentDays + CDbl(results(0).Item("Present"))
                End If

                ' Each late day appends a line made of the day number, the short weekday and the
                ' in time, such as "05 Mon 09:42", separated by vbNewLine. The early list below
                ' works the same way using the out time.
                If results(0).Item("LateBy") > 0 Then
                    valueDate = results(0).Item("InTime")
                    keyString = valueDate.ToString("HH:mm")
                    LateByCount = LateByCount + CType(results(0).Item("AttendanceDate"), DateTime).ToString("dd") & " " & CType(results(0).Item("AttendanceDate"), DateTime).ToString("ddd") & " " & keyString & vbNewLine

                End If

                If results(0).Item("EarlyBy") > 0 Then
                    valueDate = results(0).Item("OutTime")
                    keyString = valueDate.ToString("HH:mm")
                    EarlyByCount = EarlyByCount + CType(results(0).Item("AttendanceDate"), DateTime).ToString("dd") & " " & CType(results(0).Item("AttendanceDate"), DateTime).ToString("ddd") & " " & keyString & vbNewLine
                End If

                ''<LeaveBreakUp>
                If results(0).Item("LeaveType") = "CL" Then
                    ' Each day with a leave type counts as one, whatever its LeaveDuration, so a
                    ' half-day CL adds 1 to CL.
                    CL = CL + 1
                End If

                If results(0).Item("LeaveType") = "PL" Then
                    PL = PL + 1
                End If
                ' Any non-empty type other than PL and CL goes into OtherLeave, so each leave day
                ' lands in exactly one of the three counts.
                If results(0).Item("LeaveType") <> "" Then
                    If (results(0).Item("LeaveType") <> "PL" And results(0).Item("LeaveType") <> "CL") Then
                        OtherLeave = OtherLeave + 1
                    End If
                End If

                ''</LeaveBreakUp>

                dsSource.Tables(0).Rows.Remove(results(0))
            End If
            results = Nothing
            dtFromDate = DateAdd(DateInterval.Day, 1, dtFromDate)
        Next
        ' PayDays subtracts the summed weekly-off and holiday values from the period length, for
        ' example 31 - (4 + 1) = 26. Absences and leave are not subtracted.
        PayDays = MonthlyTotal - (WeeklyOff + Holiday)
        ' Totals are written even when no day matched, but the row is added to the table only when
        ' valueExist is set.
        drRow.Item("PresentDays") = CStr(PresentDays)
        drRow.Item("AbsentDays") = CStr(AbsentDays)
        drRow.Item("WeeklyOff") = CStr(WeeklyOff)
        drRow.Item("Holidays") = CStr(Holiday)
        drRow.Item("LeaveDays") = CStr(LeaveDays)
        drRow.Item("WeeklyOffPresent") = CStr(WeeklyOffPresentDays)
        drRow.Item("HolidayPresent") = CStr(HolidayPresentDays)
        drRow.Item("LateBy") = LateByCount
        drRow.Item("EarlyBy") = EarlyByCount
        drRow.Item("TotalDays") = CStr(MonthlyTotal)
        drRow.Item("PayDays") = CStr(PayDays)
        drRow.Item("CL") = CStr(CL)
        drRow.Item("PL") = CStr(PL)
        drRow.Item("OtherLeave") = CStr(OtherLeave)

        If valueExist Then
            dsTarget.Tables("EmployeeAttendance").Rows.Add(drRow)
        End If

    End Sub


    ''' <summary>
    ''' Builds one row per employee with each day's status and the number of late arrivals and early
    ''' departures that exceed the grace minutes entered on the page.
    ''' </summary>
    Private Sub CalculateMonthlyLateArrivalEarlyDepartureReport(ByVal objEmployee As eTimeTrackLiteLibrary.Data.Master.Employee, ByVal Days As Integer, ByVal Fromdate As DateTime, ByVal dsSource As DataSet, ByRef dsTarget As DataSet)

        Dim drRow As DataRow
        Dim results() As DataRow
        Dim j As Integer
        Dim PresentDays As Double = 0
        Dim AbsentDays As Double = 0
        Dim WeeklyOff As Double = 0
        Dim LeaveDays As Double = 0
        Dim Holiday As Double = 0
        Dim PresentOnOffHoliday As Double = 0
        Dim _SQLExpression As String
        Dim _FilterExpression As String
        Dim dtFromDate As DateTime
        Dim FirstIn() As String
        Dim DateDiff() As String
        Dim InTime As String
        Dim OutTime As String
        Dim LateBy As String
        Dim ShortBy As String
        Dim l As Integer
        Dim s As Integer
        Dim MinLate As String
        Dim HourLate As String
        Dim MinShort As String
        Dim HourShort As String
        Dim Indays As Double
        Dim OutDays As Double
        Dim InHours As Double
        Dim totalLateCount As Double = 0
        Dim totalEarlyCount As Double = 0
        Dim totalDaysCount As Double = 0
        Dim objDateFormat As New eTimeTrackLiteLibrary.Utilities.DateFormat
        Dim valueExist As Boolean

        valueExist = False

        drRow = dsTarget.Tables("EmployeeAttendance").NewRow()
        drRow.Item("EmployeeId") = objEmployee.EmployeeId
        drRow.Item("EmployeeCode") = objEmployee.EmployeeCode
        drRow.Item("EmployeeName") = objEmployee.EmployeeName
        drRow.Item("Department") = objEmployee.DepartmentSName
        drRow.Item("Company") = objEmployee.CompanySName
        drRow.Item("Grade") = objEmployee.Grade
        drRow.Item("Team") = objEmployee.Team
        drRow.Item("Category") = objEmployee.CategorySName
        drRow.Item("Location") = objEmployee.Location
        drRow.Item("EmployementType") = objEmployee.EmployementType
        drRow.Item("CompanyLogo") = objEmployee.CompanyLogo

        dtFromDate = Fromdate

        j = 0
        Indays = 0
        OutDays = 0

        For i As Integer = 0 To Days
            If dsTarget.Tables("EmployeeAttendance").Columns(CStr(i + 1)) Is Nothing Then

                dsTarget.Tables("EmployeeAttendance").Columns.Add(CStr(i + 1))
            End If

            _SQLExpression = "EmployeeId=" & objEmployee.EmployeeId & " and AttendanceDate=#" & dtFromDate.ToString("yyyy-MM-dd") & "#"
            results = dsSource.Tables(0).Select(_SQLExpression)

            If results.Length = 1 Then
                valueExist = True
                drRow.Item(CStr(i + 1)) = CStr(results(0).Item("StatusCode"))

                'Late By code here
                If results(0).Item("LateBy") > 0 Then
                    ' TotalDays counts every day with any LateBy above zero, including days within
                    ' grace, so it can exceed the late count.
                    totalDaysCount = totalDaysCount + 1
                    MinLate = results(0).Item("LateBy")
                    ' Only minutes strictly above the grace value count: with a grace of 10,
                    ' LateBy 10 is ignored and 11 counts. The grace field must hold a numeric
                    ' value, or CInt throws.
                    If CDbl(MinLate) > CInt(txt_LateEarlyGraceValue.Value) Then

                        totalLateCount = totalLateCount + 1
                    End If
                End If
                'Early By code here
                If results(0).Item("EarlyBy") > 0 Then
                    ' Early departures use the same grace value but do not add to TotalDays.
                    MinShort = results(0).Item("EarlyBy")
                    If CDbl(MinShort) > CInt(txt_LateEarlyGraceValue.Value) Then

                        totalEarlyCount = totalEarlyCount + 1
                    End If
                End If
                dsSource.Tables(0).Rows.Remove(results(0))
            End If
            results = Nothing
            dtFromDate = DateAdd(DateInterval.Day, 1, dtFromDate)
        Next
        drRow.Item("LateBy") = CStr(totalLateCount)
        drRow.Item("EarlyBy") = CStr(totalEarlyCount)
        drRow.Item("TotalDays") = CStr(totalDaysCount)
        If valueExist Then
            dsTarget.Tables("EmployeeAttendance").Rows.Add(drRow)
        End If

    End Sub

    ''' <summary>
    ''' Recalculates attendance over the date range for each employee the login user may see under
    ''' the filter. One OleDb connection is opened before the loop, reused for every employee and
    ''' closed after the loop.
    ''' </summary>
    Private Sub calculateAttendance(ByVal FromDate As DateTime, ByVal Todate As DateTime, ByVal FilterExpression As String)

        Dim _Now As DateTime

        Dim _EmployeeIdList As New ArrayList

        ' Session("LoginUser") must hold a User; its company list and the filter select the
        ' employee ids, sorted ascending.
        Call eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeIdList(_EmployeeIdList, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, FilterExpression, " asc")
        Dim j As Integer = 0
        Dim ds As DataSet = Nothing
        Dim EmployeeAttendanceStatus As String = ""

        Dim Err As New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
        'Recalculate all the attendance data

        If chk_RecalculateAttendance.Checked Then
            ' When recalculation is requested, existing logs for the filter and range are deleted
            ' first. A deletion error shows a message and returns before any employee is
            ' recalculated.
            eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.DeleteAttendanceLogByFilter(CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, FilterExpression, FromDate, Todate, Err)

            If Err.Message <> "" Then
                Call DisplayMessageBox(Err.Message)
                Return
            End If
        End If

        Dim connCalculteAtte As OleDb.OleDbConnection = eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.OpenCalculateEmployeeAttendanceConnection()

        While j < _EmployeeIdList.Count
            EmployeeAttendanceStatus = ""
            ' A non-empty status is shown, and the remaining employees are still calculated.
            EmployeeAttendanceStatus = eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.CalculateEmployeeAttendance(_EmployeeIdList(j), FromDate, Todate, ds, FilterExpression, connCalculteAtte, chk_RecalculateAttendance.Checked, False)
            If EmployeeAttendanceStatus <> "" Then
                Call DisplayMessageBox(EmployeeAttendanceStatus)
            End If
            j = j + 1
        End While

        eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.CloseCalculateEmployeeAttendanceConnection(connCalculteAtte)

        _EmployeeIdList.Clear()
        _EmployeeIdList = Nothing
        ' If ds is still Nothing after the loop, Clear raises an exception that the empty Catch
        ' absorbs, so cleanup does not fail the request.
        Try
            ds.Clear()
            ds.Dispose()
            ds = Nothing
        Catch ex As Exception

        Finally
            ds = Nothing
        End Try
        Return
    End Sub

    ''' <summary>
    ''' Loads the source rows for the report by appending an inclusive AttendanceDate range to the
    ''' caller's filter. FilterExpression must therefore already hold a condition for the leading "
    ''' and " to join onto.
    ''' </summary>
    Private Sub LoadReportData(ByVal FilterExpression As String, ByVal FromDate As String, ByVal ToDate As String, ByRef ObjSourceDataset As DataSet)

        ' The string dates are parsed to Date under the current culture and rewritten as
        ' #yyyy-MM-dd# literals.
        FilterExpression = FilterExpression & " and AttendanceDate >= #" & CType(FromDate, Date).ToString("yyyy-MM-dd") & "# and AttendanceDate <= #" & CType(ToDate, Date).ToString("yyyy-MM-dd") & "#"

        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
        eTimeTrackLiteLibrary.Manage.ReportManagement.LoadReportData(FilterExpression, objError, ObjSourceDataset)

        ' A load error is only shown to the user; the dataset is still handed back to the caller.
        If objError.Message <> "" Then
            Call DisplayMessageBox(objError.Message)
        End If

    End Sub

    ''' <summary>
    ''' Adds one header row to ReportDetails holding the period, print time, user and report title.
    ''' </summary>
    Private Sub GetReportDetails(ByRef TargetDataset As AttendanceDetails, ByVal FromDate As String, ByVal ToDate As String, ByVal ReportName As String)
        Dim drRow As DataRow
        Dim ReportNameTxt As String

        ' When the typed table arrives without columns, seven text columns are defined on a
        ' temporary table and copied into it by name.
        If TargetDataset.Tables("ReportDetails").Columns.Count = 0 Then
            Dim dt As New DataTable()
            dt.Columns.Add("ReportName")
            dt.Columns.Add("FromDate")
            dt.Columns.Add("ToDate")
            dt.Columns.Add("PrintDate")
            dt.Columns.Add("UserName")
            dt.Columns.Add("UserRole")
            dt.Columns.Add("Month")
            dt.TableName = "AttendanceDetails_ReportDetails"
            For Each col As DataColumn In dt.Columns
                TargetDataset.Tables("ReportDetails").Columns.Add(col.ColumnName)
            Next
        End If
        drRow = TargetDataset.Tables("ReportDetails").NewRow()
        drRow.Item("FromDate") = CDate(FromDate).ToString("MMM dd yyyy")
        drRow.Item("ToDate") = CDate(ToDate).ToString("MMM dd yyyy")

        ' The title combines ReportName with the ReportType member. An empty type gives ReportName
        ' alone, "Monthly First In Report" gives the type alone, and any other type is added in
        ' parentheses, with "Monthly Hour Wise Summary" shortened to "Hour Wise Summary". For
        ' "Random Check Report" the ReportName cell is left unset.
        If ReportType = "Monthly Hour Wise Summary" Then
            ReportNameTxt = "Hour Wise Summary"
        Else
            ReportNameTxt = ReportType
        End If

        If ReportName <> "Random Check Report" Then
            If ReportType = "" Then
                drRow.Item("ReportName") = ReportName
            ElseIf ReportType = "Monthly First In Report" Then
                drRow.Item("ReportName") = ReportType
            Else
                drRow.Item("ReportName") = ReportName & " (" & ReportNameTxt & ")"
            End If

        End If

        drRow.Item("PrintDate") = Now.ToString("MMM dd yyyy HH:mm")
        drRow.Item("UserName") = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
        ' Month is the full name of FromDate's month, such as "March", so a range spanning two
        ' months is labelled with its first month.
        drRow.Item("Month") = CDate(FromDate).ToString("MMMM")
        TargetDataset.Tables("ReportDetails").Rows.Add(drRow)
    End Sub

    ''' <summary>
    ''' Fills the year and month dropdowns and preselects the current month; the year dropdown keeps
    ''' its own default selection.
    ''' </summary>
    Private Sub LoadMonthYearForReport()
        Dim dtNow As DateTime

        CommonFunctions.LoadYearsDropDown(drp_SelectYrear)
        CommonFunctions.LoadMonthsDropDown(drp_SelectMonth)

        dtNow = Now.Date
        ' CStr gives the unpadded month number, such as "3" for March, so the month items' values
        ' must use that form.
        Me.drp_SelectMonth.SelectedValue = CStr(dtNow.Month)
    End Sub
End Class
