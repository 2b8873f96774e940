Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.DataFilter
Imports Microsoft.Reporting.WebForms
Imports System.Web

Partial Public Class Reports_MonthlyAttendanceReport
    Inherits System.Web.UI.Page

    'week number as a key and the week days from the week number will be 
    'stored in comma separated values

    ''' <summary>
    ''' Fills the given map from a day and week key to a column name in the EmployeeAttendance
    ''' table. Add throws on a key already present, so it needs a new, empty dictionary before each
    ''' call.
    ''' </summary>
    Public Sub LoadDictionaryValuesForReport(ByVal dictWeekList As Dictionary(Of String, String))
        dictWeekList.Add("Sun1", "1")
        dictWeekList.Add("Mon1", "2")
        dictWeekList.Add("Tue1", "3")
        dictWeekList.Add("Wed1", "4")
        dictWeekList.Add("Thu1", "5")
        dictWeekList.Add("Fri1", "6")
        dictWeekList.Add("Sat1", "7")

        dictWeekList.Add("Sun2", "8")
        dictWeekList.Add("Mon2", "9")
        dictWeekList.Add("Tue2", "10")
        dictWeekList.Add("Wed2", "11")
        dictWeekList.Add("Thu2", "12")
        dictWeekList.Add("Fri2", "13")
        dictWeekList.Add("Sat2", "14")

        dictWeekList.Add("Sun3", "15")
        dictWeekList.Add("Mon3", "16")
        dictWeekList.Add("Tue3", "17")
        dictWeekList.Add("Wed3", "18")
        dictWeekList.Add("Thu3", "19")
        dictWeekList.Add("Fri3", "20")
        dictWeekList.Add("Sat3", "21")

        dictWeekList.Add("Sun4", "22")
        dictWeekList.Add("Mon4", "23")
        dictWeekList.Add("Tue4", "24")
        dictWeekList.Add("Wed4", "25")
        dictWeekList.Add("Thu4", "26")
        dictWeekList.Add("Fri4", "27")
        dictWeekList.Add("Sat4", "28")

        dictWeekList.Add("Sun5", "29")
        dictWeekList.Add("Mon5", "30")
        dictWeekList.Add("Tue5", "31")
        dictWeekList.Add("Wed5", "6d1")
        dictWeekList.Add("Thu5", "7d1")
        dictWeekList.Add("Fri5", "8d1")
        dictWeekList.Add("Sat5", "9d1")

        'total for a week we want to be added to the days
        dictWeekList.Add("week1", "1d1")
        dictWeekList.Add("week2", "2d1")
        dictWeekList.Add("week3", "3d1")
        dictWeekList.Add("week4", "4d1")
        dictWeekList.Add("week5", "5d1")
        dictWeekList.Add("week6", "8d9")


        dictWeekList.Add("Sun6", "1d9")
        dictWeekList.Add("Mon6", "2d9")
        dictWeekList.Add("Tue6", "3d9")
        dictWeekList.Add("Wed6", "4d9")
        dictWeekList.Add("Thu6", "5d9")
        dictWeekList.Add("Fri6", "6d9")
        dictWeekList.Add("Sat6", "7d9")


    End Sub

    ''' <summary>
    ''' Formats a count of minutes as hours and minutes. Only the minutes are padded, e.g. 125 gives
    ''' "2:05", 45 gives "00:45" and 7 gives "00:07".
    ''' </summary>
    Public Function ConvertMinuteToProperFormat(ByVal minute As Integer) As String
        If minute >= 60 Then
            Return CStr(minute \ 60) & ":" & Format((minute - (minute \ 60) * 60), "00")
        Else
            If minute < 10 Then
                Return "00:0" & minute.ToString()
            Else
                Return "00:" & minute.ToString()
            End If


        End If

    End Function

    Protected Sub drp_ReportType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_ReportType.SelectedIndexChanged

        ' Clears any report already loaded, so its definition and data do not carry over to the
        ' newly chosen type.
        ReportViewer1.Reset()

        ' Form 13 picks one month and year, while every other type picks a from and to date. The
        ' cell captions are relabelled to match.
        If drp_ReportType.Text = "Form13 Report" Then

            drp_ReportType.Text = "Form13 Report"
            ReportProtoType.Title = "Monthly Form 13 Status Report"

            Drp_FromDateDD.Visible = False
            Drp_FromDateMM.Visible = False
            Drp_FromDateYYYY.Visible = False
            Drp_ToDateDD.Visible = False
            Drp_ToDateMM.Visible = False
            Drp_ToDateYYYY.Visible = False
            drp_SelectYrear.Visible = True
            drp_SelectMonth.Visible = True
            tdSelectMonth.InnerText = "Select Month"
            tdSelectYear.InnerText = "SelectYear"
            ' The default file format entry follows the report type: the first entry for Form 13
            ' and the second for the rest.
            rbtn_FileFormat.SelectedIndex = 0

        Else
            Drp_FromDateDD.Visible = True
            Drp_FromDateMM.Visible = True
            Drp_FromDateYYYY.Visible = True
            Drp_ToDateDD.Visible = True
            Drp_ToDateMM.Visible = True
            Drp_ToDateYYYY.Visible = True
            drp_SelectYrear.Visible = False
            drp_SelectMonth.Visible = False
            rbtn_FileFormat.SelectedIndex = 1
            tdSelectMonth.InnerText = "From Date"
            tdSelectYear.InnerText = "To Date"
        End If
        'logo checkbox is hidden for this report type
        If drp_ReportType.Text = "Monthly Sheet Designation" Then
            chk_ShowCompanyLogo.Visible = False
        Else
            chk_ShowCompanyLogo.Visible = True
        End If
        'logo checkbox is hidden for this report type
        If drp_ReportType.Text = "CSV Export" Then
            chk_ShowCompanyLogo.Visible = False
        End If
        ' The grace value input is shown only for the late arrival and early departure report.
        If drp_ReportType.Text = "Monthly Late Arrival Early Departure Report" Then
            lblLateEarlyGraceValue.Visible = True
            txt_LateEarlyGraceValue.Visible = True
            lbl_LateEarlyDescription.Visible = True
        Else
            lblLateEarlyGraceValue.Visible = False
            txt_LateEarlyGraceValue.Visible = False
            lbl_LateEarlyDescription.Visible = False
        End If
    End Sub

    Private Sub CalculateMonthlyForm13StatusReport(ByVal objEmployee As Data.Master.Employee, ByVal Days As Integer, ByVal Fromdate As Date, ByVal dsSource As DataSet, ByRef dsTarget As DataSet, ByVal Todate As Date)
        ' @status table
        ' StatusCode   LeaveCredit     WeeklyOff       Present(only giving x hours of work)
        ' L            0               0               0
        ' L            0               0               1
        ' L            0.5             0               0 
        ' L            0.5             0               1
        ' L            0.25            0               0
        ' L            0.25            0               1
        ' L            0.75            0               0
        ' L            0.75            0               1
        'No need to check present hours for now
        Dim dictNewWeekList As New Dictionary(Of String, String) 'week number, week days
        ' A new dictionary is filled, so the Add calls in the loader cannot meet duplicate keys, and
        ' it is shared only once it is full.
        LoadDictionaryValuesForReport(dictNewWeekList)
        dictWeekList = dictNewWeekList
        Dim drReportRow As DataRow = dsTarget.Tables("EmployeeAttendance").NewRow()
        drReportRow("EmployeeId") = objEmployee.EmployeeId
        drReportRow("EmployeeCode") = objEmployee.EmployeeCode
        drReportRow("EmployeeName") = objEmployee.EmployeeName
        drReportRow("Department") = objEmployee.DepartmentSName
        drReportRow("Company") = objEmployee.CompanySName
        drReportRow("Grade") = objEmployee.Grade
        drReportRow("Team") = objEmployee.Team
        drReportRow("Category") = objEmployee.CategorySName
        drReportRow("Location") = objEmployee.Location
        drReportRow("EmployementType") = objEmployee.EmployementType
        drReportRow("Designation") = objEmployee.Designation
        drReportRow("CompanyLogo") = objEmployee.CompanyLogo
        Dim lintHoliday As Double      'this is the actual holiday
        Dim lintCounter As Integer = 0
        Dim ldblLeaveDuration As Double = 0            'leave
        Dim ldblAbsent As Double = 0                   'absent
        Dim ldblPresent As Double = 0
        Dim ldateFromdate As Date = Fromdate           'Create a Date Variable
        Dim lintWeeklyOff As Double = 0
        Dim ldblLeaveHoliday As Double = 0              'As per the instruction from manager, do not count leaves fallen on the holidays
        Dim ldblLeaveWeeklyOff As Double = 0            'Do not count leaves fallen on the weekly off day
        lintHoliday = 0
        ' The employee's rows are picked out once and copied, so each daily select below searches
        ' only this employee. Unlike the other two reports, this does not remove rows from the
        ' source.
        Dim aDrNew() As DataRow = dsSource.Tables(0).[Select]("EmployeeId=" & CStr(objEmployee.EmployeeId))
        'this is the code section for the company specific report with four additional column
        'can be used for other companies as well.


        If aDrNew.Length > 0 Then
            Dim drNew As DataTable = aDrNew.CopyToDataTable()
            Dim ListOfWeek As New List(Of WeekRange)
            Dim i As Integer
            ListOfWeek = WeekDays(Fromdate, Todate)
            NumberOfWeeksinMonth = ListOfWeek.Count
            For i = 0 To ListOfWeek.Count - 1
                Dim ldteFromDateWeek As Date = ListOfWeek(i).StartDate
                Dim ldteToDateWeek As Date = ListOfWeek(i).EndDate
                Dim totalWorkedHourinWeek As Double = 0.0
                ' Only keys week1 to week6 exist, so a date range that WeekDays splits into more
                ' than six weeks throws KeyNotFoundException here.
                Dim strWeekTotal As String = dictWeekList("week" & CStr(i + 1))
                Dim strWeekTotalNew As String
                ' The sixth week's total goes to column "8d8" and every other week's total swaps
                ' d1 for d3, e.g. week 2 maps "2d1" to "2d3".
                If strWeekTotal = "8d9" Then
                    strWeekTotalNew = strWeekTotal.Replace("8d9", "8d8")
                Else
                    strWeekTotalNew = strWeekTotal.Replace("d1", "d3")
                End If
                'for each day in the week execute this
                While ldteFromDateWeek <= ldteToDateWeek

                    ' The date is written as a yyyy-MM-dd literal between # signs, so the filter
                    ' does not depend on the culture's date format.
                    Dim aDr() As DataRow = drNew.Select(" AttendanceDate=#" & ldteFromDateWeek.ToString("yyyy-MM-dd") & "#")
                    ' A date with no row, or with more than one row, is skipped and adds nothing
                    ' to any total.
                    If aDr.Length = 1 Then
                        Dim key As String
                        Dim Keyhours As String
                        ' Keys are built from the invariant culture's day abbreviation plus the
                        ' week number, e.g. "Wed3", so they match whatever the current culture is.
                        Dim strWeekDay As String = ldteFromDateWeek.ToString("ddd", System.Globalization.CultureInfo.InvariantCulture) & CStr(i + 1)
                        key = dictWeekList(strWeekDay)
                        Keyhours = ""
                        ' In the sixth week every day key contains d9 and its hours go to the d8
                        ' column, e.g. "3d9" to "3d8".
                        If strWeekTotal = "8d9" Then
                            drReportRow(key) = ldteFromDateWeek.ToString("dd")
                            If key.Contains("d9") Then
                                Keyhours = key.Replace("d9", "d8")
                            End If
                            ' A day with no positive duration shows its status code; otherwise it
                            ' shows the minutes as hours, e.g. 495 becomes "8:15".
                            If CDbl(aDr(0)("Duration")) <= 0.0 Then
                                drReportRow(Keyhours) = CStr(aDr(0)("StatusCode"))
                            Else
                                drReportRow(Keyhours) = ConvertMinuteToProperFormat(CInt(aDr(0)("Duration")))
                            End If
                        Else
                            ' Other weeks put the hours beside the date: a key holding d1 swaps it
                            ' for d3 ("6d1" to "6d3"), and a plain number gains d2 ("15" to
                            ' "15d2").
                            drReportRow(key) = ldteFromDateWeek.ToString("dd")
                            If key.Contains("d1") Then
                                Keyhours = key.Replace("d1", "d3")
                            Else
                                Keyhours = key & "d2"
                            End If
                            If CDbl(aDr(0)("Duration")) <= 0.0 Then
                                drReportRow(Keyhours) = CStr(aDr(0)("StatusCode"))
                            Else
                                drReportRow(Keyhours) = ConvertMinuteToProperFormat(CInt(aDr(0)("Duration")))
                            End If
                        End If

                        'Present calculation
                        ldblPresent += CDbl(aDr(0)("Present"))

                        'Absent calculation
                        ldblAbsent += CDbl(aDr(0)("Absent"))

                        'weeklyholiday calculation
                        lintWeeklyOff += CDbl(aDr(0)("WeeklyOff"))

                        'Leave calculation
                        ldblLeaveDuration += CDbl(aDr(0)("LeaveDuration"))

                        'holiday calculation
                        lintHoliday = lintHoliday + CDbl(aDr(0)("Holiday"))

                        'add the total duration for each week
                        totalWorkedHourinWeek += CDbl(aDr(0)("Duration"))


                        ' And evaluates both sides, so Present and WeeklyOff are both converted
                        ' even when Present is zero. The Present value is summed only on days
                        ' flagged as weekly off.
                        If CDbl(aDr(0)("Present")) > 0 And CInt(aDr(0)("WeeklyOff")) > 0 Then
                            ldblLeaveWeeklyOff += CDbl(aDr(0)("Present"))
                        End If


                        ' This sums the Present value only on days flagged as a holiday.
                        If CDbl(aDr(0)("Present")) > 0 And CInt(aDr(0)("Holiday")) > 0 Then
                            ldblLeaveHoliday += CDbl(aDr(0)("Present"))
                        End If

                    End If
                    aDr = Nothing
                    ldteFromDateWeek = ldteFromDateWeek.AddDays(1)
                End While
                'add the total duration computed as above to total field.
                drReportRow(strWeekTotalNew) = ConvertMinuteToProperFormat(CInt(totalWorkedHourinWeek))

            Next

            drReportRow("PresentDays") = CStr(ldblPresent)
            drReportRow("AbsentDays") = CStr(ldblAbsent)
            drReportRow("WeeklyOff") = CStr(lintWeeklyOff)
            drReportRow("Holidays") = CStr(lintHoliday)
            drReportRow("LeaveDays") = CStr(ldblLeaveDuration)
            drReportRow("WeeklyOffPresent") = CStr(ldblLeaveWeeklyOff)
            drReportRow("HolidayPresent") = CStr(ldblLeaveHoliday)
            ' Pay days count present, weekly off, holiday and leave, e.g. 20 + 4 + 1 + 2 = 27.
            drReportRow("PayDays") = ldblPresent + lintWeeklyOff + lintHoliday + ldblLeaveDuration
            drReportRow("PayDays") = ldblPresent + lintWeeklyOff + lintHoliday + ldblLeaveDuration
            dsTarget.Tables("EmployeeAttendance").Rows.Add(drReportRow)
        End If
        aDrNew = Nothing

    End Sub
    ''' <summary>
    ''' Builds one row of daily status codes for the dates from Fromdate to Fromdate plus Days,
    ''' which is Days + 1 dates in all.
    ''' </summary>
    Private Sub CalculateMonthlyStatusReport(ByVal objEmployee As Data.Master.Employee, ByVal Days As Integer, ByVal Fromdate As Date, ByVal dsSource As DataSet, ByRef dsTarget As DataSet)
        ' @status table
        ' StatusCode   LeaveCredit     WeeklyOff       Present(only giving x hours of work)
        ' L            0               0               0
        ' L            0               0               1
        ' L            0.5             0               0 
        ' L            0.5             0               1
        ' L            0.25            0               0
        ' L            0.25            0               1
        ' L            0.75            0               0
        ' L            0.75            0               1
        'No need to check present hours for now
        Dim drReportRow As DataRow = dsTarget.Tables("EmployeeAttendance").NewRow()
        drReportRow("EmployeeId") = objEmployee.EmployeeId
        drReportRow("EmployeeCode") = objEmployee.EmployeeCode
        drReportRow("EmployeeName") = objEmployee.EmployeeName
        drReportRow("Department") = objEmployee.DepartmentSName
        drReportRow("Company") = objEmployee.CompanySName
        drReportRow("Grade") = objEmployee.Grade
        drReportRow("Team") = objEmployee.Team
        drReportRow("Category") = objEmployee.CategorySName
        drReportRow("Location") = objEmployee.Location
        drReportRow("EmployementType") = objEmployee.EmployementType
        drReportRow("Designation") = objEmployee.Designation
        drReportRow("CompanyLogo") = objEmployee.CompanyLogo
        Dim lintHoliday As Double      'this is the actual holiday
        Dim lintCounter As Integer = 0
        Dim ldblLeaveDuration As Double = 0            'leave
        Dim ldblAbsent As Double = 0                   'absent
        Dim ldblPresent As Double = 0
        Dim ldateFromdate As Date = Fromdate           'Create a Date Variable
        Dim lintWeeklyOff As Double = 0
        Dim ldblLeaveHoliday As Double = 0              'As per the instruction from manager, do not count leaves fallen on the holidays
        Dim ldblLeaveWeeklyOff As Double = 0            'Do not count leaves fallen on the weekly off day
        lintHoliday = 0
        Dim bEmployeeHasAttendance As Boolean = False 'by default Employee has no attendance
        While lintCounter <= Days

            ' Day columns "1", "2" and so on are added to the target table the first time any
            ' employee needs them.
            If dsTarget.Tables("EmployeeAttendance").Columns.Item(CStr(lintCounter + 1)) Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(CStr(lintCounter + 1))
            End If
            Dim adr() As DataRow = dsSource.Tables(0).[Select]("EmployeeId=" & CStr(objEmployee.EmployeeId) & " and AttendanceDate=#" & ldateFromdate.ToString("yyyy-MM-dd") & "#")
            If adr.Length = 1 Then
                bEmployeeHasAttendance = True
                drReportRow(CStr(lintCounter + 1)) = CStr(adr(0)("StatusCode"))

                'Present calculation
                ldblPresent += CDbl(adr(0)("Present"))

                'Absent calculation
                ldblAbsent += CDbl(adr(0)("Absent"))


                'weeklyholiday calculation
                lintWeeklyOff += CDbl(adr(0)("WeeklyOff"))
                'Leave calculation
                ldblLeaveDuration += CDbl(adr(0)("LeaveDuration"))


                'holiday calculation
                lintHoliday = lintHoliday + CDbl(adr(0)("Holiday"))
                If CDbl(adr(0)("Present")) > 0 And CInt(adr(0)("WeeklyOff")) > 0 Then
                    ldblLeaveWeeklyOff += CDbl(adr(0)("Present"))
                End If


                If CDbl(adr(0)("Present")) > 0 And CInt(adr(0)("Holiday")) > 0 Then
                    ldblLeaveHoliday += CDbl(adr(0)("Present"))
                End If

                ' The matched row is removed from the caller's source table, so the same date is
                ' not picked up again by a later pass over this data set.
                dsSource.Tables(0).Rows.Remove(adr(0))
            End If
            adr = Nothing
            ldateFromdate = DateAdd(DateInterval.Day, 1, ldateFromdate)
            lintCounter += 1

        End While
        drReportRow("PresentDays") = CStr(ldblPresent)
        drReportRow("AbsentDays") = CStr(ldblAbsent)
        drReportRow("WeeklyOff") = CStr(lintWeeklyOff)
        drReportRow("Holidays") = CStr(lintHoliday)
        drReportRow("LeaveDays") = CStr(ldblLeaveDuration)
        drReportRow("WeeklyOffPresent") = CStr(ldblLeaveWeeklyOff)
        drReportRow("HolidayPresent") = CStr(ldblLeaveHoliday)
        'Employee with no Attendance need not be added in Report.
        If bEmployeeHasAttendance Then
            dsTarget.Tables("EmployeeAttendance").Rows.Add(drReportRow)
        End If

    End Sub

    ''' <summary>
    ''' Builds one row of daily late plus early minutes for Fromdate through Fromdate plus Days.
    ''' </summary>
    Private Sub CalculateMonthlyLateEarlyMusterReport(ByVal objEmployee As Data.Master.Employee, ByVal Days As Integer, ByVal Fromdate As Date, ByVal dsSource As DataSet, ByRef dsTarget As DataSet)

        Dim objMuster As New eTimeTrackLiteLibrary.Utilities.DateFormat
        Dim drReportRow As DataRow = dsTarget.Tables("EmployeeAttendance").NewRow()
        drReportRow("EmployeeId") = objEmployee.EmployeeId
        drReportRow("EmployeeCode") = objEmployee.EmployeeCode
        drReportRow("EmployeeName") = objEmployee.EmployeeName
        drReportRow("Department") = objEmployee.DepartmentSName
        drReportRow("Company") = objEmployee.CompanySName
        drReportRow("Grade") = objEmployee.Grade
        drReportRow("Team") = objEmployee.Team
        drReportRow("Category") = objEmployee.CategorySName
        drReportRow("Location") = objEmployee.Location
        drReportRow("EmployementType") = objEmployee.EmployementType
        drReportRow("CompanyLogo") = objEmployee.CompanyLogo
        Dim lintHoliday As Integer      'this is the actual holiday
        Dim lintCounter As Integer = 0
        Dim ldblLeaveDuration As Double = 0            'leave
        Dim ldblAbsent As Double = 0                   'absent
        Dim ldblPresent As Double = 0
        Dim ldateFromdate As Date = Fromdate           'Create a Date Variable
        Dim lintWeeklyOff As Integer = 0
        Dim ldblLeaveHoliday As Double = 0              'As per the instruction from manager, do not count leaves fallen on the holidays
        Dim ldblLeaveWeeklyOff As Double = 0            'Do not count leaves fallen on the weekly off day
        lintHoliday = 0
        Dim dblLateBy As Double
        Dim dblEarlyBy As Double
        Dim dblTotalLateDuration As Double = 0
        Dim dblTotalEarlyDuration As Double = 0
        Dim bEmployeeHasAttendance As Boolean = False 'by default Employee has no attendance
        While lintCounter <= Days

            If dsTarget.Tables("EmployeeAttendance").Columns.Item(CStr(lintCounter + 1)) Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(CStr(lintCounter + 1))
            End If
            Dim adr() As DataRow = dsSource.Tables(0).[Select]("EmployeeId=" & CStr(objEmployee.EmployeeId) & " and AttendanceDate=#" & ldateFromdate.ToString("yyyy-MM-dd") & "#")
            If adr.Length = 1 Then
                bEmployeeHasAttendance = True
                dblLateBy = CInt(adr(0)("LateBy"))
                dblEarlyBy = CInt(adr(0)("EarlyBy"))
                dblTotalLateDuration += CInt(adr(0)("LateBy"))
                dblTotalEarlyDuration += CInt(adr(0)("EarlyBy"))
                ' Each day cell holds late and early minutes added together, e.g. 12 late and 5
                ' early gives "17".
                drReportRow(CStr(lintCounter + 1)) = CStr(dblLateBy + dblEarlyBy)
                ' Removes the used row from the caller's source table, as the status report does.
                dsSource.Tables(0).Rows.Remove(adr(0))
            End If
            adr = Nothing
            ldateFromdate = DateAdd(DateInterval.Day, 1, ldateFromdate)
            lintCounter += 1

        End While


        ' The late and early grand total is kept in the WeeklyOff columns: raw minutes here, and
        ' the library's formatted text in WeeklyOffPresent.
        drReportRow("WeeklyOff") = CStr(dblTotalLateDuration + dblTotalEarlyDuration)
        drReportRow("WeeklyOffPresent") = objMuster.ConvertMinuteToProperFormat(CInt(CStr(dblTotalLateDuration + dblTotalEarlyDuration)))
        If bEmployeeHasAttendance Then
            dsTarget.Tables("EmployeeAttendance").Rows.Add(drReportRow)
        End If

    End Sub
End Class
