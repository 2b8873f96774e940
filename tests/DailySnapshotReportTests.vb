Imports System.Text.RegularExpressions

''' <summary>
''' The Daily Snapshot report (003 Reports/DailySnapshotReport.aspx): who punched in a window of a day,
''' and the last punch of those whose count of punches makes them in (odd) or out (even).
''' </summary>
Public Class DailySnapshotReportTests

    ''' <summary>Employee "a" punched once, "b" twice, "c" not at all in the window.</summary>
    <Theory>
    <InlineData("All", "a:Punched:09:00:00;|b:Punched:09:00:00;17:30:00;|c:Not Punched:", "Log Snapshot Report")>
    <InlineData("Punched", "a:Punched:09:00:00;|b:Punched:09:00:00;17:30:00;", "Log Snapshot Report")>
    <InlineData("Not Punched", "c:Not Punched:", "Log Snapshot Report")>
    <InlineData("Direction-In", "a:Punched:09:00:00", "Log Snapshot Report (In)")>
    <InlineData("Direction-Out", "b:Punched:17:30:00", "Log Snapshot Report (Out)")>
    Public Sub Generate_ListsTheEmployeesOfTheReportType_WithTheirPunchesInTheWindow(ByVal strReportType As String, ByVal strExpected As String, ByVal strTitle As String)
        Dim strPrefix As String = UniqueName("snap")
        For Each strSuffix As String In {"a", "b", "c"}
            MakeEmployee(strPrefix & strSuffix, "pass")
        Next
        Punch(strPrefix & "a", #2/14/2024 9:00:00 AM#)
        Punch(strPrefix & "b", #2/14/2024 9:00:00 AM#)
        Punch(strPrefix & "b", #2/14/2024 5:30:00 PM#)
        Punch(strPrefix & "c", #2/14/2024 8:00:00 PM#)

        Dim objClient As SiteClient = OpenSnapshot("")
        objClient.PostBack("", Fields(#2/14/2024#, "drp_ReportType", strReportType, "drp_EndHour", "18", "drp_EndMinuts", "00", "chk_FilterEmployee", "on", "txt_EmployeeCode", strPrefix))

        Assert.Equal("", objClient.Text("lblStatus"))
        Assert.Contains("<h3>" & strTitle & "</h3>", objClient.Html)
        Assert.Equal(strExpected, String.Join("|", Regex.Matches(objClient.Html, "<tr><td>" & strPrefix & "(\w)</td>(.*?)</tr>").Cast(Of Match)().Select(
            Function(m) m.Groups(1).Value & ":" & Regex.Match(m.Groups(2).Value, "<td>((?:Not )?Punched)</td><td>([^<]*)</td>").Result("$1:$2"))))
    End Sub

    <Fact>
    Public Sub Generate_WithAWindowEndingBeforeItBegins_OrNobodyToList_SaysSo()
        Dim objClient As SiteClient = OpenSnapshot("?Id=1")
        Assert.Contains("Employee Wise Attendance Report", objClient.Html)

        objClient.PostBack("", Fields(Today, "drp_StartHour", "18", "drp_EndHour", "09"))
        Assert.Equal("Error:To Date  must be Greater than From Date.", objClient.Text("lblStatus"))

        objClient.PostBack("", Fields(Today, "Drp_FromDateDD", "30", "Drp_FromDateMM", "2"))
        Assert.Equal("Error:Invalid From Date.", objClient.Text("lblStatus"))

        objClient.PostBack("", Fields(Today, "chk_FilterEmployee", "on", "chk_Exact", "on", "txt_EmployeeCode", UniqueName("nobody")))
        Assert.Equal("Error:No Record Found", objClient.Text("lblStatus"))

        objClient.PostBack("", Fields(Today, "chk_FilterCompany", "on"))
        Assert.Equal("Error:Please select Atleast One Company.", objClient.Text("lblStatus"))
    End Sub

    <Fact>
    Public Sub Open_WithoutTheReportPermission_ShowsThePermissionNotice()
        Dim objClient As SiteClient = UserMain(69)
        objClient.Get("/Reports/DailySnapshotReport.aspx")

        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)
    End Sub

    ''' <summary>The administrator opens the report from the main frame.</summary>
    Private Shared Function OpenSnapshot(ByVal strQuery As String) As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Reports/DailySnapshotReport.aspx" & strQuery)
        Assert.EndsWith("/Reports/DailySnapshotReport.aspx", objClient.Url.AbsolutePath)
        Return objClient
    End Function

    ''' <summary>The day's fields, the window 00:00 to 23:xx, the button, then the other fields given.</summary>
    Private Shared Function Fields(ByVal dtDay As Date, ByVal ParamArray arrFields As String()) As String()
        Return {"Drp_FromDateDD", CStr(dtDay.Day), "Drp_FromDateMM", CStr(dtDay.Month), "Drp_FromDateYYYY", CStr(dtDay.Year),
                "Drp_ToDateDD", CStr(dtDay.Day), "Drp_ToDateMM", CStr(dtDay.Month), "Drp_ToDateYYYY", CStr(dtDay.Year),
                "drp_StartHour", "00", "drp_EndHour", "23", "btn_GenerateReport", "Generate Report"}.Concat(arrFields).ToArray()
    End Function

End Class
