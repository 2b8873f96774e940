Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities

''' <summary>The employee self-service site's sign-in, portal frame, menu, home page and sign-out (001).</summary>
Public Class SelfServiceSignInTests

    <Fact>
    Public Sub Login_OpensThePortal_AndAWrongPasswordIsRefused()
        Dim strLogin As String = UniqueName("emp")
        MakeEmployee(strLogin, "pass1")
        Dim objClient As New SiteClient

        EssLogin(objClient, strLogin, "wrong")
        Assert.Equal("Can't Login, Invalid UserName or Password.", objClient.Text("lbl_InValidError"))

        EssLogin(objClient, strLogin, "pass1")
        Assert.EndsWith("/ESS/Main.aspx", objClient.Url.AbsolutePath)
        Assert.Contains("name=""RightContent"" src=""Workerpage.aspx""", objClient.Html)
        Assert.Contains("Powered by", objClient.Text("lblFooter"))
    End Sub

    ''' <summary>
    ''' A login not yet moved to the new password form is checked through the activation service,
    ''' which refuses here as an unreachable service does, so the login falls back to a refusal.
    ''' </summary>
    <Fact>
    Public Sub Login_NotYetMigrated_IsRefusedWhenTheActivationServiceIsUnreachable()
        Dim strLogin As String = UniqueName("old")
        Dim objError As New ErrorObj
        EmployeeManagement.AddEmployee(New Employee With {.EmployeeName = "Old", .EmployeeCode = strLogin, .LoginName = strLogin,
            .LoginPassword = EncryptPassword.getEncryptedPassword("pass7"), .MigrateToOtherCryptography = 0}, objError)
        Assert.Equal("", objError.Message)

        Dim objClient As New SiteClient
        EssLogin(objClient, strLogin, "pass7")
        Assert.Equal("Error:-Unable to verify password at this time. Please try again.", objClient.Text("lbl_InValidError"))
    End Sub

    <Fact>
    Public Sub Main_WelcomesBack_WithTheLastVisit()
        Dim strLogin As String = UniqueName("emp")
        MakeEmployee(strLogin, "pass2")
        EssLogin(New SiteClient, strLogin, "pass2")
        Dim objClient As New SiteClient
        EssLogin(objClient, strLogin, "pass2")

        Assert.Matches("^Welcome, Employee " & strLogin & "\. You Last Visited the site on \d{2}-\w{3}-\d{4} ", objClient.Text("lbl_LoginDetails"))
    End Sub

    <Fact>
    Public Sub LeftMenu_ShowsDepartmentEntries_OnlyToDepartmentHeads()
        Dim strHead As String = UniqueName("head")
        MakeEmployee(strHead, "pass3", MakeDepartment(UniqueName("D")))
        Dim strStaff As String = UniqueName("staff")
        MakeEmployee(strStaff, "pass3")

        Dim objClient As New SiteClient
        EssLogin(objClient, strHead, "pass3")
        objClient.Get("/ESS/LeftMenu1.aspx")
        Assert.Contains("Department Entries", objClient.Html)
        Assert.Contains("LoadMainPageWithQueryString(&#39;DepartmentEntries/LeaveRecords.aspx&#39;)", objClient.Html)

        objClient = New SiteClient
        EssLogin(objClient, strStaff, "pass3")
        objClient.Get("/ESS/LeftMenu1.aspx")
        Assert.DoesNotContain("Department Entries", objClient.Html)
    End Sub

    <Fact>
    Public Sub Workerpage_OnAnEmptyDatabase_ShowsNoPunches()
        Dim strLogin As String = UniqueName("emp")
        MakeEmployee(strLogin, "pass4")
        Dim objClient As New SiteClient
        EssLogin(objClient, strLogin, "pass4")
        objClient.Get("/ESS/Workerpage.aspx")

        Assert.Equal(String.Concat(Enumerable.Repeat("---", 10)), objClient.Text("tdSwipes"))
        Assert.Equal("0", objClient.Text("lbl_ProcessedDays"))
        Assert.Contains("display:none", objClient.Html.Substring(objClient.Html.IndexOf("id=""tblSubordinates""")))
    End Sub

    <Fact>
    Public Sub Workerpage_SummarizesAndChartsTheDaysAttendance()
        Dim strLogin As String = UniqueName("emp")
        Dim objEmployee As Employee = MakeEmployee(strLogin, "pass8")
        ' A day before today that is no weekly off (Sundays are).
        MakeAttendanceLog(objEmployee.EmployeeId, Today.AddDays(If(Today.DayOfWeek = DayOfWeek.Monday, -2, -1)), "09:00", "17:00")
        Dim objClient As New SiteClient
        EssLogin(objClient, strLogin, "pass8")
        objClient.Get("/ESS/Workerpage.aspx")

        Assert.Equal("1", objClient.Text("lbl_ProcessedDays"))
        Assert.Equal("1", objClient.Text("lbl_Presents"))
        ' One bar a day from a month ago to today; the day present shows its 8 hours and status.
        Dim strChart As String = objClient.Html.Substring(objClient.Html.IndexOf("id=""Chart1"""))
        Assert.Equal(CInt((Today - Today.AddMonths(-1)).TotalDays) + 1, Regex.Matches(strChart.Substring(0, strChart.IndexOf("</table>")), "<div title=").Count)
        Assert.Matches("<div title=""8"" style=""[^""]*background-color:MediumAquamarine;[^""]*"">P</div>", strChart)

        ' A day of an hour and a half is charted as 1.5 hours.
        MakeAttendanceLog(objEmployee.EmployeeId, Today.AddDays(If(Today.DayOfWeek = DayOfWeek.Monday, -9, -8)), "09:00", "10:30")
        objClient.Get("/ESS/Workerpage.aspx")
        Assert.Contains("<div title=""1.5""", objClient.Html.Substring(objClient.Html.IndexOf("id=""Chart1""")))
    End Sub

    <Fact>
    Public Sub Workerpage_ForADepartmentHead_CountsTheDepartment()
        Dim intDepartmentId As Integer = MakeDepartment(UniqueName("D"))
        Dim strHead As String = UniqueName("head")
        MakeEmployee(strHead, "pass5", intDepartmentId)
        Dim objError As New ErrorObj
        EmployeeManagement.AddEmployee(New Employee With {.EmployeeName = "Staff", .EmployeeCode = UniqueName("c"), .DepartmentId = intDepartmentId}, objError)
        Assert.Equal("", objError.Message)

        Dim objClient As New SiteClient
        EssLogin(objClient, strHead, "pass5")
        objClient.Get("/ESS/Workerpage.aspx")
        Assert.Equal("1", objClient.Text("lbl_TotalEmployees"))
        Assert.Equal("0", objClient.Text("lnk_Leave"))
    End Sub

    <Fact>
    Public Sub Workerpage_CountsThePendingRequestsOfTheChosenDepartment()
        Dim intCompanyId As Integer = MakeCompany()
        Dim intDepartmentA As Integer = MakeDepartment(UniqueName("A"))
        Dim intDepartmentB As Integer = MakeDepartment(UniqueName("B"))
        Dim objHead As Employee = MakeStaff(intCompanyId, intDepartmentA, intDepartmentA, intDepartmentB)
        Dim objStaff As Employee = MakeStaff(intCompanyId, intDepartmentA)
        MakeLeave(objStaff.EmployeeId, MakeLeaveType(10), #2025-07-01#, #2025-07-01#, "FullDay", 0)
        MakeManualPunch(objStaff, #2025-07-02 09:00#)
        MakeManualPunch(objStaff, #2025-08-02 09:00#)
        Dim objOutDoorEntry As New SpecialEntry With {.FromDate = #2025-07-03#, .ToDate = #2025-07-03#, .BeginTime = "10:00", .EndTime = "12:00", .Duration = 120}
        objOutDoorEntry.EmployeeList.Add(objStaff.EmployeeId)
        Dim objError As New ErrorObj
        SpecialEntryManagement.AddSpecialEntry(objOutDoorEntry, objError)

        Dim objClient As New SiteClient
        EssLogin(objClient, objHead.LoginName, "pass")
        objClient.Get("/ESS/Workerpage.aspx")
        Assert.Equal({"1", "1", "1", "2"}, {objClient.Text("lbl_TotalEmployees"), objClient.Text("lnk_Leave"), objClient.Text("lnk_OD"), objClient.Text("lnk_ManualEntry")})

        objClient.PostBack("ddl_department", "ddl_department", intDepartmentB.ToString())
        Assert.Equal({"0", "0", "0", "0"}, {objClient.Text("lbl_TotalEmployees"), objClient.Text("lnk_Leave"), objClient.Text("lnk_OD"), objClient.Text("lnk_ManualEntry")})
    End Sub

    <Fact>
    Public Sub LogOut_ClearsTheSession_SoMainSendsBackToSignIn()
        Dim strLogin As String = UniqueName("emp")
        MakeEmployee(strLogin, "pass6")
        Dim objClient As New SiteClient
        EssLogin(objClient, strLogin, "pass6")

        objClient.Get("/ESS/LogOut.aspx")
        Assert.True(String.IsNullOrEmpty(objClient.Cookie("AuthToken")))
        objClient.Get("/ESS/Main.aspx")
        Assert.EndsWith("/ESS/Default.aspx", objClient.Url.AbsolutePath)
    End Sub

End Class
