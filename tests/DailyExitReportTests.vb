Imports eTimeTrackLiteLibrary.Data.Master

''' <summary>
''' The Daily Exit report (004 Reports/DailyExitReport.aspx): for each day, the last punch of the day
''' (InTime) and the first punch of the next day (OutTime).
''' </summary>
Public Class DailyExitReportTests

    <Fact>
    Public Sub Open_OffersTheBasicExitReport()
        Dim objClient As SiteClient = OpenReport("")

        Assert.Equal("Basic Exit Report", SelectedOption(objClient, "drp_ReportType"))
        Assert.Contains("<b>Daily Exit Report</b>", objClient.Html)
    End Sub

    ''' <summary>Punches at 08:55 and 18:10 on the 12th and 08:50 on the 13th: the 12th was left at 18:10 and came back 08:50.</summary>
    <Theory>
    <InlineData("", "Daily Exit Report", "RpGroupType: Department Wise")>
    <InlineData("?Id=1", "Employee Wise Attendance Report", "")>
    Public Sub Generate_ShowsTheLastPunchOfTheDayAndTheFirstOfTheNext(ByVal strQuery As String, ByVal strTitle As String, ByVal strParameter As String)
        Dim objEmployee As Employee = MakeEmployee(UniqueName("ex"), "pass")
        Punch(objEmployee.DeviceCode, #3/12/2024 8:55:00 AM#)
        Punch(objEmployee.DeviceCode, #3/12/2024 6:10:00 PM#)
        Punch(objEmployee.DeviceCode, #3/13/2024 8:50:00 AM#)
        Dim objClient As SiteClient = OpenReport(strQuery)

        objClient.PostBack("", "Drp_FromDateDD", "12", "Drp_FromDateMM", "3", "Drp_FromDateYYYY", "2024", "Drp_ToDateDD", "12", "Drp_ToDateMM", "3", "Drp_ToDateYYYY", "2024",
            "chk_FilterEmployee", "on", "chk_Exact", "on", "txt_EmployeeCode", objEmployee.EmployeeCode, "btn_GenerateReport", "Generate Report")

        Assert.Contains("<h3>" & strTitle & "</h3>", objClient.Html)
        Assert.Contains(strParameter, objClient.Html)
        Dim drRow As Dictionary(Of String, String) = ReportRows(objClient.Html, "AttendanceDetails_AttendanceLog").Single()
        Assert.Equal({"12-Mar-2024", objEmployee.EmployeeCode, "18:10:00", "08:50:00"}, {drRow("AttendanceDate"), drRow("EmployeeCode"), drRow("InTime"), drRow("OutTime")})
    End Sub

    <Fact>
    Public Sub Generate_ForNobody_OrWithoutPunches_SaysSo()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("ex"), "pass")
        Dim objClient As SiteClient = OpenReport("")

        objClient.PostBack("", "chk_FilterEmployee", "on", "chk_Exact", "on", "txt_EmployeeCode", UniqueName("nobody"), "btn_GenerateReport", "Generate Report")
        Assert.Equal("Error:No Record Found", objClient.Text("lblStatus"))

        objClient.PostBack("", "chk_FilterEmployee", "on", "chk_Exact", "on", "txt_EmployeeCode", objEmployee.EmployeeCode, "btn_GenerateReport", "Generate Report")
        Assert.Equal("Error:No Record Exists.", objClient.Text("lblStatus"))
    End Sub

    ''' <summary>The administrator opens the report from the main frame's menu.</summary>
    Private Shared Function OpenReport(ByVal strQuery As String) As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Reports/DailyExitReport.aspx" & strQuery)
        Assert.EndsWith("/Reports/DailyExitReport.aspx", objClient.Url.AbsolutePath)
        Return objClient
    End Function

End Class
