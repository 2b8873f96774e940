Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The Log Records report (004 Reports/LogRecords.aspx): the punches a device recorded, chosen in
''' the report's options and shown in the report viewer, which exports them as PDF or Excel.
''' </summary>
Public Class ReportTests

    ''' <summary>
    ''' One device for every test: the trial allows five, and the licence check of the report pages
    ''' counts all of them.
    ''' </summary>
    Private Shared ReadOnly objDeviceId As New Lazy(Of Integer)(Function() TestDevice().DeviceId)

    <Fact>
    Public Sub Generate_ShowsTheEmployeesPunchesUnderTheTitle_AndExportsThemAsPdfAndExcel()
        Dim strCode As String = UniqueName("lr")
        Dim dtDay As Date = Today.AddDays(-2)
        MakePunchingEmployee(strCode)
        Punch(strCode, dtDay.AddHours(9), "in")
        Punch(strCode, dtDay.AddHours(18), "out")

        Dim objClient As SiteClient = OpenLogRecords()
        objClient.PostBack("drp_ReportType", "drp_ReportType", "Employee Wise")
        objClient.PostBack("", DateFields(dtDay, dtDay, "btn_GenerateReport", "Generate Report", "chk_FilterEmployee", "on", "chk_Exact", "on", "txt_EmployeeCode", strCode, "chk_ShowCompanyLogo", "on"))

        Assert.Equal("", objClient.Text("lblStatus"))
        Assert.Contains("<h3>Log Records (Employee Wise)</h3><div>ShowLogo: Y</div>", objClient.Html)
        Assert.Equal(2, PunchRows(objClient.Html, strCode).Count)
        Assert.Contains("<td>Employee " & strCode & "</td>", PunchRows(objClient.Html, strCode)(0))
        Assert.Contains("<td>in</td>", PunchRows(objClient.Html, strCode)(0))
        Assert.Contains("<td>out</td>", PunchRows(objClient.Html, strCode)(1))

        Dim strReportPage As String = objClient.Html
        objClient.PostBack("ReportViewer1", "__EVENTARGUMENT", "PDF")
        Assert.Equal("application/pdf", objClient.ContentType)
        Assert.StartsWith("%PDF-", Head(objClient.Content, 5))
        objClient.Html = strReportPage
        objClient.PostBack("ReportViewer1", "__EVENTARGUMENT", "EXCELOPENXML")
        Assert.Equal("application/vnd.openxmlformats-officedocument.spreadsheetml.sheet", objClient.ContentType)
        Assert.StartsWith("PK", Head(objClient.Content, 2))
    End Sub

    ''' <summary>Punches are kept a table a month: a range across two months reads both, and stops at its ends.</summary>
    <Fact>
    Public Sub Generate_OverTwoMonths_ListsThePunchesOfBoth_AndNoneOutsideTheRange()
        Dim strCode As String = UniqueName("lr")
        MakePunchingEmployee(strCode)
        Punch(strCode, #1/30/2024 23:59:00#, "out")
        Punch(strCode, #1/31/2024 8:00:00#, "in")
        Punch(strCode, #2/1/2024 23:59:00#, "out")
        Punch(strCode, #2/2/2024 0:00:00#, "in")

        Dim objClient As SiteClient = OpenLogRecords()
        objClient.PostBack("", DateFields(#1/31/2024#, #2/1/2024#, "btn_GenerateReport", "Generate Report", "chk_FilterEmployee", "on", "chk_Exact", "on", "txt_EmployeeCode", strCode))

        Assert.Equal(2, PunchRows(objClient.Html, strCode).Count)
    End Sub

    <Fact>
    Public Sub Generate_WithBadDates_SaysWhatIsWrong()
        Dim objClient As SiteClient = OpenLogRecords()

        objClient.PostBack("", "Drp_FromDateDD", "31", "Drp_FromDateMM", "2", "btn_GenerateReport", "Generate Report")
        Assert.Equal("Error:Invalid From Date.", objClient.Text("lblStatus"))

        objClient.PostBack("", DateFields(Today, Today, "Drp_ToDateDD", "31", "Drp_ToDateMM", "4", "btn_GenerateReport", "Generate Report"))
        Assert.Equal("Error:Invalid To Date.", objClient.Text("lblStatus"))

        objClient.PostBack("", DateFields(Today, Today.AddDays(-1), "btn_GenerateReport", "Generate Report"))
        Assert.Equal("Error:To Date  must be Greater than From Date.", objClient.Text("lblStatus"))
        Assert.DoesNotContain("Export:", objClient.Html)
    End Sub

    <Fact>
    Public Sub Generate_WhenTheOptionsSelectNothing_SaysSo()
        Dim strCode As String = UniqueName("lr")
        MakePunchingEmployee(strCode)
        Dim objClient As SiteClient = OpenLogRecords()

        objClient.PostBack("", "chk_FilterDevice", "on", "btn_GenerateReport", "Generate Report")
        Assert.Equal("Error:Please select Atleast One Device.", objClient.Text("lblStatus"))

        objClient.PostBack("", "chk_FilterDevice", "", "chk_FilterEmployee", "on", "chk_Exact", "on", "txt_EmployeeCode", UniqueName("nobody"), "btn_GenerateReport", "Generate Report")
        Assert.Equal("Error:No Record Found", objClient.Text("lblStatus"))

        objClient.PostBack("", "chk_FilterEmployee", "on", "chk_Exact", "on", "txt_EmployeeCode", strCode, "btn_GenerateReport", "Generate Report")
        Assert.Equal("Error:No LogRecords exists .", objClient.Text("lblStatus"))
        Assert.DoesNotContain("Export:", objClient.Html)
    End Sub

    <Fact>
    Public Sub Generate_DeviceOrDateWise_AndATypeChangeClearsTheReport_TheLogoOptionGoingWithDeviceWise()
        Dim strCode As String = UniqueName("lr")
        MakePunchingEmployee(strCode)
        Punch(strCode, #2/20/2024 9:00:00 AM#, "in")
        Dim objClient As SiteClient = OpenLogRecords()
        objClient.PostBack("", DateFields(#2/20/2024#, #2/20/2024#, "btn_GenerateReport", "Generate Report", "chk_FilterEmployee", "on", "chk_Exact", "on", "txt_EmployeeCode", strCode))
        Assert.Contains("<h3>Log Records (Device Wise)</h3>", objClient.Html)

        objClient.PostBack("drp_ReportType", "drp_ReportType", "Date Wise")
        Assert.DoesNotContain("<h3>", objClient.Html)
        Assert.Contains("chk_ShowCompanyLogo", objClient.Html)
        objClient.PostBack("", "btn_GenerateReport", "Generate Report")
        Assert.Contains("<h3>Log Records (Date Wise)</h3><div>ShowLogo: N</div>", objClient.Html)
        Assert.Equal(1, PunchRows(objClient.Html, strCode).Count)
        objClient.PostBack("drp_ReportType", "drp_ReportType", "Device Wise")
        Assert.DoesNotContain("chk_ShowCompanyLogo", objClient.Html)
    End Sub

    ''' <summary>The Covid-19 and device logs count modes the menu opens: their own options and titles.</summary>
    <Fact>
    Public Sub Open_InTheCovidOrCountMode_ShowsItsOptions()
        Dim objDevice As Device = RootPagesDevice()
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Reports/LogRecords.aspx?ReportName=Covid19")
        Assert.Contains("<b>Covid-19 In/Out Logs</b>", objClient.Html)
        Assert.Contains("ddl_TempFrom", objClient.Html)
        Assert.Contains(">" & objDevice.DeviceFName & "<", objClient.Html)
        Assert.DoesNotContain(">" & TestDevice().DeviceFName & "<", objClient.Html)

        AdminMain(objClient)
        objClient.Get("/Reports/LogRecords.aspx?ReportName=Device%20Logs%20Count%20Report")
        Assert.Contains("drp_StartHour", objClient.Html)
        Assert.DoesNotContain("Drp_ToDateDD", objClient.Html)
        Assert.DoesNotContain("ddl_TempFrom", objClient.Html)
    End Sub

    ''' <summary>Readings of 36.5 (mask on), 38 (mask on) and 38.5 (mask off): from 37.5 with the mask on keeps the 38.</summary>
    <Theory>
    <InlineData("Device Wise", "", "Covid-19 Log Records (Device Wise)")>
    <InlineData("Employee Wise", "", "Covid-19 Log Records (Employee Wise)")>
    <InlineData("Date Wise", "on", "Covid-19 Log Records with Photo (Date Wise)")>
    Public Sub Generate_Covid19_ListsTheReadingsInTheRangeAndMaskChosen(ByVal strReportType As String, ByVal strPhoto As String, ByVal strTitle As String)
        Dim strCode As String = UniqueName("cv")
        MakePunchingEmployee(strCode)
        TemperatureReading(strCode, #2/21/2024 9:00:00 AM#, 36.5, True)
        TemperatureReading(strCode, #2/21/2024 10:00:00 AM#, 38, True)
        TemperatureReading(strCode, #2/21/2024 11:00:00 AM#, 38.5, False)
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Reports/LogRecords.aspx?ReportName=Covid19")

        objClient.PostBack("", DateFields(#2/21/2024#, #2/21/2024#, "btn_GenerateReport", "Generate Report", "chk_FilterEmployee", "on", "chk_Exact", "on", "txt_EmployeeCode", strCode,
            "drp_ReportType", strReportType, "chk_ShowAttPhoto", strPhoto, "ddl_TempFrom", "37.5", "ddl_Mask", "ON"))

        Assert.Contains("<h3>" & strTitle & "</h3>", objClient.Html)
        Dim drRow As Dictionary(Of String, String) = ReportRows(objClient.Html, "AttendanceDetails_LogRecords").Single()
        Assert.Equal({strCode, "38.00", "True"}, {drRow("EmployeeCode"), drRow("Log15"), drRow("Log16")})
    End Sub

    ''' <summary>The count mode: how many punches each device took on the day between the times chosen.</summary>
    <Fact>
    Public Sub Generate_DeviceLogsCount_CountsTheDevicesPunchesInTheWindow()
        Dim strCode As String = UniqueName("lc")
        MakePunchingEmployee(strCode)
        For Each dtPunch As Date In {#2/22/2024 9:00:00 AM#, #2/22/2024 11:30:00 AM#, #2/22/2024 1:00:00 PM#}
            Punch(strCode, dtPunch, "in")
        Next
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Reports/LogRecords.aspx?ReportName=Device%20Logs%20Count%20Report")

        objClient.PostBack("", "Drp_FromDateDD", "22", "Drp_FromDateMM", "2", "Drp_FromDateYYYY", "2024", "btn_GenerateReport", "Generate Report", "chk_FilterEmployee", "on", "chk_Exact", "on", "txt_EmployeeCode", strCode,
            "drp_StartHour", "08", "drp_StartMinuts", "00", "drp_EndHour", "12", "drp_EndMinuts", "00")

        Assert.Contains("<h3>Device Logs Count</h3>", objClient.Html)
        Dim drRow As Dictionary(Of String, String) = ReportRows(objClient.Html, "AttendanceDetails_LogRecords").Single()
        Assert.Equal({TestDevice().DeviceFName, "22-Feb-2024", "2"}, {drRow("DeviceName"), drRow("LogDate"), drRow("Log1")})
    End Sub

    ''' <summary>
    ''' A user given only the Default company sees only its employees' punches, with the company
    ''' filter off or with all of its companies chosen.
    ''' </summary>
    <Fact>
    Public Sub Generate_ForAUserOfSomeCompanies_ListsOnlyTheirPunches()
        Dim strOwn As String = UniqueName("lr")
        Dim strOther As String = UniqueName("lr")
        MakePunchingEmployee(strOwn, 1)
        MakePunchingEmployee(strOther, MakeCompany())
        Punch(strOwn, #2/23/2024 9:00:00 AM#, "in")
        Punch(strOther, #2/23/2024 9:05:00 AM#, "in")
        Dim objClient As SiteClient = CompanyUserMain(1, 82)
        objClient.Get("/Reports/LogRecords.aspx")

        objClient.PostBack("", DateFields(#2/23/2024#, #2/23/2024#, "btn_GenerateReport", "Generate Report"))
        Assert.Equal({1, 0}, {PunchRows(objClient.Html, strOwn).Count, PunchRows(objClient.Html, strOther).Count})

        objClient.PostBack("", DateFields(#2/23/2024#, #2/23/2024#, "btn_GenerateReport", "Generate Report", "chk_FilterCompany", "on", "Company", "rdo_SelectAllCompany"))
        Assert.Equal("", objClient.Text("lblStatus"))
        Assert.Equal({1, 0}, {PunchRows(objClient.Html, strOwn).Count, PunchRows(objClient.Html, strOther).Count})
    End Sub

    <Fact>
    Public Sub Open_WithoutTheReportPermission_ShowsThePermissionNotice()
        Dim objClient As SiteClient = UserMain(69)
        objClient.Get("/Reports/LogRecords.aspx")

        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)
    End Sub

#Region "Helpers"

    ''' <summary>An employee whose code in the devices is his employee code, of the company given (none by default).</summary>
    Private Shared Sub MakePunchingEmployee(ByVal strCode As String, Optional ByVal intCompanyId As Integer = 0)
        Dim objError As New ErrorObj
        EmployeeManagement.AddEmployee(New Employee With {.EmployeeName = "Employee " & strCode, .EmployeeCode = strCode, .DeviceCode = strCode, .Status = "Working", .CompanyId = intCompanyId}, objError)
        Assert.Equal("", objError.Message)
    End Sub

    ''' <summary>A punch as the background loop stores what a device sends.</summary>
    Private Shared Sub Punch(ByVal strDeviceCode As String, ByVal dtWhen As Date, ByVal strDirection As String)
        Dim objError As New ErrorObj
        DeviceManagement.AddDeviceLogs(New DeviceLogs With {.DeviceId = objDeviceId.Value, .DeviceEmpCode = strDeviceCode, .DeviceDirection = strDirection,
            .PunchDirectionId = If(strDirection = "out", 1, 0), .LogDateInString = dtWhen.ToString("yyyy-MM-dd HH:mm:ss"), .DownloadDate = Now.ToString("yyyy-MM-dd HH:mm"), .WorkCode = "0", .VerifyMode = 15}, objError)
        Assert.Equal("", objError.Message)
    End Sub

    ''' <summary>The administrator opens the report from the main frame.</summary>
    Private Shared Function OpenLogRecords() As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Reports/LogRecords.aspx")
        Assert.EndsWith("/Reports/LogRecords.aspx", objClient.Url.AbsolutePath)
        Return objClient
    End Function

    ''' <summary>The date drop-downs' fields for the range, then the other fields given.</summary>
    Private Shared Function DateFields(ByVal dtFrom As Date, ByVal dtTo As Date, ByVal ParamArray arrFields As String()) As String()
        Return {"Drp_FromDateDD", CStr(dtFrom.Day), "Drp_FromDateMM", CStr(dtFrom.Month), "Drp_FromDateYYYY", CStr(dtFrom.Year),
                "Drp_ToDateDD", CStr(dtTo.Day), "Drp_ToDateMM", CStr(dtTo.Month), "Drp_ToDateYYYY", CStr(dtTo.Year)}.Concat(arrFields).ToArray()
    End Function

    ''' <summary>The report's table rows of the employee's punches.</summary>
    Private Shared Function PunchRows(ByVal strHtml As String, ByVal strCode As String) As List(Of String)
        Return Regex.Matches(strHtml, "<tr><td>" & Regex.Escape(strCode) & "</td>.*?</tr>").Cast(Of Match)().Select(Function(m) m.Value).ToList()
    End Function

    ''' <summary>The first bytes of a download, as text.</summary>
    Private Shared Function Head(ByVal arrBytes As Byte(), ByVal intLength As Integer) As String
        Return System.Text.Encoding.ASCII.GetString(arrBytes, 0, Math.Min(intLength, arrBytes.Length))
    End Function

#End Region

End Class
