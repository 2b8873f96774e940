Imports System.Text
Imports eTimeTrackLiteLibrary.Data.Master

''' <summary>
''' The Daily Attendance report (004 Reports/DailyAttendanceReport.aspx): the calculated days of the
''' filtered employees in the layout of the chosen report type. 5 March 2024 is a Tuesday.
''' </summary>
Public Class DailyAttendanceReportTests

    <Fact>
    Public Sub Open_OffersTheReportTypesAndStatuses_OrTheEmployeeWiseLayout()
        Dim objClient As SiteClient = OpenReport("")
        Assert.Equal("Basic Report", SelectedOption(objClient, "drp_ReportType"))
        Assert.Contains(">IN/OUT Punch Report</option>", objClient.Html)
        Assert.Contains(">CSV Export</option>", objClient.Html)
        Assert.Contains(">Missed Out Punch</option>", objClient.Html)

        objClient = OpenReport("?Id=1")
        Assert.Contains("<b>Employee Wise Attendance Report</b>", objClient.Html)
    End Sub

    ''' <summary>A day worked 09:00 to 18:00 in each report type's layout: its report, data source and a value of the day.</summary>
    <Theory>
    <InlineData("Basic Report", "Daily Attendance Basic Report", "AttendanceLog", "InTime", "09:00:00")>
    <InlineData("Detailed Report", "Daily Attendance Detailed Report", "AttendanceLog", "OutTime", "18:00:00")>
    <InlineData("In Out Duration Report", "Employee In Out Time in Hours Report", "AttendanceLog", "Status", "Present")>
    <InlineData("Detailed Summary Report", "Daily Attendance Detail Summary Report", "AttendanceLog", "AttendanceDate", "05-Mar-2024")>
    <InlineData("Summary Report", "Daily Attendance Summary Report", "AttendanceLog", "Present", "1")>
    <InlineData("IN/OUT Punch Report", "Daily Attendance In Out Punch Report", "LogRecords", "Log2", "18:00")>
    Public Sub Generate_ShowsTheDayInTheLayoutOfTheReportType(ByVal strReportType As String, ByVal strTitle As String, ByVal strTable As String, ByVal strColumn As String, ByVal strValue As String)
        Dim objEmployee As Employee = MakeEmployee(UniqueName("da"), "pass")
        MakeAttendanceLog(objEmployee.EmployeeId, #3/5/2024#, "09:00", "18:00")
        Dim objClient As SiteClient = OpenReport("")

        objClient.PostBack("", Fields(#3/5/2024#, objEmployee.EmployeeCode, "drp_ReportType", strReportType))

        Assert.Equal("", objClient.Text("lblStatus"))
        Assert.Contains("<h3>" & strTitle & "</h3>", objClient.Html)
        Dim drRow As Dictionary(Of String, String) = ReportRows(objClient.Html, "AttendanceDetails_" & strTable).Single()
        Assert.Equal(objEmployee.EmployeeCode, drRow("EmployeeCode"))
        Assert.Equal(strValue, drRow(strColumn))
        Assert.Equal("Daily Attendance Report (" & strReportType & ")", ReportRows(objClient.Html, "AttendanceDetails_ReportDetails").Single()("ReportName"))
    End Sub

    <Fact>
    Public Sub Generate_CsvExport_DownloadsTheDays()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("da"), "pass")
        MakeAttendanceLog(objEmployee.EmployeeId, #3/5/2024#, "09:00", "18:00")
        Dim objClient As SiteClient = OpenReport("")

        objClient.PostBack("", Fields(#3/5/2024#, objEmployee.EmployeeCode, "drp_ReportType", "CSV Export"))

        Assert.Equal("application/vnd.ms-excel", objClient.ContentType)
        Dim arrLines As String() = Encoding.UTF8.GetString(objClient.Content).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.StartsWith("Date, Employee Code ,Employee Name", arrLines(0))
        Assert.StartsWith("2024-03-05," & objEmployee.EmployeeCode & ",Employee " & objEmployee.EmployeeCode & ",", arrLines(1))
        Assert.Contains(",09:00:00,18:00:00,", arrLines(1))
    End Sub

    <Fact>
    Public Sub Generate_EmployeeWise_UsesTheEmployeeWiseLayout()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("da"), "pass")
        MakeAttendanceLog(objEmployee.EmployeeId, #3/5/2024#, "09:00", "18:00")
        Dim objClient As SiteClient = OpenReport("?Id=1")

        objClient.PostBack("", Fields(#3/5/2024#, objEmployee.EmployeeCode))

        Assert.Contains("<h3>Employee Wise Attendance Report</h3><div>ShowLogo: N</div>", objClient.Html)
        Assert.Equal("09:00:00", ReportRows(objClient.Html, "AttendanceDetails_AttendanceLog").Single()("InTime"))
    End Sub

    <Fact>
    Public Sub Generate_WithRecalculation_CalculatesThePunchesFirst_AndATypeChangeClearsTheReport()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("da"), "pass")
        Punch(objEmployee.DeviceCode, #3/5/2024 9:00:00 AM#)
        Punch(objEmployee.DeviceCode, #3/5/2024 5:00:00 PM#)
        Dim objClient As SiteClient = OpenReport("")

        objClient.PostBack("", Fields(#3/5/2024#, objEmployee.EmployeeCode))
        Assert.Equal("Error:No Record Exists.", objClient.Text("lblStatus"))

        objClient.PostBack("", Fields(#3/5/2024#, objEmployee.EmployeeCode, "chk_RecalculateAttendance", "on"))
        Assert.Equal("17:00:00", ReportRows(objClient.Html, "AttendanceDetails_AttendanceLog").Single()("OutTime"))

        objClient.PostBack("drp_ReportType", "drp_ReportType", "Summary Report")
        Assert.DoesNotContain("<h3>", objClient.Html)
    End Sub

    ''' <summary>The status filter keeps the days of the chosen status (here in before the shift's 09:00); a day without its out punch says so.</summary>
    <Fact>
    Public Sub Generate_WithAStatusFilter_KeepsTheDaysOfThatStatus()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("da"), "pass")
        MakeAttendanceLog(objEmployee.EmployeeId, #3/5/2024#, "09:00", "18:00")
        MakeAttendanceLog(objEmployee.EmployeeId, #3/6/2024#, "08:30", "")
        Dim objClient As SiteClient = OpenReport("")

        objClient.PostBack("", Fields(#3/5/2024#, objEmployee.EmployeeCode, "Drp_ToDateDD", "6", "chk_SelectStatus", "on", "Lst_SelectStatus", "Early Coming"))

        Dim drRow As Dictionary(Of String, String) = ReportRows(objClient.Html, "AttendanceDetails_AttendanceLog").Single()
        Assert.Equal("06-Mar-2024", drRow("AttendanceDate"))
        Assert.EndsWith(" (No OutPunch)", drRow("Status"))
    End Sub

    <Fact>
    Public Sub Generate_WithAnEmptyShiftFilter_OrBadDates_SaysWhatIsWrong()
        Dim strCode As String = MakeEmployee(UniqueName("da"), "pass").EmployeeCode
        Dim objClient As SiteClient = OpenReport("")

        objClient.PostBack("", Fields(#3/5/2024#, strCode, "chk_FilterShift", "on"))
        Assert.Equal("Error:Please select Atleast One Shift.", objClient.Text("lblStatus"))

        objClient.PostBack("", Fields(#3/5/2024#, strCode, "chk_FilterShift", "", "Drp_FromDateDD", "31", "Drp_FromDateMM", "4"))
        Assert.Equal("Error:Invalid From Date.", objClient.Text("lblStatus"))

        objClient.PostBack("", Fields(#3/5/2024#, strCode, "Drp_ToDateDD", "4"))
        Assert.Equal("Error:To Date  must be Greater than From Date.", objClient.Text("lblStatus"))
    End Sub

    <Fact>
    Public Sub Open_WithoutTheReportPermission_ShowsThePermissionNotice()
        Dim objClient As SiteClient = UserMain(69)
        objClient.Get("/Reports/DailyAttendanceReport.aspx")

        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)
    End Sub

    ''' <summary>The administrator opens the report from the main frame's menu.</summary>
    Private Shared Function OpenReport(ByVal strQuery As String) As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Reports/DailyAttendanceReport.aspx" & strQuery)
        Assert.EndsWith("/Reports/DailyAttendanceReport.aspx", objClient.Url.AbsolutePath)
        Return objClient
    End Function

    ''' <summary>The day as the range, the employee code (exact; "" for none), the button, then the other fields given.</summary>
    Private Shared Function Fields(ByVal dtDay As Date, ByVal strCode As String, ByVal ParamArray arrFields As String()) As String()
        Return {"Drp_FromDateDD", CStr(dtDay.Day), "Drp_FromDateMM", CStr(dtDay.Month), "Drp_FromDateYYYY", CStr(dtDay.Year),
                "Drp_ToDateDD", CStr(dtDay.Day), "Drp_ToDateMM", CStr(dtDay.Month), "Drp_ToDateYYYY", CStr(dtDay.Year),
                "chk_FilterEmployee", If(strCode = "", "", "on"), "chk_Exact", "on", "txt_EmployeeCode", strCode, "btn_GenerateReport", "Generate Report"}.Concat(arrFields).ToArray()
    End Function

End Class
