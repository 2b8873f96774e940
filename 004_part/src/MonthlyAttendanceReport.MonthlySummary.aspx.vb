' Builds the per-employee summary rows of a monthly attendance report from daily attendance rows,
' and exports a monthly summary as CSV. Each Calculate routine walks Days+1 consecutive dates from
' Fromdate, selects the employee's row for each date and adds any missing per-day columns to the
' shared EmployeeAttendance table. It accumulates totals, removes each consumed source row, and
' appends the finished row only when at least one day matched. getAttendanceDates fills the header
' row of day labels for the same column numbering. The CSV export follows the same per-date walk,
' then writes the text to the response and ends it.
#Region "NameSpace"
Imports System.Data
Imports System.Drawing
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Microsoft.Reporting.WebForms
Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.General
Imports eTimeTrackLiteLibrary.Master
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Transaction
Imports System.Collections.Generic
#End Region

Partial Public Class Reports_MonthlyAttendanceReport
    Inherits System.Web.UI.Page


#Region "Calculate Monthly Summary"


    ''' <summary>
    ''' Overtime and Duration are in minutes and are formatted by ConvertMinuteToProperFormat. For
    ''' "OT Summary", total OT goes to LogRecords and total duration to TotalDays, but only when OT
    ''' is above zero. Every other report type also writes their sum to PayDays, and does so when
    ''' either total is above zero.
    ''' </summary>
    Private Sub CalculateOTSummary(ByVal objEmployee As Employee, ByVal Days As Integer, ByVal Fromdate As Date, ByVal dsSource As DataSet, ByRef dsTarget As DataSet, ByVal ReportType As String)
        ' NewRow only takes the table's schema; the row is not part of the table until Rows.Add,
        ' so an employee that fails the checks below leaves no trace.
        Dim dtrDisplyReport As DataRow = dsTarget.Tables("EmployeeAttendance").NewRow()
        dtrDisplyReport("EmployeeId") = objEmployee.EmployeeId
        dtrDisplyReport("EmployeeCode") = objEmployee.EmployeeCode
        dtrDisplyReport("EmployeeName") = objEmployee.EmployeeName
        dtrDisplyReport("Department") = objEmployee.DepartmentSName
        dtrDisplyReport("Company") = objEmployee.CompanySName
        dtrDisplyReport("CompanyLogo") = objEmployee.CompanyLogo


        Dim ctr As Integer = 0
        Dim dtfa As New DateFormat
        Dim dt As Date = Fromdate

        Dim totOtHrs As Double = 0
        Dim totPayHrs As Double = 0
        Dim totHrs As Double = 0
        Dim iOThrs, iThrs As Integer
        Dim str As String = ""
        Dim RecordFlag As Boolean = False

        ' Days is an inclusive bound: Days = 29 processes 30 dates, and column n always stands for
        ' Fromdate plus n-1 days.
        While (ctr <= Days)
            ' The date goes into a #...# literal in yyyy-MM-dd form, so DataTable.Select reads it
            ' the same way in any culture; EmployeeId is concatenated unquoted as a number.
            Dim dr1() As DataRow = dsSource.Tables(0).Select("EmployeeId=" & objEmployee.EmployeeId & " and AttendanceDate=#" & dt.ToString("yyyy-MM-dd") & "#")


            ' Columns are created on demand and kept on the shared table, so later employees reuse
            ' them; ctr = 0 gives the column "1d6".
            If dsTarget.Tables("EmployeeAttendance").Columns(ctr + 1 & "d6") Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(ctr + 1 & "d6")
            End If

            ' A day counts only on exactly one matching row; a missing day or a duplicated date is
            ' skipped entirely.
            If dr1.Length = 1 Then

                RecordFlag = True

                iOThrs = CInt(dr1(0)("OverTime"))
                iThrs = CInt(dr1(0)("Duration"))
                ' Days with zero overtime leave their cell DBNull instead of a formatted zero.
                If Not iOThrs = 0 Then
                    str = dtfa.ConvertMinuteToProperFormat(iOThrs)
                    dtrDisplyReport(ctr + 1 & "d6") = str
                    totOtHrs += iOThrs
                End If
                If Not iThrs = 0 Then
                    totHrs += iThrs
                End If
                ' This removes the row from the caller's DataSet, so a source DataSet cannot be
                ' used for a second pass, and each later Select scans fewer rows.
                dsSource.Tables(0).Rows.Remove(dr1(0))
            End If

            dr1 = Nothing

            dt = DateAdd(DateInterval.Day, 1, dt)
            ctr = ctr + 1
        End While

        If ReportType = "OT Summary" Then
            If totOtHrs > 0 Then
                Dim str1 As String = dtfa.ConvertMinuteToProperFormat(CInt(totOtHrs))
                Dim str2 As String = dtfa.ConvertMinuteToProperFormat(CInt(totHrs))
                dtrDisplyReport("LogRecords") = str1

                dtrDisplyReport("TotalDays") = str2

                If RecordFlag = True Then
                    dsTarget.Tables("EmployeeAttendance").Rows.Add(dtrDisplyReport)
                End If
            End If
        Else
            If totOtHrs > 0 Or totHrs > 0 Then
                Dim str2 As String = dtfa.ConvertMinuteToProperFormat(CInt(totOtHrs))
                Dim str1 As String = dtfa.ConvertMinuteToProperFormat(CInt(totHrs))
                ' Example: 90 OT minutes plus 480 duration minutes give 570 minutes, which is
                ' formatted into PayDays.
                totPayHrs = totOtHrs + totHrs
                Dim str3 As String = dtfa.ConvertMinuteToProperFormat(CInt(totPayHrs))
                dtrDisplyReport("LogRecords") = str2
                dtrDisplyReport("TotalDays") = str1
                dtrDisplyReport("PayDays") = str3
                If RecordFlag = True Then
                    dsTarget.Tables("EmployeeAttendance").Rows.Add(dtrDisplyReport)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each day cell gets the row's StatusCode, and counts are summed by category. Days after the
    ''' employee's DOR are left out of the working days, and pay days are working days minus
    ''' absences and minus leave whose type is marked as Absent.
    ''' </summary>
    Private Sub CalculateMonthlySummary(ByVal objEmployee As Employee, ByVal Days As Integer, ByVal Fromdate As Date, ByVal dsSource As DataSet, ByRef dsTarget As DataSet)
        Dim dtLeaveType As New DataView
        Dim objErr As New ErrorObj
        ' The leave type list is loaded once per employee and used only to find which leave types
        ' count as absence.
        LeaveTypeManagement.GetLeaveTypeDetails(dtLeaveType, objErr)

        Dim dtrDisplyReport As DataRow = dsTarget.Tables("EmployeeAttendance").NewRow()
        dtrDisplyReport("EmployeeId") = objEmployee.EmployeeId
        dtrDisplyReport("EmployeeCode") = objEmployee.EmployeeCode
        dtrDisplyReport("EmployeeName") = objEmployee.EmployeeName
        dtrDisplyReport("Department") = objEmployee.DepartmentSName
        dtrDisplyReport("Company") = objEmployee.CompanySName
        dtrDisplyReport("CompanyLogo") = objEmployee.CompanyLogo


        Dim ctr As Integer = 0
        Dim PresentDays As Double = 0.0
        Dim AbsentDays As Double = 0.0
        Dim LeaveDays As Double = 0
        Dim WeeklyOff As Double = 0.0
        Dim Holidays As Double = 0.0
        Dim WeeklyOffPresent As Double = 0.0
        Dim HolidayPresent As Double = 0.0
        Dim PL As Double = 0.0
        Dim SL As Double = 0.0
        Dim CL As Double = 0.0
        Dim OtherLeave As Double = 0.0
        Dim LateBy As Integer = 0
        Dim EarlyBy As Integer = 0
        Dim Repetition As Boolean = False
        Dim WOH As Double = 0.0
        Dim TotalPayDays As Double
        Dim LeaveAbsent As Double = 0
        ' Converted back to Date at each day's check, so only the date part of DOR is compared
        ' with the walked date.
        Dim dealingDate As String = objEmployee.DOR.ToString("dd-MMM-yyyy")
        Dim TotalWorkingDays As Double
        Dim fromdt As Date = Fromdate
        Dim DateDiff As Integer = 0
        Dim dr As DataRow()
        While (ctr <= Days)
            If dsTarget.Tables("EmployeeAttendance").Columns(CStr(ctr + 1)) Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(CStr(ctr + 1))
            End If
            dr = dsSource.Tables(0).Select("EmployeeId=" & objEmployee.EmployeeId & " and AttendanceDate=#" & fromdt.ToString("yyyy-MM-dd") & "#")
            ' Dates up to and including DOR are counted. Later dates only raise DateDiff. Example:
            ' a 1st-to-31st range (Days = 30) with DOR on the 20th gives DateDiff = 11.
            If CType(dealingDate, Date) >= fromdt Then


                If dr.Length = 1 Then
                    Repetition = True
                    dtrDisplyReport(CStr(ctr + 1)) = CStr(dr(0)("StatusCode"))
                    PresentDays += CDbl(dr(0)("Present"))
                    AbsentDays += CDbl(dr(0)("Absent"))
                    WeeklyOff += CDbl(dr(0)("WeeklyOff"))
                    LeaveDays += CDbl(dr(0)("LeaveDuration"))
                    Holidays += CDbl(dr(0)("Holiday"))
                    ' OverTime is summed unconverted and stored as TotalWeekendHours.
                    WOH += CDbl(dr(0)("OverTime"))

                    ' Presence on a weekly off day or a holiday is tallied separately, as well as
                    ' being in PresentDays.
                    If CDbl(dr(0)("Present")) > 0 And CInt(dr(0)("WeeklyOff")) > 0 Then
                        WeeklyOffPresent += CDbl(dr(0)("Present"))
                    End If
                    If CDbl(dr(0)("Present")) > 0 And CInt(dr(0)("Holiday")) > 0 Then
                        HolidayPresent += CDbl(dr(0)("Present"))
                    End If

                    ' IsOnLeave is compared with the text "-1". Every leave type row whose short
                    ' name matches and whose MarkedAs is "Absent" adds this day's LeaveDuration to
                    ' LeaveAbsent, since the loop does not stop at the first match.
                    If dr(0)("IsOnLeave") = "-1" Then
                        Dim sLeaveType As String = CStr(dr(0)("LeaveType"))
                        Dim iCtr As Integer
                        For iCtr = 0 To dtLeaveType.Count - 1
                            If dtLeaveType(iCtr)("LeaveTypeSName") = sLeaveType Then
                                If dtLeaveType(iCtr)("MarkedAs") = "Absent" Then
                                    LeaveAbsent += CDbl(dr(0)("LeaveDuration"))
                                End If
                            End If

                        Next

                    End If

                    ' Any leave code other than PL, CL and SL, including a blank one, lands in
                    ' OtherLeave.
                    If CStr(dr(0)("LeaveType")) = "PL" Then

                        PL += CDbl(dr(0)("LeaveDuration"))

                    ElseIf CStr(dr(0)("LeaveType")) = "CL" Then

                        CL += CDbl(dr(0)("LeaveDuration"))

                    ElseIf CStr(dr(0)("LeaveType")) = "SL" Then

                        SL += CDbl(dr(0)("LeaveDuration"))

                    Else

                        OtherLeave += CDbl(dr(0)("LeaveDuration"))

                    End If

                    ' LateBy and EarlyBy count days with a positive value, not minutes.
                    If CInt(dr(0)("LateBy")) > 0 Then
                        LateBy += 1
                    End If

                    If CInt(dr(0)("EarlyBy")) > 0 Then
                        EarlyBy += 1
                    End If

                    dsSource.Tables(0).Rows.Remove(dr(0))

                End If
            Else
                DateDiff += 1
            End If


            dr = Nothing


            fromdt = DateAdd(DateInterval.Day, 1, fromdt)
            ctr = ctr + 1
        End While
        ' Continuing the example: 31 dates minus DateDiff 11 gives 20 working days.
        TotalWorkingDays = Days + 1 - DateDiff

        ' Example: 20 working days with 2 absent days and 1 day of absence-marked leave gives 17
        ' pay days.
        TotalPayDays = TotalWorkingDays - (AbsentDays + LeaveAbsent)


        ' Totals are stored as text through CStr, so fractions appear as the current culture
        ' writes them, for example 0.5.
        dtrDisplyReport("PresentDays") = CStr(PresentDays)
        dtrDisplyReport("AbsentDays") = CStr(AbsentDays)
        dtrDisplyReport("WeeklyOff") = CStr(WeeklyOff)
        dtrDisplyReport("Holidays") = CStr(Holidays)
        dtrDisplyReport("LeaveDays") = CStr(LeaveDays)
        dtrDisplyReport("WeeklyOffPresent") = CStr(WeeklyOffPresent)
        dtrDisplyReport("HolidayPresent") = CStr(HolidayPresent)
        dtrDisplyReport("PL") = CStr(PL)
        dtrDisplyReport("SL") = CStr(SL)
        dtrDisplyReport("CL") = CStr(CL)
        dtrDisplyReport("OtherLeave") = CStr(OtherLeave)


        dtrDisplyReport("PayDays") = CStr(TotalPayDays)
        dtrDisplyReport("LateBy") = CStr(LateBy)
        dtrDisplyReport("EarlyBy") = CStr(EarlyBy)
        dtrDisplyReport("TotalWeekendHours") = CStr(WOH)
        ' An employee with no matched day in the range gets no row.
        If Repetition = True Then

            dsTarget.Tables("EmployeeAttendance").Rows.Add(dtrDisplyReport)
        End If
    End Sub


    ''' <summary>
    ''' Column n holds the day's StatusCode, and columns nd1 to nd3 hold the P1, P2 and P3 statuses.
    ''' All period totals are joined into one descriptive sentence in LogRecords.
    ''' </summary>
    Private Sub CalculatePeriodwiseReportSummary(ByVal objEmployee As Employee, ByVal Days As Integer, ByVal Fromdate As Date, ByVal dsSource As DataSet, ByRef dsTarget As DataSet)
        Dim dtrDisplyReport As DataRow = dsTarget.Tables("EmployeeAttendance").NewRow()
        dtrDisplyReport("EmployeeId") = objEmployee.EmployeeId
        dtrDisplyReport("EmployeeCode") = objEmployee.EmployeeCode
        dtrDisplyReport("EmployeeName") = objEmployee.EmployeeName
        dtrDisplyReport("Department") = objEmployee.DepartmentSName
        dtrDisplyReport("Company") = objEmployee.CompanySName
        dtrDisplyReport("CompanyLogo") = objEmployee.CompanyLogo


        Dim ctr As Integer = 0
        Dim dt As Date = Fromdate
        Dim PresentDays As Double = 0.0
        Dim AbsentDays As Double = 0.0
        Dim LeaveDays As Double = 0.0
        Dim WO_H_D As Double = 0.0
        Dim HoliDays As Double = 0.0
        Dim PlDays As Double = 0.0
        Dim totHrs As Double = 0.0
        Dim totOHrs As Double = 0.0
        ' VB starts these Integers at 0 and Repetition at False, so the sums begin at zero without
        ' explicit initialisers.
        Dim iLateDays, iEarlyDays, iWHrs As Integer
        Dim sThrs, sOhrs, sWhrs As String
        Dim df As New DateFormat
        Dim Repetition As Boolean
        While (ctr <= Days)
            Dim dr1() As DataRow = dsSource.Tables(0).Select("EmployeeId=" & objEmployee.EmployeeId & " and AttendanceDate=#" & dt.ToString("yyyy-MM-dd") & "#")

            If dsTarget.Tables("EmployeeAttendance").Columns(CStr(ctr + 1)) Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(CStr(ctr + 1))
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(ctr + 1 & "d1") Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(ctr + 1 & "d1")
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(ctr + 1 & "d2") Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(ctr + 1 & "d2")
            End If
            If dsTarget.Tables("EmployeeAttendance").Columns(ctr + 1 & "d3") Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(ctr + 1 & "d3")
            End If

            If dr1.Length = 1 Then
                Repetition = True
                dtrDisplyReport(CStr(ctr + 1)) = CStr(dr1(0)("StatusCode"))
                dtrDisplyReport(ctr + 1 & "d1") = CStr(dr1(0)("P1Status"))
                dtrDisplyReport(ctr + 1 & "d2") = CStr(dr1(0)("P2Status"))
                dtrDisplyReport(ctr + 1 & "d3") = CStr(dr1(0)("P3Status"))

                totHrs += CDbl(dr1(0)("Duration"))
                totOHrs += CDbl(dr1(0)("OverTime"))
                PresentDays += CDbl(dr1(0)("Present"))
                AbsentDays += CDbl(dr1(0)("Absent"))
                WO_H_D += CDbl(dr1(0)("WeeklyOff"))
                HoliDays += CDbl(dr1(0)("Holiday"))
                PlDays += CDbl(dr1(0)("LeaveDuration"))
                ' Late minutes are summed only on late days, and those days are counted. Example:
                ' late by 10 and 25 minutes on two days gives iWHrs = 35 and iLateDays = 2.
                If CInt(dr1(0)("LateBy")) > 0 Then
                    iWHrs += CInt(dr1(0)("LateBy"))
                    iLateDays += 1
                End If
                If CInt(dr1(0)("EarlyBy")) > 0 Then
                    iEarlyDays += 1
                End If

                dsSource.Tables(0).Rows.Remove(dr1(0))
            End If


            dr1 = Nothing
            dt = DateAdd(DateInterval.Day, 1, dt)
            ctr = ctr + 1
        End While

        ' CInt rounds any fractional minute total before it is formatted.
        sOhrs = df.ConvertMinuteToProperFormat(CInt(totOHrs))
        sThrs = df.ConvertMinuteToProperFormat(CInt(totHrs))
        sWhrs = df.ConvertMinuteToProperFormat(iWHrs)

        ' The labels are fixed English text; the report shows this whole string as a single field.
        dtrDisplyReport("LogRecords") = " Total Duration: " + sThrs + " Hrs. Total OT: " + sOhrs + " Hrs. Present: " + CStr(PresentDays) + " Absent: " + CStr(AbsentDays) + " WeeklyOff: " + CStr(WO_H_D) + " Holidays: " + CStr(HoliDays) + " Leaves Taken: " + CStr(PlDays) + " Late By Hrs: " + (sWhrs) + " Late By Days: " + CStr(iLateDays) + " Early going By Days: " + CStr(iEarlyDays)
        If Repetition = True Then


            dsTarget.Tables("EmployeeAttendance").Rows.Add(dtrDisplyReport)
        End If
    End Sub


#End Region


    ''' <summary>
    ''' Fills one row of dsTarget's Dates table, whose column n labels fromdate plus n-1 days. That
    ''' table must already exist. The empty AttendanceDetails_Dates table added here makes a second
    ''' call on the same DataSet throw a duplicate-name exception.
    ''' </summary>
    Private Sub getAttendanceDates(ByVal fromdate As Date, ByVal Todate As Date, ByRef dsTarget As DataSet)
        Dim d As Integer
        Dim dtsource As New DataTable
        dtsource.TableName = "AttendanceDetails_Dates"
        dsTarget.Tables.Add(dtsource)
        ' DateDiff counts whole days, so the 1st to the 31st gives d = 30 and 31 columns; a Todate
        ' before fromdate makes d negative and the loop does nothing.
        d = CInt(DateDiff(DateInterval.Day, fromdate, Todate))
        Dim ctr As Integer = 0
        Dim dt As Date = fromdate
        While (ctr <= d)
            If dsTarget.Tables("Dates").Columns(CStr(ctr + 1)) Is Nothing Then
                dsTarget.Tables("Dates").Columns.Add(CStr(ctr + 1))
            End If
            Dim drDateRow As DataRow
            ' The table keeps a single row: the first date creates it, and later dates write into
            ' row 0. AcceptChanges marks that row unchanged.
            If dsTarget.Tables("Dates").Rows.Count <> 0 Then
                drDateRow = dsTarget.Tables("Dates").Rows(0)
                ' Example: Monday the 3rd becomes "3 M"; for the "Monthly First In Report" type
                ' the cell is overwritten with the ISO date instead.
                drDateRow(CStr(ctr + 1)) = CType(dt.Day, String) & " " & GetDayOfTheWeek(dt.DayOfWeek)
                If ReportType = "Monthly First In Report" Then
                    drDateRow(CStr(ctr + 1)) = dt.ToString("yyyy-MM-dd")
                End If
                drDateRow.AcceptChanges()

            Else
                drDateRow = dsTarget.Tables("Dates").NewRow
                drDateRow(CStr(ctr + 1)) = CType(dt.Day, String) & " " & GetDayOfTheWeek(dt.DayOfWeek)
                If ReportType = "Monthly First In Report" Then
                    drDateRow(CStr(ctr + 1)) = dt.ToString("yyyy-MM-dd")
                End If
                dsTarget.Tables("Dates").Rows.Add(drDateRow)
            End If
            dt = DateAdd(DateInterval.Day, 1, dt)

            ctr = ctr + 1

        End While

    End Sub

    ''' <summary>
    ''' Maps DayOfWeek values (0 = Sunday to 6 = Saturday) to short labels. "St" and "Th" keep
    ''' Saturday and Thursday apart from Sunday and Tuesday, and any other value gives an empty
    ''' string.
    ''' </summary>
    Public Function GetDayOfTheWeek(ByVal Day As Integer) As String
        Dim WeekDay As String
        Select Case Day
            Case 0
                WeekDay = "S"
            Case 1
                WeekDay = "M"
            Case 2
                WeekDay = "T"
            Case 3
                WeekDay = "W"
            Case 4
                WeekDay = "Th"
            Case 5
                WeekDay = "F"
            Case 6
                WeekDay = "St"
            Case Else
                WeekDay = ""
        End Select
        Return WeekDay

    End Function

    ''' <summary>
    ''' The CSV header is employee code, present days, one column per leave type in list order, then
    ''' weekly off, holiday and absent days. Each employee with at least one matched day adds one
    ''' line, and the text is sent as a downloadable file.
    ''' </summary>
    Public Sub ExportToExcelMonthlySummaryDetailsForSpine(ByVal EmployeeDataTable As DataTable, ByVal EmployeeList As ArrayList, ByVal FromDate As String, ByVal ToDate As String, ByVal objEmployeeList As ArrayList)
        Dim rowIndex As Integer = 0
        Dim df As New DateFormat
        Dim Rec As String = ""
        Rec = "Employee Code ,Present Days,"
        Dim objLeaveTypeName As New ArrayList
        Dim objErr As New ErrorObj
        Dim ICtr As Integer = 0
        ' The leave type list also serves as the per-employee accumulator, with each running total
        ' kept as text in Valuename.
        LeaveTypeManagement.GetLeaveTypeNamesList(objLeaveTypeName, objErr)

        While (objLeaveTypeName.Count > ICtr)
            Rec = Rec & CType(objLeaveTypeName(ICtr), RecordList).Name.ToString & ","
            ICtr = ICtr + 1
        End While

        Rec = Rec + "Weekly Off,Holiday,Absent Days" + vbNewLine
        ' EmployeeList only supplies the count; employee data comes from objEmployeeList at the
        ' same index, so the two lists must line up.
        While (rowIndex < EmployeeList.Count)

            ' Resets every leave total to "0" so that one employee's leave does not carry into the
            ' next line.
            ICtr = 0
            While (objLeaveTypeName.Count > ICtr)
                CType(objLeaveTypeName(ICtr), RecordList).Valuename = CStr(0)
                ICtr = ICtr + 1
            End While
            Dim Present As Double = 0
            Dim Absent As Double = 0
            Dim LeaveDays As Integer = 0
            Dim WeeklyOff As Double = 0
            Dim Holidays As Double = 0
            Dim WeeklyOffPresent As Double = 0
            Dim HolidayPresent As Double = 0
            Dim dtDate As Date
            Dim Repetition As Boolean = False

            dtDate = CDate(FromDate)
            ' The walk includes ToDate; reformatting dtDate drops any time part before the
            ' comparison.
            While CDate(dtDate.ToString("yyyy-MM-dd")) <= CDate(ToDate)
                Dim dr() As DataRow = EmployeeDataTable.Select("EmployeeId=" & CStr(CType(objEmployeeList(rowIndex), Employee).EmployeeId) & " and AttendanceDate=#" & dtDate.ToString("yyyy-MM-dd") & "#")
                If dr.Length = 1 Then
                    Repetition = True

                    Present += CDbl(dr(0)("Present"))
                    Absent += CDbl(dr(0)("Absent"))
                    WeeklyOff += CDbl(dr(0)("WeeklyOff"))
                    Holidays += CDbl(dr(0)("Holiday"))

                    If CDbl(dr(0)("Present")) > 0 And CInt(dr(0)("WeeklyOff")) > 0 Then
                        WeeklyOffPresent += CDbl(dr(0)("Present"))
                    End If
                    If CDbl(dr(0)("Present")) > 0 And CInt(dr(0)("Holiday")) > 0 Then
                        HolidayPresent += CDbl(dr(0)("Present"))
                    End If

                    ' Leave duration goes to the first leave type whose Id equals the row's
                    ' LeaveTypeId; leave of a type not in the list appears in no column.
                    If CBool(dr(0)("IsOnLeave")) Then
                        ICtr = 0
                        While (objLeaveTypeName.Count > ICtr)
                            If CType(objLeaveTypeName(ICtr), RecordList).Id = CType(dr(0)("LeaveTypeId"), Integer) Then
                                CType(objLeaveTypeName(ICtr), RecordList).Valuename = CStr(CType(CType(objLeaveTypeName(ICtr), RecordList).Valuename, Double) + CType(dr(0)("LeaveDuration"), Double))
                                Exit While
                            End If
                            ICtr = ICtr + 1
                        End While
                    End If

                    ' Removes the row from the caller's table, so each date row is used once.
                    EmployeeDataTable.Rows.Remove(dr(0))
                End If
                dtDate = DateAdd(DateInterval.Day, 1, dtDate)
            End While

            If Repetition = True Then
                ' With a box unchecked, presence on holidays or weekly offs is taken back out of
                ' Present. Example: 22 present including 2 holiday and 1 weekly off, both
                ' unchecked, gives 19.
                If chk_IncludeHPInPR.Checked = False Then
                    If HolidayPresent > 0 Then
                        Present = Present - HolidayPresent
                    End If
                End If

                If chk_IncludeWOPInPR.Checked = False Then
                    If WeeklyOffPresent > 0 Then
                        Present = Present - WeeklyOffPresent
                    End If
                End If
                ' Commas become spaces so the code cannot split into extra CSV fields.
                Dim sEmployeeCode As String = CType(objEmployeeList(rowIndex), Employee).EmployeeCode.ToString.Replace(",", " ")
                If chk_prefixZero.Checked = True Then
                    ' The digit count comes from drp_NoofDigit's text, which must convert to an
                    ' Integer or CType throws.
                    CommonFunctions.PrefixZeroInString(sEmployeeCode, CType(drp_NoofDigit.Text, Integer))
                End If
                Rec = Rec + sEmployeeCode + ","
                Rec = Rec + Present.ToString.Replace(",", " ") + ","

                ICtr = 0
                While (objLeaveTypeName.Count > ICtr)
                    Rec = Rec + CType(objLeaveTypeName(ICtr), RecordList).Valuename + ","
                    ICtr = ICtr + 1
                End While


                Rec = Rec + CType(WeeklyOff, String) + ","
                Rec = Rec + CType(Holidays, String) + ","
                ' Each line is built with a trailing comma and newline, and the next step cuts
                ' from the last comma, turning "...,3," plus newline into "...,3" plus newline.
                Rec = Rec + Absent.ToString.Replace(",", " ") + "," + vbNewLine

                If Rec <> "" Then
                    Rec = Rec.Remove(Rec.LastIndexOf(",")) & vbNewLine
                End If
            End If
            rowIndex = rowIndex + 1
        End While

        ' The attachment header makes the browser save the text as MonthlySummaryCSVExport.csv,
        ' although the content type is set to the Excel MIME type.
        Response.AddHeader("Content-Disposition", "attachment; filename=MonthlySummaryCSVExport.csv")
        Response.ContentType = "application/vnd.ms-excel"
        ' The cookie ExcelDownloadFlag, with value "Flag" and a one-day expiry, is sent along with
        ' the file.
        Dim fileDownloadCookie As New HttpCookie("ExcelDownloadFlag")
        fileDownloadCookie.Value = "Flag"
        fileDownloadCookie.Expires = DateTime.Now.AddDays(1)
        Response.AppendCookie(fileDownloadCookie)
        Response.Write(Rec)
        Response.Flush()
        ' Response.End ends the request by aborting the thread, so code after this call in the
        ' caller does not run.
        Response.[End]()

    End Sub

End Class
