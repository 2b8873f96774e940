Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The attendance reports of 004 Reports/SummaryReport.aspx: the yearly summary, the leave summary,
''' the employee details, the muster roll and the two Form J, and the shift scheduler (the payroll
''' statements of the same page are in PayrollReportTests). March 2023: the 6th is a Monday.
''' </summary>
Public Class SummaryReportTests

    <Fact>
    Public Sub Open_ShowsTheRowsOfTheReportsId()
        Dim objClient As SiteClient = OpenReport(1)
        Assert.Contains("Yearly Summary Report", objClient.Html)
        Assert.Equal({True, False, False}, {"tr_Yearly", "tr_EmployeeDetails", "tr_MusterRoll"}.Select(Function(strId) objClient.Html.Contains("id=""" & strId & """")).ToArray())

        objClient = OpenReport(3)
        Assert.Equal({False, True, False}, {"tr_Yearly", "tr_EmployeeDetails", "tr_MusterRoll"}.Select(Function(strId) objClient.Html.Contains("id=""" & strId & """")).ToArray())
        Assert.Equal("Working", SelectedOption(objClient, "drp_status"))
    End Sub

    ''' <summary>A row a month with data: each day's status code and the month's totals.</summary>
    <Fact>
    Public Sub YearlySummary_GivesEachMonthsDaysAndTotals()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("yr"), "pass")
        MakeAttendanceLog(objEmployee.EmployeeId, #3/6/2023#, "09:00", "18:00")
        Dim objClient As SiteClient = OpenReport(1)

        objClient.PostBack("", "drp_YearlyFromYear", "2023", "chk_FilterEmployee", "on", "txt_EmployeeCode", objEmployee.EmployeeCode, "btn_GenerateReport", "Generate Report")

        Dim drRow As Dictionary(Of String, String) = ReportRows(objClient.Html, "AttendanceDetails_EmployeeAttendance").Single()
        Assert.Equal({"March", "P", "1", "0"}, {drRow("MonthName"), drRow("6"), drRow("PresentDays"), drRow("AbsentDays")})
        Assert.Contains("<h3>Yearly Attendance Summary Report</h3>", objClient.Html)
    End Sub

    ''' <summary>With Recalculate Attendance the range's punches are calculated before the summary is made.</summary>
    <Fact>
    Public Sub YearlySummary_WithRecalculate_CalculatesThePunchesFirst()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("yc"), "pass")
        Punch(objEmployee.DeviceCode, #3/7/2023 9:00:00 AM#)
        Punch(objEmployee.DeviceCode, #3/7/2023 6:00:00 PM#)
        Dim objClient As SiteClient = OpenReport(1)

        objClient.PostBack("", "drp_YearlyFromYear", "2023", "chk_FilterEmployee", "on", "txt_EmployeeCode", objEmployee.EmployeeCode, "btn_GenerateReport", "Generate Report")
        Assert.Equal("Error:No AttendanceLog exists .", objClient.Text("lblStatus"))

        objClient.PostBack("", "drp_YearlyFromYear", "2023", "chk_FilterEmployee", "on", "txt_EmployeeCode", objEmployee.EmployeeCode, "chk_RecalculateAttendance", "on", "btn_GenerateReport", "Generate Report")
        Assert.Equal("P", ReportRows(objClient.Html, "AttendanceDetails_EmployeeAttendance").Single(Function(r) r("MonthName") = "March")("7"))
    End Sub

    ''' <summary>Each leave type: the type's yearly limit, the approved leaves taken in the year (a half day counts half) and the balance.</summary>
    <Fact>
    Public Sub LeaveSummary_GivesEachTypesAllowedTakenAndBalance()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("lv"), "pass")
        Dim objLeaveType As New LeaveType With {.LeaveTypeFName = "Casual", .LeaveTypeSName = UniqueName("CL"), .YearlyLimit = 12, .Gender = "All"}
        Dim objError As New ErrorObj
        LeaveTypeManagement.AddLeaveType(objLeaveType, objError)
        For Each objLeave As LeaveEntry In {New LeaveEntry With {.FromDate = #3/6/2023#, .ToDate = #3/7/2023#, .IsApproved = "-1"}, New LeaveEntry With {.FromDate = #3/9/2023#, .ToDate = #3/9/2023#, .LeaveStatus = "HalfDay", .IsApproved = "-1"},
                New LeaveEntry With {.FromDate = #3/14/2023#, .ToDate = #3/14/2023#, .IsApproved = "0"}}
            objLeave.EmployeeId = objEmployee.EmployeeId
            objLeave.LeaveTypeId = objLeaveType.LeaveTypeId
            LeaveEntryManagement.AddLeaveEntry(objLeave, Nothing, objError, False)
        Next
        Assert.Equal("", objError.Message)
        Dim objClient As SiteClient = OpenReport(2)

        objClient.PostBack("", "drp_YearlyFromYear", "2023", "chk_FilterEmployee", "on", "txt_EmployeeCode", objEmployee.EmployeeCode, "btn_GenerateReport", "Generate Report")

        Dim drRow As Dictionary(Of String, String) = ReportRows(objClient.Html, "AttendanceDetails_LeaveSummary").Single(Function(r) r("LeaveType") = objLeaveType.LeaveTypeSName)
        Assert.Equal({"12", "2.5", "9.5"}, {drRow("LeaveAllowed"), drRow("LeaveTaken"), drRow("LeaveBalance")})
        Assert.Contains("<h3>Leave Summary</h3>", objClient.Html)
    End Sub

    ''' <summary>The working employees' details; a working employee is not among the resigned.</summary>
    <Fact>
    Public Sub EmployeeDetails_ListsTheEmployeesOfTheStatus()
        Dim objEmployee As New Employee With {.EmployeeName = UniqueName("Name "), .EmployeeCode = UniqueName("ed"), .DeviceCode = UniqueName("ed"), .Status = "Working", .Designation = "Fitter", .FatherName = "Ram", .DOB = #4/5/1990#, .DOJ = #1/2/2020#}
        Dim objError As New ErrorObj
        EmployeeManagement.AddEmployee(objEmployee, objError)
        Assert.Equal("", objError.Message)
        Dim objClient As SiteClient = OpenReport(3)

        objClient.PostBack("", "drp_status", "Working", "chk_FilterEmployee", "on", "txt_EmployeeCode", objEmployee.EmployeeCode, "btn_GenerateReport", "Generate Report")
        Dim drRow As Dictionary(Of String, String) = ReportRows(objClient.Html, "AttendanceDetails_EmployeeDetails").Single()
        Assert.Equal({objEmployee.EmployeeName, "Fitter", "Ram", "05-Apr-1990", "02-Jan-2020", ""}, {"EmployeeName", "Designation", "FatherName", "DOB", "DOJ", "DOR"}.Select(Function(k) drRow(k)).ToArray())
        Assert.Equal("Employee Details Report (Working)", ReportRows(objClient.Html, "AttendanceDetails_ReportDetails").Single()("ReportName"))

        objClient.PostBack("", "drp_status", "Resigned", "chk_FilterEmployee", "on", "txt_EmployeeCode", objEmployee.EmployeeCode, "btn_GenerateReport", "Generate Report")
        Assert.Equal("Error:No Record Found", objClient.Text("lblStatus"))
    End Sub

    ''' <summary>The muster roll gives each day's status code with the shift's times; the two Form J add the day's in and out times and hours.</summary>
    <Fact>
    Public Sub MusterRollAndFormJ_GiveTheMonthsDays()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("mr"), "pass")
        MakeAttendanceLog(objEmployee.EmployeeId, #3/6/2023#, "09:00", "18:30")
        For Each kvReport As KeyValuePair(Of Integer, String) In New Dictionary(Of Integer, String) From {{4, "Muster Roll cum Wages Register"}, {5, "Form J"}, {18, "Detailed Form J"}}
            Dim objClient As SiteClient = OpenReport(kvReport.Key)

            objClient.PostBack("", "drp_SelectMonth", "3", "drp_SelectYrear", "2023", "chk_FilterEmployee", "on", "txt_EmployeeCode", objEmployee.EmployeeCode, "btn_GenerateReport", "Generate Report")

            Dim drRow As Dictionary(Of String, String) = ReportRows(objClient.Html, "AttendanceDetails_EmployeeAttendance").Single()
            Assert.Equal({"P", "1", "09:00", "18:00"}, {drRow("6"), drRow("PresentDays"), drRow("ShiftBeginTime"), drRow("ShiftEndTime")})
            Assert.Equal(If(kvReport.Key = 4, {"", "", ""}, {"09:00", "18:30", "9:30"}), {drRow("6d1"), drRow("6d2"), drRow("6d5")})
            Assert.Contains("<h3>" & kvReport.Value & "</h3>", objClient.Html)
        Next
    End Sub

    ''' <summary>
    ''' Each day's shift: the employee's shift range, weekly offs by the category (the default one: Sundays)
    ''' marked after it, and the holidays. August 2023: the 6th is a Sunday, the 15th a holiday.
    ''' </summary>
    <Fact>
    Public Sub ShiftScheduler_GivesEachDaysShiftWithWeeklyOffsAndHolidays()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("ss"), "pass")
        Dim objError As New ErrorObj
        EmployeeShiftManagement.AddEmployeeShift(New EmployeeShift With {.EmployeeId = objEmployee.EmployeeId, .ShiftId = 2, .ShiftType = "Shift", .FromDate = #8/1/2023#, .ToDate = #8/20/2023#}, objError)
        HolidayManagement.AddHoliday(New Holiday With {.HolidayName = "Independence Day", .HolidayDate = "2023-08-15"}, objError)
        Assert.Equal("", objError.Message)
        Dim objClient As SiteClient = OpenReport(17)

        objClient.PostBack("", "drp_SelectMonth", "8", "drp_SelectYrear", "2023", "chk_FilterEmployee", "on", "txt_EmployeeCode", objEmployee.EmployeeCode, "btn_GenerateReport", "Generate Report")

        Dim drRow As Dictionary(Of String, String) = ReportRows(objClient.Html, "AttendanceDetails_EmployeeAttendance").Single()
        Assert.Equal({"GS", "GS(WO)", "GS(H)", "WO", ""}, {drRow("1d6"), drRow("6d6"), drRow("15d6"), drRow("27d6"), drRow("28d6")})
        Assert.Contains("<h3>Monthly Employee Scheduler</h3>", objClient.Html)
    End Sub

    <Fact>
    Public Sub Generate_WithoutAnEmployeeOrAttendance_SaysSo()
        Dim objClient As SiteClient = OpenReport(4)

        objClient.PostBack("", "drp_SelectMonth", "3", "drp_SelectYrear", "2023", "chk_FilterEmployee", "on", "txt_EmployeeCode", UniqueName("nobody"), "btn_GenerateReport", "Generate Report")
        Assert.Equal("Error:No Record Found", objClient.Text("lblStatus"))

        objClient.PostBack("", "drp_SelectMonth", "3", "drp_SelectYrear", "2023", "chk_FilterEmployee", "on", "txt_EmployeeCode", MakeEmployee(UniqueName("na"), "pass").EmployeeCode, "btn_GenerateReport", "Generate Report")
        Assert.Equal("Error:No AttendanceLog exists .", objClient.Text("lblStatus"))

        objClient.PostBack("", "chk_FilterDepartment", "on", "btn_GenerateReport", "Generate Report")
        Assert.Equal("Error:Please select Atleast One Department.", objClient.Text("lblStatus"))
    End Sub

    <Fact>
    Public Sub Open_WithoutTheReportPermission_ShowsThePermissionNotice()
        Dim objClient As SiteClient = UserMain(69)
        objClient.Get("/Reports/SummaryReport.aspx?Id=1")

        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)
    End Sub

#Region "Helpers"

    ''' <summary>The administrator opens the report of the Id from the main frame's menu.</summary>
    Private Shared Function OpenReport(ByVal intId As Integer) As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Reports/SummaryReport.aspx?Id=" & intId)
        Assert.EndsWith("/Reports/SummaryReport.aspx", objClient.Url.AbsolutePath)
        Return objClient
    End Function

#End Region

End Class
