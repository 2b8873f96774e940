Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The monthly OT register (009 Manage/EmployeeOTRegister.aspx): each employee's days of the month with
''' their status and overtime, filtered by the form; a row's Edit lets its days' overtime be set.
''' </summary>
Public Class EmployeeOTRegisterTests

    Private Const PagePath As String = "/Manage/EmployeeOTRegister.aspx"
    Private Const Grid As String = "dg_AttendanceLogsForOT"
    Private ReadOnly dtDay As Date = Today.AddDays(-1 - (CInt(Today.DayOfWeek) + 3) Mod 7)

    <Fact>
    Public Sub Register_ShowsTheMonthsStatusAndOvertime_OfTheEmployeesFiltered()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("ot"), "pass")
        Dim intLogId As Integer = MakeAttendanceLog(objEmployee.EmployeeId, dtDay, "09:00", "18:00")
        AttendenceManagement.UpdateOverTime(New ArrayList From {intLogId}, "35", False, New ErrorObj)
        Dim objClient As SiteClient = Open(objEmployee)
        Dim arrCells As String() = RowCells(objClient)
        Assert.Equal({objEmployee.EmployeeCode, objEmployee.EmployeeName}, arrCells.Take(2))
        Assert.Equal("P35", arrCells(2 + dtDay.Day))
        ' The text it writes raw ("½CL") is UTF-8, and the page says so.
        Assert.Equal("utf-8", objClient.CharSet)
        Assert.Equal("-", arrCells(2 + If(dtDay.Day = 1, 2, 1)))

        objClient.PostBack("", "txtName", "nobody-" & UniqueName(""), "btnGo", "Go")
        Assert.DoesNotContain(">" & objEmployee.EmployeeCode & "<", objClient.Html)
    End Sub

    ''' <summary>Edit shows the row's overtime boxes; Update saves each day's, kept when its box is checked; Cancel leaves the edit.</summary>
    <Fact>
    Public Sub Edit_SavesTheDaysOvertime()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("ot"), "pass")
        Dim intLogId As Integer = MakeAttendanceLog(objEmployee.EmployeeId, dtDay, "09:00", "18:00")
        Dim objClient As SiteClient = Open(objEmployee)
        objClient.PostBack(Grid, "__EVENTARGUMENT", "Edit$0")
        Dim strBox As String = Regex.Match(objClient.Html, "name=""([^""]*\$txt_" & dtDay.Day & ")""").Groups(1).Value
        Assert.Equal("0", objClient.InputValue(strBox))
        Assert.Contains("id=""lbl_Note""", objClient.Html)
        objClient.PostBack(Regex.Match(objClient.Html, "__doPostBack\(&#39;([^&]*)&#39;,&#39;&#39;\)"">Update<").Groups(1).Value, strBox, "75", strBox.Replace("$txt_", "$chk_"), "on")
        Assert.Equal("P75", RowCells(objClient)(2 + dtDay.Day))
        Assert.Null(objClient.InputValue(strBox))

        ' Kept: the attendance calculated again leaves it.
        Dim dsDays As Data.DataSet = Nothing
        Assert.Equal("", CalculateAttendenceManagement.CalculateEmployeeAttendance(objEmployee.EmployeeId, dtDay, dtDay, dsDays, " EmployeeId>0 ", Nothing))
        Dim objLog As New AttendenceLogs
        AttendenceManagement.GetEmployeeAttendanceLogDetailsByAttDate(objEmployee.EmployeeCode, dtDay.ToString("yyyy-MM-dd"), objLog, New ErrorObj)
        Assert.Equal({"yes", "75"}, {objLog.Status, objLog.OverTime.ToString()})

        objClient.PostBack(Grid, "__EVENTARGUMENT", "Edit$0")
        objClient.PostBack(Grid, "__EVENTARGUMENT", "Cancel$0")
        Assert.Null(objClient.InputValue(strBox))
    End Sub

    ''' <summary>Update saves the days of the month the grid shows, when the month list was changed to a longer month without Go.</summary>
    <Fact>
    Public Sub Edit_SavesTheShownMonth_AfterTheMonthListChanged()
        Dim dtNovember As New Date(Today.Year - 1, 11, 4)
        Dim objEmployee As Employee = MakeEmployee(UniqueName("ot"), "pass")
        MakeAttendanceLog(objEmployee.EmployeeId, dtNovember, "09:00", "18:00")
        Dim objClient As SiteClient = AdminPage(PagePath)
        objClient.PostBack("", "txtCode", objEmployee.EmployeeCode, "drpMonth", "11", "drpYear", dtNovember.Year.ToString(), "btnGo", "Go")
        objClient.PostBack(Grid, "__EVENTARGUMENT", "Edit$0")
        Dim strBox As String = Regex.Match(objClient.Html, "name=""([^""]*\$txt_4)""").Groups(1).Value
        objClient.PostBack(Regex.Match(objClient.Html, "__doPostBack\(&#39;([^&]*)&#39;,&#39;&#39;\)"">Update<").Groups(1).Value, strBox, "40", "drpMonth", "12")
        Assert.Equal(objEmployee.EmployeeCode, RowCells(objClient)(0))

        Dim objLog As New AttendenceLogs
        AttendenceManagement.GetEmployeeAttendanceLogDetailsByAttDate(objEmployee.EmployeeCode, dtNovember.ToString("yyyy-MM-dd"), objLog, New ErrorObj)
        Assert.Equal({"yes", "40"}, {objLog.Status, objLog.OverTime.ToString()})
    End Sub

    <Fact>
    Public Sub Register_NeedsTheAttendanceLogsPermission()
        Dim objClient As SiteClient = UserMain(74)
        objClient.Get(PagePath)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)
        objClient = UserMain(75)
        objClient.Get(PagePath)
        Assert.EndsWith(PagePath, objClient.Url.AbsolutePath)
    End Sub

    ''' <summary>The register of the test day's month for the employee's code, as Go shows it.</summary>
    Private Function Open(ByVal objEmployee As Employee) As SiteClient
        Dim objClient As SiteClient = AdminPage(PagePath)
        objClient.PostBack("", "txtCode", objEmployee.EmployeeCode, "drpMonth", dtDay.ToString("MM"), "drpYear", dtDay.Year.ToString(), "btnGo", "Go")
        Return objClient
    End Function

    ''' <summary>The cells of the grid's first data row (code, name, department, then a cell a day), tags removed.</summary>
    Private Function RowCells(ByVal objClient As SiteClient) As String()
        Dim strTable As String = Regex.Match(objClient.Html, "<table[^>]*id=""" & Grid & """.*?</table>", RegexOptions.Singleline).Value
        Dim strRow As String = Regex.Matches(strTable, "<tr[^>]*>(.*?)</tr>", RegexOptions.Singleline)(1).Groups(1).Value
        Return Regex.Matches(strRow, "<td[^>]*>(.*?)</td>", RegexOptions.Singleline).Cast(Of Match)().Select(Function(m) Net.WebUtility.HtmlDecode(Regex.Replace(m.Groups(1).Value, "<[^>]+>", "")).Trim()).ToArray()
    End Function

End Class
