Imports System.Data
Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The administrator site's employee login with its captcha (013 EmployeeLogin) and the page it
''' opens, the employee's own attendance logs (005 Manage/EmployeeAttendanceLogs).
''' </summary>
Public Class EmployeeLoginTests

    Private Const AttendancePage As String = "/Manage/EmployeeAttendanceLogs.aspx"

#Region "Helpers"

    Private Shared Function OpenEmployeeLogin() As SiteClient
        Dim objClient As New SiteClient
        objClient.Get("/EmployeeLogin.aspx")
        Return objClient
    End Function

    ''' <summary>The text the grid shows above its rows after a command.</summary>
    Private Shared Function GridMessage(ByVal objClient As SiteClient) As String
        Return Net.WebUtility.HtmlDecode(Regex.Match(objClient.Html, "<div class=""ob_gridMessage"">(.*?)</div>", RegexOptions.Singleline).Groups(1).Value).Trim()
    End Function

    Private Shared Function StartupAlert(ByVal strMessage As String) As String
        Return "alert('" & strMessage & "');"
    End Function

#End Region

#Region "Login"

    <Fact>
    Public Sub Login_WithTheRightAnswer_OpensTheEmployeesOwnAttendanceLogs()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("att"), "att-pass")
        Dim objOther As Employee = MakeEmployee(UniqueName("oth"), "oth-pass")
        MakeAttendanceLog(objEmployee.EmployeeId, Today, "09:05", "")
        MakeAttendanceLog(objOther.EmployeeId, Today, "08:00", "17:00")

        Dim objClient As SiteClient = OpenEmployeeLogin()
        EmployeeSignIn(objClient, objEmployee.LoginName, "att-pass")

        Assert.EndsWith(AttendancePage, objClient.Url.AbsolutePath)
        Assert.Contains(objEmployee.EmployeeCode, objClient.Html)
        Assert.DoesNotContain(objOther.EmployeeCode, objClient.Html)
        ' In time as HH:mm, and the missing out punch blank.
        Assert.Contains("<td>09:05</td><td></td>", objClient.Html)
    End Sub

    <Fact>
    Public Sub Login_WithAWrongOrNoAnswer_IsRefusedBeforeTheLoginIsChecked()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("cap"), "cap-pass")
        Dim objClient As SiteClient = OpenEmployeeLogin()

        EmployeeSignIn(objClient, objEmployee.LoginName, "cap-pass", CStr(CInt(CaptchaAnswer(objClient)) + 1))
        Assert.Equal("Invalid Code", objClient.Text("lbl_InValidError"))
        Assert.EndsWith("/EmployeeLogin.aspx", objClient.Url.AbsolutePath)

        EmployeeSignIn(objClient, objEmployee.LoginName, "cap-pass", "")
        Assert.Equal("Invalid Code", objClient.Text("lbl_InValidError"))

        ' With a wrong answer even a missing login name gets only the code's message.
        EmployeeSignIn(objClient, "", "", "x")
        Assert.Equal("Invalid Code", objClient.Text("lbl_InValidError"))
    End Sub

    <Fact>
    Public Sub Login_WithAWrongPasswordOrNoNameOrPassword_IsRefused()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("pwd"), "pwd-pass")
        Dim objClient As SiteClient = OpenEmployeeLogin()

        EmployeeSignIn(objClient, objEmployee.LoginName, "not-the-password")
        Assert.Equal("Error:-Can't Login, Invalid Login Details.", objClient.Text("lbl_InValidError"))
        Assert.EndsWith("/EmployeeLogin.aspx", objClient.Url.AbsolutePath)

        EmployeeSignIn(objClient, " ", "pwd-pass")
        Assert.Equal("Error:-Please Enter Login Name.", objClient.Text("lbl_InValidError"))

        EmployeeSignIn(objClient, objEmployee.LoginName, "")
        Assert.Equal("Error:-Please Enter Password.", objClient.Text("lbl_InValidError"))
    End Sub

    <Fact>
    Public Sub AttendanceLogs_WithoutTheSignInTokenOrAnEmployee_AreNotShown()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("gat"), "gat-pass")

        ' A right login gives the sign-in token; without it the attendance page signs the browser out.
        Dim objClient As SiteClient = OpenEmployeeLogin()
        EmployeeSignIn(objClient, objEmployee.LoginName, "gat-pass")
        Assert.EndsWith(AttendancePage, objClient.Url.AbsolutePath)
        objClient.Get("/LogOut.aspx")
        objClient.Get(AttendancePage)
        Assert.EndsWith("/LogOut.aspx", objClient.Url.AbsolutePath)

        ' With the token but no employee signed in, the page sends the window to the employee login.
        Dim objAdminClient As New SiteClient
        AdminLogin(objAdminClient)
        objAdminClient.Get(AttendancePage)
        Assert.Contains("window.parent.location.href='../EmployeeLogin.aspx'", objAdminClient.Html)
    End Sub

#End Region

#Region "Attendance logs"

    <Fact>
    Public Sub AttendanceLogs_OnTheEmployeesBirthday_GreetTheEmployee()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("bir"), "bir-pass")
        DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET DOB=@DOB WHERE EmployeeId=@EmployeeId", "@DOB", New Date(2000, Today.Month, Today.Day), "@EmployeeId", objEmployee.EmployeeId)

        Dim objClient As SiteClient = OpenEmployeeLogin()
        EmployeeSignIn(objClient, objEmployee.LoginName, "bir-pass")

        Assert.Equal("Happy Birthday dear " & objEmployee.EmployeeName, objClient.Text("lbl_EmpBirthMessage"))
    End Sub

    <Fact>
    Public Sub AttendanceLogs_ForAnotherRange_AreListedWhenADateIsChanged()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("rng"), "rng-pass")
        MakeAttendanceLog(objEmployee.EmployeeId, Today, "09:05", "18:00")
        MakeAttendanceLog(objEmployee.EmployeeId, Today.AddDays(-10), "08:10", "17:20")

        Dim objClient As SiteClient = OpenEmployeeLogin()
        EmployeeSignIn(objClient, objEmployee.LoginName, "rng-pass")
        ' The first load lists today only.
        Assert.Contains("<td>09:05</td>", objClient.Html)
        Assert.DoesNotContain("<td>08:10</td>", objClient.Html)

        objClient.PostBack("drp_FromYYYYDate", "drp_FromYYYYDate", CStr(Today.Year - 1))
        Assert.Contains("<td>09:05</td>", objClient.Html)
        Assert.Contains("<td>08:10</td><td>17:20</td>", objClient.Html)
    End Sub

    <Fact>
    Public Sub AttendanceLogs_ForADateThatDoesNotExistOrARangeBackwards_AreRefused()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("bad"), "bad-pass")
        Dim objClient As SiteClient = OpenEmployeeLogin()
        EmployeeSignIn(objClient, objEmployee.LoginName, "bad-pass")

        objClient.PostBack("drp_FromddDate", "drp_FromMMDate", "2", "drp_FromddDate", "31")
        Assert.Contains(StartupAlert("Please enter valid FromDate."), objClient.Html)

        objClient.PostBack("drp_ToddDate", "drp_FromMMDate", "1", "drp_FromddDate", "1", "drp_ToMMDate", "2", "drp_ToddDate", "31")
        Assert.Contains(StartupAlert("Please enter valid ToDate."), objClient.Html)

        ' The page's own words for a from date after the to date.
        objClient.PostBack("drp_ToYYYYDate", "drp_ToMMDate", "1", "drp_ToddDate", "1", "drp_ToYYYYDate", CStr(Today.Year - 1))
        Assert.Contains(StartupAlert("From Date should be greater than to date."), objClient.Html)
    End Sub

    <Fact>
    Public Sub OverTime_SavedFromTheForm_IsShownAndKeptPreserved_AndOneThatIsNoNumberIsRefused()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("ovt"), "ovt-pass")
        Dim intAttendanceLogId As Integer = MakeAttendanceLog(objEmployee.EmployeeId, Today, "09:00", "17:00")

        Dim objClient As SiteClient = OpenEmployeeLogin()
        EmployeeSignIn(objClient, objEmployee.LoginName, "ovt-pass")
        objClient.PostBack("dg_EmployeeAttendeanceLogs", "__EVENTARGUMENT", "Insert", "hdn_AttendanceLogId", CStr(intAttendanceLogId), "txt_OverTime", "75", "chk_PreservedOverTime", "on")

        Assert.Equal("OverTime Updated Successfully.", GridMessage(objClient))
        Assert.Contains("<td>480</td><td>0</td><td>60</td><td>75</td>", objClient.Html)
        Dim dvAttendanceLogs As New DataView
        Dim objError As New ErrorObj
        AttendenceManagement.GetEmployeeAttendenceDetails(Today, Today, dvAttendanceLogs, "0", "AttendanceLogId=" & intAttendanceLogId, True, objError)
        Assert.Equal("", objError.Message)
        Assert.Equal(75, CInt(dvAttendanceLogs(0)("OverTime")))
        Assert.Equal(-1, CInt(dvAttendanceLogs(0)("PreserveOverTime")))

        objClient.PostBack("dg_EmployeeAttendeanceLogs", "__EVENTARGUMENT", "Insert", "hdn_AttendanceLogId", CStr(intAttendanceLogId), "txt_OverTime", "1h")
        Assert.NotEqual("OverTime Updated Successfully.", GridMessage(objClient))
        Assert.Contains("1h", GridMessage(objClient))
        Assert.Contains("<td>480</td><td>0</td><td>60</td><td>75</td>", objClient.Html)
    End Sub

#End Region

End Class
