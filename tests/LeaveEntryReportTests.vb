Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The reports of 015 Reports/LeaveEntryReport.aspx, one a menu Id: leave, OD, manual entries, random
''' check, canteen, work codes and GPS logs. March 2024: the 4th is a Monday.
''' </summary>
Public Class LeaveEntryReportTests

    ''' <summary>
    ''' The canteen (its device is the one the tests share, as the trial allows five): the short name
    ''' of the item its session 12:00 to 14:00 serves.
    ''' </summary>
    Private Shared ReadOnly objCanteenItem As New Lazy(Of String)(Function() MakeCanteen("12:00", "14:00"))

    <Fact>
    Public Sub LeaveEntryReport_ListsEachDayOfTheLeavesOfTheApproval()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("lv"), "pass")
        Dim objLeaveType As New LeaveType With {.LeaveTypeFName = "Sick", .LeaveTypeSName = UniqueName("SL")}
        Dim objError As New ErrorObj
        LeaveTypeManagement.AddLeaveType(objLeaveType, objError)
        For Each objLeave As LeaveEntry In {New LeaveEntry With {.FromDate = #3/4/2024#, .ToDate = #3/5/2024#, .IsApproved = "-1", .ApprovedBy = "boss"}, New LeaveEntry With {.FromDate = #3/7/2024#, .ToDate = #3/7/2024#, .LeaveStatus = "HalfDay", .IsApproved = "0"}}
            objLeave.EmployeeId = objEmployee.EmployeeId
            objLeave.LeaveTypeId = objLeaveType.LeaveTypeId
            LeaveEntryManagement.AddLeaveEntry(objLeave, Nothing, objError, False)
        Next
        Assert.Equal("", objError.Message)
        Dim objClient As SiteClient = OpenReport(1)

        objClient.PostBack("", Fields(#3/1/2024#, #3/10/2024#, objEmployee.EmployeeCode, "drp_ReportType", "Approved"))
        Dim arrRows As List(Of Dictionary(Of String, String)) = ReportRows(objClient.Html, "AttendanceDetails_AttendanceLog")
        Assert.Equal({"04-Mar-2024", "05-Mar-2024"}, arrRows.Select(Function(r) r("AttendanceDate")).ToArray())
        Assert.Equal({objLeaveType.LeaveTypeSName, "True", "boss"}, {arrRows(0)("LeaveType"), arrRows(0)("IsApproved"), arrRows(0)("ApprovedBy")})
        Assert.Equal("Leave Entry Report (Approved)", ReportRows(objClient.Html, "AttendanceDetails_ReportDetails")(0)("ReportName"))

        objClient.PostBack("", Fields(#3/1/2024#, #3/10/2024#, objEmployee.EmployeeCode, "drp_ReportType", "Not Approved"))
        Assert.Equal("½" & objLeaveType.LeaveTypeSName, ReportRows(objClient.Html, "AttendanceDetails_AttendanceLog").Single()("LeaveType"))
    End Sub

    <Fact>
    Public Sub OutDoorEntryReport_ListsEachDayOfTheODs()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("od"), "pass")
        Dim objError As New ErrorObj
        SpecialEntryManagement.AddSpecialEntry(New SpecialEntry With {.EmployeeId = objEmployee.EmployeeId, .FromDate = #3/4/2024#, .ToDate = #3/5/2024#, .Duration = 120, .Remarks = "client visit", .IsApproved = -1}, objError)
        Assert.Equal("", objError.Message)
        Dim objClient As SiteClient = OpenReport(2)

        objClient.PostBack("", Fields(#3/5/2024#, #3/8/2024#, objEmployee.EmployeeCode))

        Dim drRow As Dictionary(Of String, String) = ReportRows(objClient.Html, "AttendanceDetails_AttendanceLog").Single()
        Assert.Equal({"05-Mar-2024", "120", "client visit"}, {drRow("AttendanceDate"), drRow("OutdoorDuration"), drRow("OutDoorRemarks")})
        Assert.Contains("<h3>Out Door Entries Report</h3>", objClient.Html)
    End Sub

    <Fact>
    Public Sub ManualEntryReport_ListsTheManualEntriesButNotThePunches()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("me"), "pass")
        Dim objError As New ErrorObj
        ManualEntryManagement.AddManualEntry(New ManualEntry With {.EmployeeList = New ArrayList From {objEmployee.DeviceCode}, .ManualEntryDate = #3/4/2024 10:15:00 AM#, .EntryBy = "boss", .EntryStatus = "forgot card", .IsApproved = -1}, objError)
        Assert.Equal("", objError.Message)
        Punch(objEmployee.DeviceCode, #3/4/2024 9:00:00 AM#)
        Dim objClient As SiteClient = OpenReport(4)

        objClient.PostBack("", Fields(#3/4/2024#, #3/4/2024#, objEmployee.EmployeeCode))

        Dim drRow As Dictionary(Of String, String) = ReportRows(objClient.Html, "AttendanceDetails_AttendanceLog").Single()
        Assert.Equal({"04-Mar-2024 10:15:00 AM", "boss", "forgot card"}, {drRow("AttendanceDate"), drRow("ApprovedBy"), drRow("OutDoorRemarks")})
    End Sub

    ''' <summary>At 12:00 "a" is in (punched in at 9:00), "b" out (in at 9:00, out at 11:00); the report first calculates their punches' directions.</summary>
    <Fact>
    Public Sub RandomCheckReport_ListsWhoWasInAtTheTime()
        Dim strPrefix As String = UniqueName("rc")
        For Each strSuffix As String In {"a", "b"}
            MakeEmployee(strPrefix & strSuffix, "pass")
            Punch(strPrefix & strSuffix, #3/4/2024 9:00:00 AM#)
        Next
        Punch(strPrefix & "b", #3/4/2024 11:00:00 AM#)
        Dim objClient As SiteClient = OpenReport(3)
        Dim arrRandomCheck As String() = {"Drp_RandomCheckFromDateDD", "4", "Drp_RandomCheckFromDateMM", "3", "Drp_RandomCheckFromDateYYYY", "2024",
            "Drp_RandomCheckToDateDD", "4", "Drp_RandomCheckToDateMM", "3", "Drp_RandomCheckToDateYYYY", "2024", "msktxt_HHBeginTime", "12", "msktxt_mmBeginTime", "00"}

        objClient.PostBack("", arrRandomCheck.Concat({"Drp_RandomCheckReportType", "in", "chk_FilterEmployee", "on", "txt_EmployeeCode", strPrefix, "btn_GenerateReport", "Generate Report"}).ToArray())
        Assert.Equal({strPrefix & "a"}, ReportRows(objClient.Html, "AttendanceDetails_LogRecords").Select(Function(r) r("EmployeeCode")).ToArray())
        Assert.Equal("Random Check Report - in( Time : 12:00 )", ReportRows(objClient.Html, "AttendanceDetails_ReportDetails")(0)("ReportName"))

        objClient.PostBack("", arrRandomCheck.Concat({"Drp_RandomCheckReportType", "out", "msktxt_HHBeginTime", "08", "btn_GenerateReport", "Generate Report"}).ToArray())
        Assert.Equal("Error: No Employee Is out side .", objClient.Text("lblStatus"))
    End Sub

    <Fact>
    Public Sub DailyCanteenReport_GivesEachMealItsSessionsItemAndShares()
        Dim strItem As String = objCanteenItem.Value
        Dim strCode As String = MakeEmployee(UniqueName("ct"), "pass").DeviceCode
        Punch(strCode, #3/4/2024 12:30:00 PM#, RootPagesDevice().DeviceId)
        Punch(strCode, #3/4/2024 12:30:20 PM#, RootPagesDevice().DeviceId)
        Dim objClient As SiteClient = OpenReport(15)

        objClient.PostBack("", Fields(#3/4/2024#, #3/4/2024#, strCode, "CanteenTextBox1", "60"))

        Dim arrRows As List(Of Dictionary(Of String, String)) = ReportRows(objClient.Html, "AttendanceDetails_CanteenRecords")
        Assert.Equal(6, arrRows.Count)
        Assert.Equal({strItem, "1"}, {arrRows(0)("ItemName"), arrRows(0)("Count")})
        Assert.Equal({"Emp Cont", "20", "Empr Cont", "30"}, {arrRows(1)("ItemName"), arrRows(1)("Count"), arrRows(2)("ItemName"), arrRows(2)("Count")})
        ' The second punch, within 60 seconds, is not matched to the session: it keeps its own work code.
        Assert.Equal({"0", "0"}, {arrRows(3)("ItemName"), arrRows(4)("Count")})
        Assert.Contains("<h3>Canteen Daily Report</h3>", objClient.Html)
    End Sub

    ''' <summary>A session past midnight (22:00 to 02:00) serves a meal punched late in the evening.</summary>
    <Fact>
    Public Sub DailyCanteenReport_GivesALateEveningMealTheSessionPastMidnight()
        Dim strItem As String = MakeCanteen("22:00", "02:00")
        Dim strCode As String = MakeEmployee(UniqueName("cn"), "pass").DeviceCode
        Punch(strCode, #3/6/2024 11:00:00 PM#, RootPagesDevice().DeviceId)
        Dim objClient As SiteClient = OpenReport(15)

        objClient.PostBack("", Fields(#3/6/2024#, #3/6/2024#, strCode))

        Assert.Equal(strItem, ReportRows(objClient.Html, "AttendanceDetails_CanteenRecords")(0)("ItemName"))
    End Sub

    <Fact>
    Public Sub DailySummaryCanteenReport_ShowsTheSameMealsInTheSummary()
        Dim strItem As String = objCanteenItem.Value
        Dim strCode As String = MakeEmployee(UniqueName("cs"), "pass").DeviceCode
        Punch(strCode, #3/5/2024 1:00:00 PM#, RootPagesDevice().DeviceId)
        Dim objClient As SiteClient = OpenReport(16)

        objClient.PostBack("", Fields(#3/5/2024#, #3/5/2024#, strCode))

        Assert.Equal({strItem, "Emp Cont", "Empr Cont"}, ReportRows(objClient.Html, "AttendanceDetails_CanteenRecords").Select(Function(r) r("ItemName")).ToArray())
        Assert.Contains("<h3>Canteen Daily Summary Report</h3>", objClient.Html)
    End Sub

    <Fact>
    Public Sub WorkCodeReports_CountTheEmployeesPunchesOfEachWorkCode_ADayOrTheWholeRange()
        Dim strCode As String = MakeEmployee(UniqueName("wc"), "pass").DeviceCode
        Dim objWorkCode As New WorkCode With {.WorkCode = UniqueName("w"), .WorkCodeName = UniqueName("Meeting")}
        Dim objError As New ErrorObj
        WorkCodeManagement.AddWorkCode(objWorkCode, objError)
        Assert.Equal("", objError.Message)
        For Each dtPunch As Date In {#3/4/2024 10:00:00 AM#, #3/4/2024 3:00:00 PM#, #3/5/2024 11:00:00 AM#}
            Punch(strCode, dtPunch, 0, objWorkCode.WorkCode)
        Next
        Dim objClient As SiteClient = OpenReport(17)

        objClient.PostBack("", Fields(#3/4/2024#, #3/5/2024#, strCode))
        Assert.Equal({"2", "1"}, ReportRows(objClient.Html, "AttendanceDetails_EmployeeAttendance").Select(Function(r) CountOf(r, objWorkCode.WorkCodeName)).ToArray())
        Assert.Contains("<h3>Work Code Daily Report</h3>", objClient.Html)

        objClient = OpenReport(18)
        objClient.PostBack("", Fields(#3/4/2024#, #3/5/2024#, strCode))
        Assert.Equal("3", CountOf(ReportRows(objClient.Html, "AttendanceDetails_EmployeeAttendance").Single(), objWorkCode.WorkCodeName))
        Assert.Contains("<h3>Work Code Consolidated Report</h3>", objClient.Html)
    End Sub

    <Fact>
    Public Sub DailyGPSLogsReport_ListsTheMobilePunchesWithTheirPlace()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("gps"), "pass")
        Dim blnStored As Boolean
        Dim objError As New ErrorObj
        For Each dtPunch As Date In {#3/4/2024 9:30:00 AM#, #3/4/2024 11:59:30 PM#}
            MobileServiceManagement.AddDeviceLogsForWebMonthwise(0, "Mobile", objEmployee.DeviceCode, dtPunch, "in", "", "12.9716", "77.5946", Nothing, "MG Road", blnStored, objError, objEmployee.EmployeeCode, objEmployee.EmployeeId, True)
        Next
        Assert.Equal("", objError.Message)
        Punch(objEmployee.DeviceCode, #3/4/2024 6:00:00 PM#)
        Dim objClient As SiteClient = OpenReport(19)

        objClient.PostBack("", Fields(#3/4/2024#, #3/4/2024#, objEmployee.EmployeeCode))

        Dim arrRows As List(Of Dictionary(Of String, String)) = ReportRows(objClient.Html, "AttendanceDetails_AttendanceLog")
        ' A punch in the day's last minute is the day's too.
        Assert.Equal({"04-Mar-2024 09:30:00 AM", "04-Mar-2024 11:59:30 PM"}, arrRows.Select(Function(r) r("InTime")).ToArray())
        Assert.Equal({"MG Road", "12.9716", "77.5946"}, {arrRows(0)("Location"), arrRows(0)("Present"), arrRows(0)("Absent")})
    End Sub

    <Fact>
    Public Sub Generate_WithBadDates_OrNoEntries_SaysWhatIsWrong()
        Dim objClient As SiteClient = OpenReport(1)

        objClient.PostBack("", Fields(#3/5/2024#, #3/4/2024#, ""))
        Assert.Equal("Error:To Date  must be Greater than From Date.", objClient.Text("lblStatus"))

        objClient.PostBack("", Fields(#3/4/2024#, #3/4/2024#, UniqueName("nobody")))
        Assert.Equal("Error:No Record Found", objClient.Text("lblStatus"))

        objClient.PostBack("", Fields(#3/4/2024#, #3/4/2024#, MakeEmployee(UniqueName("none"), "pass").EmployeeCode))
        Assert.Equal("Error:No LeaveEntries exists .", objClient.Text("lblStatus"))
    End Sub

    <Fact>
    Public Sub Open_WithoutTheReportPermission_ShowsThePermissionNotice()
        Dim objClient As SiteClient = UserMain(69)
        objClient.Get("/Reports/LeaveEntryReport.aspx?Id=1")

        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)
    End Sub

#Region "Helpers"

    ''' <summary>The administrator opens the report of the Id from the main frame's menu.</summary>
    Private Shared Function OpenReport(ByVal intId As Integer) As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Reports/LeaveEntryReport.aspx?Id=" & intId)
        Assert.EndsWith("/Reports/LeaveEntryReport.aspx", objClient.Url.AbsolutePath)
        Return objClient
    End Function

    ''' <summary>The range's fields, the employees whose code contains strCode, the button, then the other fields given.</summary>
    Private Shared Function Fields(ByVal dtFrom As Date, ByVal dtTo As Date, ByVal strCode As String, ByVal ParamArray arrFields As String()) As String()
        Return {"Drp_FromDateDD", CStr(dtFrom.Day), "Drp_FromDateMM", CStr(dtFrom.Month), "Drp_FromDateYYYY", CStr(dtFrom.Year),
                "Drp_ToDateDD", CStr(dtTo.Day), "Drp_ToDateMM", CStr(dtTo.Month), "Drp_ToDateYYYY", CStr(dtTo.Year),
                "chk_FilterEmployee", If(strCode = "", "", "on"), "txt_EmployeeCode", strCode, "btn_GenerateReport", "Generate Report"}.Concat(arrFields).ToArray()
    End Function

    ''' <summary>The count a work code report row gives the work code (the "nd2" beside its name in "nd1").</summary>
    Private Shared Function CountOf(ByVal drRow As Dictionary(Of String, String), ByVal strWorkCodeName As String) As String
        Return drRow(drRow.First(Function(kv) kv.Key.EndsWith("d1") AndAlso kv.Value = strWorkCodeName).Key.Replace("d1", "d2"))
    End Function

    Private Shared Function MakeCanteen(ByVal strBeginTime As String, ByVal strEndTime As String) As String
        Dim objError As New ErrorObj
        Dim objItem As New CanteenItem With {.CanteenItemName = "Lunch", .CanteenItemSName = UniqueName("Lunch"), .CanteenItemCode = UniqueName("L"), .EmployeeContribution = "20", .EmployerContribution = "30"}
        CanteenItemManagement.AddCanteenItem(objItem, objError)
        Dim objTiming As New CanteenTiming With {.CanteenTimingName = "Lunch time", .CanteenTimingCode = objItem.CanteenItemSName, .BeginTime = strBeginTime, .EndTime = strEndTime, .DefaultItem = objItem.CanteenItemId}
        CanteenTimingManagement.AddCanteenTiming(objTiming, objError)
        Assert.Equal("", objError.Message)
        Return objItem.CanteenItemSName
    End Function

#End Region

End Class
