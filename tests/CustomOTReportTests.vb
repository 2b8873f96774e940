Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The Custom OT report (015 Reports/CustomOTReport.aspx): the overtime of the calculated days, normal,
''' on weekly offs and on holidays, each times its multiplier. March 2024: the 4th is a Monday, the
''' 10th a Sunday.
''' </summary>
Public Class CustomOTReportTests

    <Fact>
    Public Sub Generate_SavesTheMultipliersAndCodes_ButRefusesAnUnreadableMultiplier()
        Dim objClient As SiteClient = OpenReport()
        Dim strCode As String = UniqueName("WD")
        Dim arrFields As String() = {"txt_NormalOTValue", "1.5", "txt_HolidayOTValue", "2", "txt_WeeklyOffOTValue", "many", "txt_WorkDurationCode", strCode, "txt_NormalOTCode", "NOT", "txt_HolidayCode", "HOT", "txt_WeeklyOffCode", "WOT"}

        objClient.PostBack("", Fields(#3/4/2024#, #3/4/2024#, UniqueName("nobody"), arrFields))
        Assert.Equal("Error:Invalid Weekly Off OT Value.", objClient.Text("lblStatus"))
        Assert.NotEqual(strCode, OpenReport().InputValue("txt_WorkDurationCode"))

        arrFields(5) = "3"
        objClient.PostBack("", Fields(#3/4/2024#, #3/4/2024#, UniqueName("nobody"), arrFields))
        objClient = OpenReport()
        Assert.Equal({"1.5", "2", "3", strCode, "NOT", "HOT", "WOT"}, {"txt_NormalOTValue", "txt_HolidayOTValue", "txt_WeeklyOffOTValue", "txt_WorkDurationCode", "txt_NormalOTCode", "txt_HolidayCode", "txt_WeeklyOffCode"}.Select(Function(strField) objClient.InputValue(strField)).ToArray())
    End Sub

    <Fact>
    Public Sub Generate_WithRecalculation_CalculatesTheFilteredEmployeesDaysFirst()
        Dim strCode As String = MakeEmployee(UniqueName("ot"), "pass").DeviceCode
        Punch(strCode, #3/5/2024 9:00:00 AM#)
        Punch(strCode, #3/5/2024 5:00:00 PM#)
        Dim objClient As SiteClient = OpenReport()

        objClient.PostBack("", Fields(#3/5/2024#, #3/5/2024#, strCode))
        Assert.Equal("Error:No AttendanceLog exists .", objClient.Text("lblStatus"))

        objClient.PostBack("", Fields(#3/5/2024#, #3/5/2024#, strCode, "chk_RecalculateAttendance", "on"))
        Assert.Equal("8:00", ReportRows(objClient.Html, "AttendanceDetails_EmployeeAttendance").Single()("PresentDays"))
    End Sub

    ''' <summary>Overtime past the shift's end: an hour on Monday, all three hours worked on Sunday, two on a holiday.</summary>
    <Fact>
    Public Sub Generate_SplitsTheOvertimeIntoNormalWeeklyOffAndHoliday_EachTimesItsMultiplier()
        Dim objCategory As New Category With {.CategoryFName = UniqueName("OT"), .CategorySName = UniqueName("OT"), .OvertimeFormula = "Out Punch - Shift End Time", .SundayWeeklyOff = -1, .WeeklyOff1 = 0}
        Dim objError As New ErrorObj
        CategoryManagement.AddCategory(objCategory, objError)
        Dim objEmployee As New Employee With {.EmployeeName = UniqueName("Overtime"), .EmployeeCode = UniqueName("ot"), .HolidayGroup = 7101, .CategoryId = objCategory.CategoryId}
        objEmployee.DeviceCode = objEmployee.EmployeeCode
        EmployeeManagement.AddEmployee(objEmployee, objError)
        HolidayManagement.AddHoliday(New Holiday With {.HolidayName = "Festival", .HolidayDate = "2024-03-06", .HolidayGroups = "7101"}, objError)
        Assert.Equal("", objError.Message)
        For Each arrDay As Date() In {({#3/4/2024 9:00:00 AM#, #3/4/2024 7:00:00 PM#}), ({#3/10/2024 10:00:00 AM#, #3/10/2024 1:00:00 PM#}), ({#3/6/2024 9:00:00 AM#, #3/6/2024 11:00:00 AM#})}
            Punch(objEmployee.DeviceCode, arrDay(0))
            Punch(objEmployee.DeviceCode, arrDay(1))
        Next
        Dim objClient As SiteClient = OpenReport()

        objClient.PostBack("", Fields(#3/4/2024#, #3/10/2024#, objEmployee.EmployeeCode, "chk_RecalculateAttendance", "on", "txt_NormalOTValue", "1.5", "txt_HolidayOTValue", "2", "txt_WeeklyOffOTValue", "3"))

        Dim drRow As Dictionary(Of String, String) = ReportRows(objClient.Html, "AttendanceDetails_EmployeeAttendance").Single()
        Assert.Equal({"9:00", "1:30", "9:00", "4:00"}, {drRow("PresentDays"), drRow("PayDays"), drRow("DaysOnWhichWeekEndWorked"), drRow("HolidayPresent")})
        Assert.Contains("<div>NormalOTValue: 1.5</div>", objClient.Html)
    End Sub

    <Fact>
    Public Sub Generate_OverMoreThan31Days_SaysItCannot()
        Dim objClient As SiteClient = OpenReport()

        objClient.PostBack("", Fields(#3/1/2024#, #4/1/2024#, ""))

        Assert.Equal("Error:This Report Can be generated only for a max of 31 days.", objClient.Text("lblStatus"))
    End Sub

    <Fact>
    Public Sub Open_WithoutTheReportPermission_ShowsThePermissionNotice()
        Dim objClient As SiteClient = UserMain(69)
        objClient.Get("/Reports/CustomOTReport.aspx")

        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)
    End Sub

    ''' <summary>The administrator opens the report from the main frame's menu.</summary>
    Private Shared Function OpenReport() As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Reports/CustomOTReport.aspx")
        Assert.EndsWith("/Reports/CustomOTReport.aspx", objClient.Url.AbsolutePath)
        Return objClient
    End Function

    ''' <summary>The range's fields, the employees whose code contains strCode, the button, then the other fields given.</summary>
    Private Shared Function Fields(ByVal dtFrom As Date, ByVal dtTo As Date, ByVal strCode As String, ByVal ParamArray arrFields As String()) As String()
        Return {"Drp_FromDateDD", CStr(dtFrom.Day), "Drp_FromDateMM", CStr(dtFrom.Month), "Drp_FromDateYYYY", CStr(dtFrom.Year),
                "Drp_ToDateDD", CStr(dtTo.Day), "Drp_ToDateMM", CStr(dtTo.Month), "Drp_ToDateYYYY", CStr(dtTo.Year),
                "chk_FilterEmployee", If(strCode = "", "", "on"), "txt_EmployeeCode", strCode, "btn_GenerateReport", "Generate Report"}.Concat(arrFields).ToArray()
    End Function

End Class
