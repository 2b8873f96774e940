Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The monthly reports (004 Reports/MonthlyAttendanceReport.aspx): each report type the page offers,
''' built from the calculated days. April 2024: the 1st is a Monday, the 7th a Sunday.
''' </summary>
Public Class MonthlyAttendanceReportTests

    ''' <summary>
    ''' A welder of the North division whose category counts overtime past the shift's end (General,
    ''' 09:00 to 18:00): on time on the 1st, half an hour late on the 2nd, four punches and two hours
    ''' over on the 3rd, an hour early on the 4th, on a leave marked Absent on the 5th, absent on the
    ''' 6th, off on Sunday the 7th (and on Sunday 31 March).
    ''' </summary>
    Private Shared ReadOnly objWorker As New Lazy(Of Employee)(
        Function()
            Dim objError As New ErrorObj
            Dim objLeaveType As New LeaveType With {.LeaveTypeFName = "Unpaid", .LeaveTypeSName = UniqueName("LW"), .MarkedAs = "Absent"}
            LeaveTypeManagement.AddLeaveType(objLeaveType, objError)
            Dim objCategory As New Category With {.CategoryFName = UniqueName("Month"), .CategorySName = UniqueName("Month"), .OvertimeFormula = "Out Punch - Shift End Time", .SundayWeeklyOff = -1, .WeeklyOff1 = 0}
            CategoryManagement.AddCategory(objCategory, objError)
            Dim strCode As String = UniqueName("mon")
            Dim objEmployee As New Employee With {.CategoryId = objCategory.CategoryId, .EmployeeName = "Employee " & strCode, .EmployeeCode = strCode, .DeviceCode = strCode, .Status = "Working", .Designation = UniqueName("Welder"), .Division = "North"}
            EmployeeManagement.AddEmployee(objEmployee, objError)
            LeaveEntryManagement.AddLeaveEntry(New LeaveEntry With {.EmployeeId = objEmployee.EmployeeId, .LeaveTypeId = objLeaveType.LeaveTypeId, .FromDate = #4/5/2024#, .ToDate = #4/5/2024#, .LeaveStatus = "FullDay", .IsApproved = "-1"}, Nothing, objError, False)
            Assert.Equal("", objError.Message)
            For Each dtPunch As Date In {#4/1/2024 9:00:00 AM#, #4/1/2024 6:00:00 PM#, #4/2/2024 9:30:00 AM#, #4/2/2024 6:00:00 PM#,
                    #4/3/2024 9:00:00 AM#, #4/3/2024 1:00:00 PM#, #4/3/2024 2:00:00 PM#, #4/3/2024 8:00:00 PM#, #4/4/2024 9:00:00 AM#, #4/4/2024 5:00:00 PM#}
                Punch(strCode, dtPunch)
            Next
            Dim dsAttendance As System.Data.DataSet = Nothing
            Assert.Equal("", CalculateAttendenceManagement.CalculateEmployeeAttendance(objEmployee.EmployeeId, #3/31/2024#, #4/7/2024#, dsAttendance, " EmployeeId>0 ", Nothing))
            Return objEmployee
        End Function)

    <Fact>
    Public Sub Open_PresetsTheMonthFromTheAttendanceYearsStartDay_AndTheTypeTheMenuNames()
        Dim objClient As SiteClient = OpenReport("")

        Dim dtTo As Date = New Date(Now.Year, Now.Month, 1).AddMonths(1).AddDays(-1)
        Assert.Equal({"Basic Report", "1", CStr(Now.Month), CStr(dtTo.Day), CStr(dtTo.Month)}, {"drp_ReportType", "Drp_FromDateDD", "Drp_FromDateMM", "Drp_ToDateDD", "Drp_ToDateMM"}.Select(Function(strId) SelectedOption(objClient, strId)).ToArray())
        Assert.DoesNotContain("Form13 Report", objClient.Html)
        Assert.Equal("Late+Early Muster Detail", SelectedOption(OpenReport("LateEarly Muster Detail"), "drp_ReportType"))
    End Sub

    <Fact>
    Public Sub ChangingTheType_SwitchesBetweenMonthAndDateRange_AndShowsTheGraceField_OrHidesTheLogoOption()
        Dim objClient As SiteClient = OpenReport("Form13 Report")
        Assert.Equal("Select Month", objClient.Text("tdSelectMonth"))

        objClient.PostBack("drp_ReportType", "drp_ReportType", "Monthly Late Arrival Early Departure Report")
        Assert.Equal("From Date", objClient.Text("tdSelectMonth"))
        Assert.DoesNotContain("id=""drp_SelectMonth""", objClient.Html)
        Assert.Contains("id=""txt_LateEarlyGraceValue""", objClient.Html)

        objClient.PostBack("drp_ReportType", "drp_ReportType", "Monthly Sheet Designation")
        Assert.DoesNotContain("id=""txt_LateEarlyGraceValue""", objClient.Html)
        Assert.DoesNotContain("id=""chk_ShowCompanyLogo""", objClient.Html)
    End Sub

    <Fact>
    Public Sub BasicReport_GivesEachDaysStatusCode_AndTheMonthsTotals()
        Dim objClient As SiteClient = Generate("Basic Report")

        Dim drRow As Dictionary(Of String, String) = ReportRows(objClient.Html, "AttendanceDetails_EmployeeAttendance").Single()
        Assert.Equal({"P", "P", "P", "P", "A", "WO"}, {"1", "2", "3", "4", "6", "7"}.Select(Function(strDay) drRow(strDay)).ToArray())
        Assert.StartsWith("LW", drRow("5"))
        Assert.Equal({"4", "1", "1", "1"}, {drRow("PresentDays"), drRow("AbsentDays"), drRow("WeeklyOff"), drRow("LeaveDays")})
        Assert.Equal("Monthly Status Report (Basic Report)", ReportRows(objClient.Html, "AttendanceDetails_ReportDetails").Single()("ReportName"))
        Assert.Contains("<div>RpGroupType: Department</div>", objClient.Html)
    End Sub

    ''' <summary>Seven days less the absent day and the day of leave marked Absent are paid.</summary>
    <Fact>
    Public Sub SummaryReport_PaysTheDaysLessAbsenceAndLeaveMarkedAbsent_AndCountsLateAndEarlyDays()
        Dim drRow As Dictionary(Of String, String) = Row(Generate("Summary Report"))

        Assert.Equal({"5", "1", "1", "1", "120"}, {drRow("PayDays"), drRow("OtherLeave"), drRow("LateBy"), drRow("EarlyBy"), drRow("TotalWeekendHours")})
    End Sub

    <Fact>
    Public Sub BasicWorkDuration_GivesInOutAndTheDurationWithOvertime()
        Dim drRow As Dictionary(Of String, String) = Row(Generate("Basic Work Duration"))

        Assert.Equal({"09:30", "18:00", "8:30", "10:00", "00:00"}, {drRow("2d1"), drRow("2d2"), drRow("2d3"), drRow("3d3"), drRow("5d3")})
        Assert.StartsWith(" Total Duration: 35:30 Hrs. Total OT: 2:00 Hrs. Present: 4", drRow("LogRecords"))
        Assert.EndsWith("Late By Days: 1 Early going By Days: 1", drRow("LogRecords"))
    End Sub

    <Fact>
    Public Sub DetailedWorkDuration_GivesLateEarlyOvertimeAndShiftADay_AndTheMonthsSummary()
        Dim drRow As Dictionary(Of String, String) = Row(Generate("Detailed Work Duration"))

        Assert.Equal({"00:30", "1:00", "2:00", "GS", "20:00"}, {drRow("2d4"), drRow("4d5"), drRow("3d6"), drRow("1d7"), drRow("3d2")})
        Assert.StartsWith("Total Work Duration: 33:30 Hrs. Total OT: 2:00 Hrs. Present: 4 Absent: 1", drRow("LogRecords"))
        Assert.Contains("Total Duration(+OT): 35:30 Average Working Hrs: 8:52", drRow("LogRecords"))
        Assert.StartsWith("Shift Count: GS:7 ", drRow("ShiftCountSummary"))
    End Sub

    <Fact>
    Public Sub DetailedWorkDurationFourPunch_GivesTheFirstTwoAndLastTwoPunches()
        Dim drRow As Dictionary(Of String, String) = Row(Generate("Detailed Work Duration(Four Punch)"))

        Assert.Equal({"09:00", "13:00", "14:00", "20:00", "18:00", ""}, {drRow("3d1"), drRow("3d2"), drRow("3d8"), drRow("3d9"), drRow("1d2"), drRow("1d8")})
    End Sub

    <Fact>
    Public Sub PeriodwiseReport_GivesEachDaysStatusAndItsPeriodsStatuses()
        Dim drRow As Dictionary(Of String, String) = Row(Generate("Periodwise Report"))

        Assert.Equal({"P", "A", "", "", ""}, {drRow("1"), drRow("6"), drRow("1d1"), drRow("1d2"), drRow("1d3")})
        Assert.StartsWith(" Total Duration: 33:30 Hrs. Total OT: 2:00 Hrs. Present: 4", drRow("LogRecords"))
        Assert.EndsWith("Late By Hrs: 00:30 Late By Days: 1 Early going By Days: 1", drRow("LogRecords"))
    End Sub

    <Fact>
    Public Sub OTSummary_GivesEachDaysOvertime_AndTheTotals_OnlyForEmployeesWithOvertime()
        Dim drRow As Dictionary(Of String, String) = Row(Generate("OT Summary"))
        Assert.Equal({"2:00", "2:00", "33:30"}, {drRow("3d6"), drRow("LogRecords"), drRow("TotalDays")})

        Dim objClient As SiteClient = Generate("OT Summary", #4/2/2024#)
        Assert.Equal("Error:No Record Exists.", objClient.Text("lblStatus"))
    End Sub

    <Fact>
    Public Sub HourWiseSummary_AddsTheOvertimeToTheDuration()
        Dim objClient As SiteClient = Generate("Monthly Hour Wise Summary")

        Assert.Equal({"2:00", "33:30", "35:30"}, {Row(objClient)("LogRecords"), Row(objClient)("TotalDays"), Row(objClient)("PayDays")})
        Assert.Equal("Monthly Status Report (Hour Wise Summary)", ReportRows(objClient.Html, "AttendanceDetails_ReportDetails").Single()("ReportName"))
    End Sub

    <Fact>
    Public Sub CustomMonthlyStatus_ListsTheLateAndEarlyDays_AndPaysTheDaysLessOffs()
        Dim drRow As Dictionary(Of String, String) = Row(Generate("Custom Monthly Status Report"))

        Assert.Equal({"02 Tue 09:30", "04 Thu 17:00", "6", "7", "1"}, {drRow("LateBy").Trim(), drRow("EarlyBy").Trim(), drRow("PayDays"), drRow("TotalDays"), drRow("OtherLeave")})
    End Sub

    ''' <summary>Half an hour late is within a grace of 30 minutes; an hour early is not.</summary>
    <Fact>
    Public Sub LateArrivalEarlyDeparture_CountsOnlyTheDaysBeyondTheGraceMinutes()
        Dim objClient As SiteClient = OpenReport("")
        objClient.PostBack("drp_ReportType", "drp_ReportType", "Monthly Late Arrival Early Departure Report")

        objClient.PostBack("", Fields(#4/1/2024#, #4/7/2024#, objWorker.Value.EmployeeCode, "txt_LateEarlyGraceValue", "30"))

        Assert.Equal({"0", "1", "1"}, {Row(objClient)("LateBy"), Row(objClient)("EarlyBy"), Row(objClient)("TotalDays")})
        Assert.Contains("<div>LateArrivalLabel: 30</div>", objClient.Html)
    End Sub

    <Fact>
    Public Sub LateEarlyMuster_GivesEachDaysLateAndEarlyMinutes_AndTheirTotal()
        Dim drRow As Dictionary(Of String, String) = Row(Generate("Late+Early Muster Detail"))

        Assert.Equal({"0", "30", "60", "90", "1:30"}, {drRow("1"), drRow("2"), drRow("4"), drRow("WeeklyOff"), drRow("WeeklyOffPresent")})
    End Sub

    <Fact>
    Public Sub SheetDesignation_CountsTheDesignationsFullyPresentEmployeesEachDay()
        Dim objClient As SiteClient = Generate("Monthly Sheet Designation")

        Dim drRow As Dictionary(Of String, String) = ReportRows(objClient.Html, "AttendanceDetails_EmployeeAttendance").Single(Function(dr) dr("EmployeeId") = objWorker.Value.Designation)
        Assert.Equal({"1", "1", "1", "0", "0", "4"}, {drRow("EmployeeCode"), drRow("1d6"), drRow("4d6"), drRow("5d6"), drRow("7d6"), drRow("TotalDays")})
        Assert.DoesNotContain("ShowLogo", objClient.Html)
    End Sub

    <Fact>
    Public Sub FirstIn_GivesTheFirstInAndOut_AndDatesTheDays()
        Dim objClient As SiteClient = Generate("Monthly First In Report")

        Assert.Equal({"09:30", "18:00", "1", "7", "0"}, {Row(objClient)("2d1"), Row(objClient)("2d2"), Row(objClient)("LateBy"), Row(objClient)("TotalDays"), Row(objClient)("PayDays")})
        Assert.Equal("2024-04-01", ReportRows(objClient.Html, "AttendanceDetails_Dates").Single()("1"))
    End Sub

    ''' <summary>April 2024's first week is Monday the 1st to Saturday the 6th; Sunday the 7th opens the second.</summary>
    <Fact>
    Public Sub Form13_LaysTheMonthOutByWeeks_WithEachWeeksHours()
        Dim objClient As SiteClient = GenerateForm13(4)

        Dim drRow As Dictionary(Of String, String) = Row(objClient)
        Assert.Equal({"01", "9:00", "07", "A", "WO", "33:30", "6"}, {drRow("2"), drRow("2d2"), drRow("8"), drRow("7d2"), drRow("8d2"), drRow("1d3"), drRow("PayDays")})
        Assert.Contains("<h3>Form 13</h3>", objClient.Html)
    End Sub

    ''' <summary>March 2024 runs into a sixth week, Sunday the 31st.</summary>
    <Fact>
    Public Sub Form13_OfASixWeekMonth_TakesTheSixWeekLayout()
        Dim objClient As SiteClient = GenerateForm13(3)

        Assert.Equal({"31", "WO"}, {Row(objClient)("1d9"), Row(objClient)("1d8")})
        Assert.Contains("<h3>Form 13 (Six-Week Month)</h3>", objClient.Html)
    End Sub

    <Fact>
    Public Sub CsvExport_DownloadsEachEmployeesMonthSummary_WithAColumnPerLeaveType()
        Dim objClient As SiteClient = OpenReport("")

        objClient.PostBack("", Fields(#4/1/2024#, #4/7/2024#, objWorker.Value.EmployeeCode, "drp_ReportType", "CSV Export", "drp_EmployeeDivision", "North", "chk_prefixZero", "on", "drp_NoofDigit", "15"))

        Assert.Equal("application/vnd.ms-excel", objClient.ContentType)
        Dim arrLines As String() = objClient.Html.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        Dim arrHeader As String() = arrLines(0).Split(","c)
        Dim arrValues As String() = arrLines(1).Split(","c)
        Assert.Equal({objWorker.Value.EmployeeCode.PadLeft(15, "0"c), "North", "4", "1", "33 Hours 30 Mins", "2 Hours 00 Mins", "1"}, {arrValues(0), arrValues(2), arrValues(6), arrValues(7), arrValues(8), arrValues(9), arrValues(10)})
        Assert.Equal("1", arrValues(Array.FindIndex(arrHeader, Function(strColumn) strColumn.StartsWith("LW"))))
    End Sub

    <Fact>
    Public Sub MonthlyCsvExport_DownloadsPresentLeaveOffAndAbsentDays()
        Dim objClient As SiteClient = OpenReport("Monthly CSV Export")
        Assert.Contains("<b>Monthly CSV Export</b>", objClient.Html)

        objClient.PostBack("", Fields(#4/1/2024#, #4/7/2024#, objWorker.Value.EmployeeCode))

        Assert.Equal("application/vnd.ms-excel", objClient.ContentType)
        Dim arrLines As String() = objClient.Html.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.StartsWith("Employee Code ,Present Days,", arrLines(0))
        Assert.EndsWith(",Weekly Off,Holiday,Absent Days", arrLines(0))
        Assert.StartsWith(objWorker.Value.EmployeeCode & ",4,", arrLines(1))
        Assert.EndsWith(",1,0,1", arrLines(1))
    End Sub

    <Fact>
    Public Sub Generate_WithRecalculation_CalculatesTheFilteredEmployeesDaysFirst()
        Dim strCode As String = MakeEmployee(UniqueName("rc"), "pass").DeviceCode
        Punch(strCode, #4/2/2024 9:00:00 AM#)
        Punch(strCode, #4/2/2024 6:00:00 PM#)
        Dim objClient As SiteClient = OpenReport("")

        objClient.PostBack("", Fields(#4/1/2024#, #4/2/2024#, strCode))
        Assert.Equal("Error:No AttendanceLog exists .", objClient.Text("lblStatus"))

        objClient.PostBack("", Fields(#4/1/2024#, #4/2/2024#, strCode, "chk_RecalculateAttendance", "on"))
        Assert.Equal({"A", "P"}, {Row(objClient)("1"), Row(objClient)("2")})
    End Sub

    <Fact>
    Public Sub Generate_ChecksTheRangeAndTheFilters()
        Dim objClient As SiteClient = OpenReport("")

        objClient.PostBack("", Fields(#3/1/2024#, #4/1/2024#, ""))
        Assert.Equal("Error:This Report Can be generated only for a max of 31 days.", objClient.Text("lblStatus"))
        objClient.PostBack("", Fields(#4/2/2024#, #4/1/2024#, ""))
        Assert.Equal("Error:To Date  must be Greater than From Date.", objClient.Text("lblStatus"))
        objClient.PostBack("", Fields(#4/1/2024#, #4/2/2024#, UniqueName("nobody")))
        Assert.Equal("Error:No Record Found", objClient.Text("lblStatus"))
        objClient.PostBack("", Fields(#4/1/2024#, #4/2/2024#, "", "chk_FilterCompany", "on"))
        Assert.Equal("Error:Please select Atleast One Company.", objClient.Text("lblStatus"))
    End Sub

    <Fact>
    Public Sub Open_WithoutTheReportPermission_ShowsThePermissionNotice()
        Dim objClient As SiteClient = UserMain(69)
        objClient.Get("/Reports/MonthlyAttendanceReport.aspx")

        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)
    End Sub

#Region "Helpers"

    ''' <summary>The administrator opens the report from the main frame's menu (with the menu item's ReportName, if any).</summary>
    Private Shared Function OpenReport(ByVal strReportName As String) As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Reports/MonthlyAttendanceReport.aspx" & If(strReportName = "", "", "?ReportName=" & Uri.EscapeDataString(strReportName)))
        Assert.EndsWith("/Reports/MonthlyAttendanceReport.aspx", objClient.Url.AbsolutePath)
        Return objClient
    End Function

    ''' <summary>The report of this type on the worker's days from the 1st of April to dtTo (the 7th).</summary>
    Private Shared Function Generate(ByVal strType As String, Optional ByVal dtTo As Date = #4/7/2024#) As SiteClient
        Dim strCode As String = objWorker.Value.EmployeeCode
        Dim objClient As SiteClient = OpenReport("")
        objClient.PostBack("", Fields(#4/1/2024#, dtTo, strCode, "drp_ReportType", strType))
        Return objClient
    End Function

    ''' <summary>The Form 13 report of the worker's month of 2024.</summary>
    Private Shared Function GenerateForm13(ByVal intMonth As Integer) As SiteClient
        Dim strCode As String = objWorker.Value.EmployeeCode
        Dim objClient As SiteClient = OpenReport("Form13 Report")
        objClient.PostBack("", "drp_SelectMonth", CStr(intMonth), "drp_SelectYrear", "2024", "chk_FilterEmployee", "on", "txt_EmployeeCode", strCode, "btn_GenerateReport", "Generate Report")
        Return objClient
    End Function

    ''' <summary>The report's only employee row.</summary>
    Private Shared Function Row(ByVal objClient As SiteClient) As Dictionary(Of String, String)
        Return ReportRows(objClient.Html, "AttendanceDetails_EmployeeAttendance").Single()
    End Function

    ''' <summary>The range's fields, the employees whose code contains strCode, the button, then the other fields given.</summary>
    Private Shared Function Fields(ByVal dtFrom As Date, ByVal dtTo As Date, ByVal strCode As String, ByVal ParamArray arrFields As String()) As String()
        Return {"Drp_FromDateDD", CStr(dtFrom.Day), "Drp_FromDateMM", CStr(dtFrom.Month), "Drp_FromDateYYYY", CStr(dtFrom.Year),
                "Drp_ToDateDD", CStr(dtTo.Day), "Drp_ToDateMM", CStr(dtTo.Month), "Drp_ToDateYYYY", CStr(dtTo.Year),
                "chk_FilterEmployee", If(strCode = "", "", "on"), "txt_EmployeeCode", strCode, "btn_GenerateReport", "Generate Report"}.Concat(arrFields).ToArray()
    End Function

#End Region

End Class
