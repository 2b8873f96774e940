Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The special reports of 004 Reports/SpecialReports.aspx?Id=1..14: the employment type matrices, the
''' graphs, the work code reports, the daily log matrix, the attendance summary, the last day status,
''' the daily exception report and the daily sheet of designations. November 2023: the 6th is a
''' Monday; the employees work the General shift, 09:00 to 18:00.
''' </summary>
Public Class SpecialReportsTests

    ''' <summary>The matrices and the department and company graphs take one company, whose filter is set and locked.</summary>
    <Fact>
    Public Sub Open_SetsTheReportsTitleAndCompanyChoice()
        Dim objClient As SiteClient = OpenReport(1)
        Assert.Contains("Department vs EmployementType Matrix", objClient.Html)
        Dim strCheckBox As String = Text.RegularExpressions.Regex.Match(objClient.Html, "<input[^>]*id=""chk_FilterCompany""[^>]*>").Value
        Assert.Contains("checked=""checked""", strCheckBox)
        Assert.Contains("disabled=""disabled""", strCheckBox)
        Assert.DoesNotMatch("<select[^>]*multiple[^>]*id=""Lst_FilterCompany""", objClient.Html)

        objClient = OpenReport(9)
        Assert.Contains("Attendance Summary Report", objClient.Html)
        Assert.Matches("<select[^>]*multiple[^>]*id=""Lst_FilterCompany""", objClient.Html)
    End Sub

    ''' <summary>The work code reports need ManageWorkCode instead of GenerateReports.</summary>
    <Fact>
    Public Sub WorkCodeReports_NeedManageWorkCode_TheOthersGenerateReports()
        Dim objClient As SiteClient = UserMain(82)
        objClient.Get("/Reports/SpecialReports.aspx?Id=6")
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)

        objClient = UserMain(85)
        objClient.Get("/Reports/SpecialReports.aspx?Id=7")
        Assert.EndsWith("/Reports/SpecialReports.aspx", objClient.Url.AbsolutePath)
        objClient.Get("/Main.aspx")
        objClient.Get("/Reports/SpecialReports.aspx?Id=8")
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)
    End Sub

    ''' <summary>A row for each present day of the company's employees (the report makes the matrix).</summary>
    <Fact>
    Public Sub EmploymentTypeMatrices_ListThePresentDaysOfTheCompanysEmployees()
        Dim intCompanyId As Integer = MakeCompany()
        Dim objPresent As Employee = MakeStaff(intCompanyId, "Contract")
        MakeAttendanceLog(objPresent.EmployeeId, #11/6/2023#, "09:00", "18:00")
        MakeAttendanceLog(MakeStaff(intCompanyId, "Permanent").EmployeeId, #11/6/2023#, "", "")
        For Each kvReport As KeyValuePair(Of Integer, String) In New Dictionary(Of Integer, String) From {{1, "Department vs Employment Type"}, {2, "Company vs Employment Type"}}
            Dim objClient As SiteClient = OpenReport(kvReport.Key)

            objClient.PostBack("", Fields(#11/6/2023#, #11/6/2023#, "", "chk_FilterCompany", "on", "Lst_FilterCompany", CStr(intCompanyId)))

            Dim drRow As Dictionary(Of String, String) = ReportRows(objClient.Html, "AttendanceDetails_AttendanceLog").Single()
            Assert.Equal({objPresent.EmployeeCode, "Contract"}, {drRow("EmployeeCode"), drRow("EmployementType")})
            Assert.Contains("<h3>" & kvReport.Value & "</h3>", objClient.Html)
        Next
    End Sub

    <Fact>
    Public Sub Matrix_WithoutAPresentDayOrCompany_SaysSo()
        Dim intCompanyId As Integer = MakeCompany()
        MakeAttendanceLog(MakeStaff(intCompanyId, "Contract").EmployeeId, #11/7/2023#, "", "")
        Dim objClient As SiteClient = OpenReport(1)

        objClient.PostBack("", Fields(#11/7/2023#, #11/7/2023#, "", "Lst_FilterCompany", CStr(intCompanyId)))
        Assert.Equal("Error:No Employee is Present on that Date .", objClient.Text("lblStatus"))

        objClient = OpenReport(3)
        objClient.PostBack("", Fields(#11/7/2023#, #11/7/2023#, "", "chk_FilterCompany", "on"))
        Assert.Equal("Error:Please select Atleast One Company.", objClient.Text("lblStatus"))
    End Sub

    ''' <summary>Each day's status for the graphs: late or early before present, then leave, then absent.</summary>
    <Fact>
    Public Sub Graphs_GiveEachDaysStatus()
        Dim intCompanyId As Integer = MakeCompany()
        Dim dictStatus As New Dictionary(Of String, String)
        For Each arrDay As String() In {New String() {"09:30", "18:00", "LateBy/EarlyBy"}, New String() {"09:00", "18:00", "Present"}, New String() {"", "", "Absent"}}
            Dim objEmployee As Employee = MakeStaff(intCompanyId, "Contract")
            MakeAttendanceLog(objEmployee.EmployeeId, #11/8/2023#, arrDay(0), arrDay(1))
            dictStatus(objEmployee.EmployeeCode) = arrDay(2)
        Next
        Dim objOnLeave As Employee = MakeStaff(intCompanyId, "Contract")
        Dim objLeaveType As New LeaveType With {.LeaveTypeFName = "Sick", .LeaveTypeSName = UniqueName("SL")}
        Dim objError As New ErrorObj
        LeaveTypeManagement.AddLeaveType(objLeaveType, objError)
        LeaveEntryManagement.AddLeaveEntry(New LeaveEntry With {.EmployeeId = objOnLeave.EmployeeId, .LeaveTypeId = objLeaveType.LeaveTypeId, .FromDate = #11/8/2023#, .ToDate = #11/8/2023#, .IsApproved = "-1"}, Nothing, objError, False)
        MakeAttendanceLog(objOnLeave.EmployeeId, #11/8/2023#, "", "")
        dictStatus(objOnLeave.EmployeeCode) = "Leave"
        For Each kvReport As KeyValuePair(Of Integer, String) In New Dictionary(Of Integer, String) From {{3, "Employee Graph"}, {4, "Department Graph"}, {5, "Company Graph"}}
            Dim objClient As SiteClient = OpenReport(kvReport.Key)

            objClient.PostBack("", Fields(#11/8/2023#, #11/8/2023#, "", "chk_FilterCompany", "on", "Lst_FilterCompany", CStr(intCompanyId)))

            Assert.Equal(dictStatus.OrderBy(Function(kv) kv.Key).Select(Function(kv) kv.Value).ToArray(), ReportRows(objClient.Html, "AttendanceDetails_AttendanceLog").OrderBy(Function(r) r("EmployeeCode")).Select(Function(r) r("Status")).ToArray())
            Assert.Contains("<h3>" & kvReport.Value & "</h3>", objClient.Html)
        Next
    End Sub

    ''' <summary>The daily report spans each day's first to last punch of a work code; the summary adds the days' spans.</summary>
    <Fact>
    Public Sub WorkCodeWiseReports_SpanTheFirstToLastPunchOfEachWorkCode()
        Dim strCode As String = MakeEmployee(UniqueName("wc"), "pass").DeviceCode
        Dim objWorkCode As New WorkCode With {.WorkCode = UniqueName("w"), .WorkCodeName = UniqueName("Assembly")}
        WorkCodeManagement.AddWorkCode(objWorkCode, New ErrorObj)
        For Each dtPunch As Date In {#11/6/2023 10:00:00 AM#, #11/6/2023 11:00:00 AM#, #11/6/2023 12:30:00 PM#, #11/7/2023 9:00:00 AM#, #11/7/2023 10:15:00 AM#}
            Punch(strCode, dtPunch, 0, objWorkCode.WorkCode)
        Next
        Dim objClient As SiteClient = OpenReport(6)

        objClient.PostBack("", Fields(#11/6/2023#, #11/7/2023#, strCode))
        Assert.Equal({"06-Nov-2023 10:00:00|06-Nov-2023 12:30:00|2:30", "07-Nov-2023 09:00:00|07-Nov-2023 10:15:00|1:15"}, ReportRows(objClient.Html, "AttendanceDetails_LogRecords").Select(Function(r) r("FirstPunch") & "|" & r("LastPunch") & "|" & r("Duration")).ToArray())
        Assert.Equal(objWorkCode.WorkCodeName, ReportRows(objClient.Html, "AttendanceDetails_LogRecords")(0)("WorkCodeName"))
        Assert.Contains("<h3>Work Code Wise Daily Report</h3>", objClient.Html)

        objClient = OpenReport(7)
        objClient.PostBack("", Fields(#11/6/2023#, #11/7/2023#, strCode))
        Assert.Equal("3:45", ReportRows(objClient.Html, "AttendanceDetails_LogRecords").Single()("Duration"))
        Assert.Contains("<h3>Work Code Wise Summary Report</h3>", objClient.Html)
    End Sub

    ''' <summary>A row an employee and day: the day's punches in Log1, Log2... and the day's status.</summary>
    <Fact>
    Public Sub DailyLogMatrix_GivesEachDaysPunchesAndStatus()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("dl"), "pass")
        Punch(objEmployee.DeviceCode, #11/6/2023 1:00:00 PM#)
        Punch(objEmployee.DeviceCode, #11/6/2023 1:30:00 PM#)
        MakeAttendanceLog(objEmployee.EmployeeId, #11/6/2023#, "09:00", "18:00")
        Dim objClient As SiteClient = OpenReport(8)

        objClient.PostBack("", Fields(#11/6/2023#, #11/7/2023#, objEmployee.EmployeeCode))

        Dim arrRows As List(Of Dictionary(Of String, String)) = ReportRows(objClient.Html, "AttendanceDetails_LogRecords")
        Assert.Equal({"09:00", "13:00", "13:30", "18:00", "", "Present"}, {"Log1", "Log2", "Log3", "Log4", "Log5", "DayStatus"}.Select(Function(k) arrRows(0)(k)).ToArray())
        Assert.Equal({"", ""}, {arrRows(1)("Log1"), arrRows(1)("DayStatus")})
        Assert.Contains("<h3>Daily Day Wise Log Report</h3>", objClient.Html)
    End Sub

    <Fact>
    Public Sub AttendanceSummary_GivesEachDaysTimesAndStatus()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("as"), "pass")
        MakeAttendanceLog(objEmployee.EmployeeId, #11/6/2023#, "09:10", "17:30")
        Dim objClient As SiteClient = OpenReport(9)

        objClient.PostBack("", Fields(#11/6/2023#, #11/6/2023#, objEmployee.EmployeeCode))

        Dim drRow As Dictionary(Of String, String) = ReportRows(objClient.Html, "AttendanceDetails_AttendanceLog").Single()
        Assert.Equal({"06-Nov-2023", "GS", "09:10", "17:30", "00:10", "00:30"}, {"AttendanceDate", "ShiftName", "InTime", "OutTime", "LateBy", "EarlyBy"}.Select(Function(k) drRow(k)).ToArray())
        Assert.Contains("<h3>Attendance Summary Report</h3>", objClient.Html)
    End Sub

    ''' <summary>Each day gives an IN row with the first punch and an OUT row with the last.</summary>
    <Fact>
    Public Sub LastDayStatus_GivesEachDaysInAndOut()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("ld"), "pass")
        MakeAttendanceLog(objEmployee.EmployeeId, #11/6/2023#, "09:00", "")
        Dim objClient As SiteClient = OpenReport(10)

        objClient.PostBack("", Fields(#11/6/2023#, #11/6/2023#, objEmployee.EmployeeCode))

        Assert.Equal({"IN|06-11-2023 09:00", "OUT|06-11-2023"}, ReportRows(objClient.Html, "AttendanceDetails_LogRecords").Select(Function(r) r("Direction") & "|" & r("LogDate")).ToArray())
        Assert.Contains("<h3>Daily Attendance Day Status Report</h3>", objClient.Html)
    End Sub

    ''' <summary>The work codes' punch counts of each employee: a row a day, or one for the whole range.</summary>
    <Fact>
    Public Sub WorkCodeReports_CountEachWorkCodesPunches()
        Dim strCode As String = MakeEmployee(UniqueName("cw"), "pass").DeviceCode
        Dim objWorkCode As New WorkCode With {.WorkCode = UniqueName("c"), .WorkCodeName = UniqueName("Tea")}
        WorkCodeManagement.AddWorkCode(objWorkCode, New ErrorObj)
        For Each dtPunch As Date In {#11/6/2023 10:00:00 AM#, #11/6/2023 4:00:00 PM#, #11/7/2023 10:00:00 AM#}
            Punch(strCode, dtPunch, 0, objWorkCode.WorkCode)
        Next
        Dim objClient As SiteClient = OpenReport(11)

        objClient.PostBack("", Fields(#11/6/2023#, #11/7/2023#, strCode))
        Assert.Equal({"2023-11-06:2", "2023-11-07:1"}, ReportRows(objClient.Html, "AttendanceDetails_EmployeeAttendance").Select(Function(r) r("31d6") & ":" & CountOf(r, objWorkCode.WorkCodeName)).ToArray())
        Assert.Contains("<h3>Work Code Daily Report</h3>", objClient.Html)

        objClient = OpenReport(12)
        objClient.PostBack("", Fields(#11/6/2023#, #11/7/2023#, strCode))
        Assert.Equal("3", CountOf(ReportRows(objClient.Html, "AttendanceDetails_EmployeeAttendance").Single(), objWorkCode.WorkCodeName))
        Assert.Contains("<h3>Work Code Consolidated Report</h3>", objClient.Html)
    End Sub

    ''' <summary>
    ''' A present day with four punches: In, the first punch after it as Out, the last two punches in
    ''' the device columns; the time short of the shift as OutDuration.
    ''' </summary>
    <Fact>
    Public Sub DailyException_GivesTheBreaksPunchesOfEachPresentDay()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("de"), "pass")
        Punch(objEmployee.DeviceCode, #11/6/2023 1:00:00 PM#)
        Punch(objEmployee.DeviceCode, #11/6/2023 1:40:00 PM#)
        MakeAttendanceLog(objEmployee.EmployeeId, #11/6/2023#, "09:00", "18:00")
        Dim objClient As SiteClient = OpenReport(13)

        objClient.PostBack("", Fields(#11/6/2023#, #11/7/2023#, objEmployee.EmployeeCode))

        Dim drRow As Dictionary(Of String, String) = ReportRows(objClient.Html, "AttendanceDetails_AttendanceLog").Single()
        Assert.Equal({"09:00", "13:00", "13:40", "18:00", "00:40"}, {"InTime", "OutTime", "InDevice", "OutDevice", "OutDuration"}.Select(Function(k) drRow(k)).ToArray())
        Assert.Contains("<h3>Daily Exception Report</h3>", objClient.Html)
    End Sub

    ''' <summary>
    ''' The report first recalculates the range's attendance, then counts each day the fully present
    ''' employees of each company's designation against those not resigned by then.
    ''' </summary>
    <Fact>
    Public Sub DailySheetDesignation_CountsThePresentOfEachDesignation()
        Dim intCompanyId As Integer = MakeCompany()
        Dim strDesignation As String = UniqueName("Welder")
        Dim objPresent As Employee = MakeStaff(intCompanyId, "Contract", strDesignation)
        MakeAttendanceLog(objPresent.EmployeeId, #11/6/2023#, "09:00", "18:00")
        MakeAttendanceLog(MakeStaff(intCompanyId, "Contract", strDesignation).EmployeeId, #11/6/2023#, "", "")
        Punch(objPresent.DeviceCode, #11/7/2023 9:00:00 AM#)
        Punch(objPresent.DeviceCode, #11/7/2023 6:00:00 PM#)
        Dim objClient As SiteClient = OpenReport(14)

        objClient.PostBack("", Fields(#11/6/2023#, #11/7/2023#, "", "chk_FilterCompany", "on", "Lst_FilterCompany", CStr(intCompanyId)))

        Assert.Equal({"06-Nov-2023:1/2"}, ReportRows(objClient.Html, "AttendanceDetails_AttendanceLog").Select(Function(r) r("AttendanceDate") & ":" & r("Present") & "/" & r("Total")).Take(1).ToArray())
        Assert.Equal(1, DaysCalculated(objPresent.EmployeeId, #11/7/2023#))
        Assert.Contains("<h3>Daily Sheet Designation</h3>", objClient.Html)
    End Sub

    <Fact>
    Public Sub Generate_WithABadDateOrNoEmployee_SaysWhatIsWrong()
        Dim objClient As SiteClient = OpenReport(9)

        objClient.PostBack("", Fields(#11/6/2023#, #11/6/2023#, "", "Drp_FromDateDD", "31", "Drp_FromDateMM", "11"))
        Assert.Equal("Error:Invalid From Date.", objClient.Text("lblStatus"))

        objClient.PostBack("", Fields(#11/7/2023#, #11/6/2023#, ""))
        Assert.Equal("Error:To Date  must be Greater than From Date.", objClient.Text("lblStatus"))

        objClient.PostBack("", Fields(#11/6/2023#, #11/6/2023#, UniqueName("nobody")))
        Assert.Equal("Error:No Record Found", objClient.Text("lblStatus"))
    End Sub

#Region "Helpers"

    ''' <summary>The administrator opens the report of the Id from the main frame's menu.</summary>
    Private Shared Function OpenReport(ByVal intId As Integer) As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Reports/SpecialReports.aspx?Id=" & intId)
        Assert.EndsWith("/Reports/SpecialReports.aspx", objClient.Url.AbsolutePath)
        Return objClient
    End Function

    ''' <summary>The range's fields, the employees whose code contains strCode (none: every one), the button, then the other fields given.</summary>
    Private Shared Function Fields(ByVal dtFrom As Date, ByVal dtTo As Date, ByVal strCode As String, ByVal ParamArray arrFields As String()) As String()
        Return {"Drp_FromDateDD", CStr(dtFrom.Day), "Drp_FromDateMM", CStr(dtFrom.Month), "Drp_FromDateYYYY", CStr(dtFrom.Year),
                "Drp_ToDateDD", CStr(dtTo.Day), "Drp_ToDateMM", CStr(dtTo.Month), "Drp_ToDateYYYY", CStr(dtTo.Year),
                "chk_FilterEmployee", If(strCode = "", "", "on"), "txt_EmployeeCode", strCode, "btn_GenerateReport", "Generate Report"}.Concat(arrFields).ToArray()
    End Function

    ''' <summary>A company of its own (made before the sign-in, whose user sees the companies there are then).</summary>
    Private Shared Function MakeCompany() As Integer
        Dim objCompany As New Company With {.CompanyFName = UniqueName("Company "), .CompanySName = UniqueName("C")}
        Dim objError As New ErrorObj
        CompanyManagement.AddCompany(objCompany, 1, objError)
        Assert.Equal("", objError.Message)
        Return objCompany.CompanyId
    End Function

    Private Shared Function MakeStaff(ByVal intCompanyId As Integer, ByVal strEmploymentType As String, Optional ByVal strDesignation As String = "Fitter") As Employee
        Dim strCode As String = UniqueName("st")
        Dim objEmployee As New Employee With {.EmployeeName = "Employee " & strCode, .EmployeeCode = strCode, .DeviceCode = strCode, .Status = "Working", .CompanyId = intCompanyId, .EmployementType = strEmploymentType, .Designation = strDesignation}
        Dim objError As New ErrorObj
        EmployeeManagement.AddEmployee(objEmployee, objError)
        Assert.Equal("", objError.Message)
        Return objEmployee
    End Function

    ''' <summary>The count a work code report row gives the work code (the "nd2" beside its name in "nd1").</summary>
    Private Shared Function CountOf(ByVal drRow As Dictionary(Of String, String), ByVal strWorkCodeName As String) As String
        Return drRow(drRow.First(Function(kv) kv.Key.EndsWith("d1") AndAlso kv.Value = strWorkCodeName).Key.Replace("d1", "d2"))
    End Function

    ''' <summary>How many calculated days the employee has of the date.</summary>
    Private Shared Function DaysCalculated(ByVal intEmployeeId As Integer, ByVal dtDay As Date) As Integer
        Return CInt(eTimeTrackLiteLibrary.DatabaseConnection.ExecuteScalar("SELECT COUNT(*) FROM AttendanceLogs WHERE EmployeeId=@EmployeeId AND AttendanceDate=@Day", "@EmployeeId", intEmployeeId, "@Day", dtDay))
    End Function

#End Region

End Class
