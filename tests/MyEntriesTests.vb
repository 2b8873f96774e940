Imports System.Data
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities

''' <summary>
''' The employee's own entries on the self-service site (002 MyEntries, 012): leave, manual punch
''' and OD applications, attendance with its exports, punches, leave records and balance,
''' holidays, the profile and the test chart.
''' </summary>
Public Class MyEntriesTests

#Region "Jobs"

    <Fact>
    Public Sub ApplyLeave_ShowsTheBalanceOfTheYear()
        Dim intLeaveTypeId As Integer = MakeLeaveType(10)
        Dim objEmployee As Employee = MakeEmployee(UniqueName("emp"), "pass")
        DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET Gender='Female' WHERE EmployeeId=@Id", "@Id", objEmployee.EmployeeId)
        MakeLeave(objEmployee.EmployeeId, intLeaveTypeId, New Date(Today.Year, 1, 2), New Date(Today.Year, 1, 3), "FullDay", -1)
        MakeLeave(objEmployee.EmployeeId, intLeaveTypeId, New Date(Today.Year, 1, 9), New Date(Today.Year, 1, 9), "HalfDay", -1)

        Dim objClient As SiteClient = OpenPage(objEmployee, "MyEntries/ApplyLeave.aspx")
        Assert.Equal({intLeaveTypeId.ToString(), "7.5", "10", "2.5"}, BalanceRow(objClient, intLeaveTypeId))
        Assert.Equal({"1", "12", "12", "0"}, BalanceRow(objClient, 1))
    End Sub

    <Fact>
    Public Sub ApplyLeave_SavesAPendingApplication_AndMailsTheDepartmentHead()
        Dim intLeaveTypeId As Integer = MakeLeaveType(5)
        Using objSmtp As Listener = Listener.Smtp()
            SendMailTo(objSmtp)
            Dim intDepartmentId As Integer = MakeDepartment(UniqueName("D"))
            Dim objHead As Employee = MakeStaff(0, intDepartmentId, intDepartmentId)
            Dim objEmployee As Employee = MakeStaff(0, intDepartmentId)
            Dim objClient As SiteClient = OpenPage(objEmployee, "MyEntries/ApplyLeave.aspx")

            PostDates(objClient, "drp_LeaveType", intLeaveTypeId.ToString(), "rbtn_LeaveDays", "HalfDay", "txt_Remarks", objClient.FormFields()("txt_Remarks") & "Fever",
                "drp_FromDateday", "05", "drp_FromDatemonth", "03", "drp_FromDateYear", Today.Year.ToString(), "drp_ToDateday", "09", "drp_ToDatemonth", "03", "drp_ToDateYear", Today.Year.ToString(), "btn_Save", "Apply")

            Assert.Equal("Leave Request Submitted Successfully.", objClient.Text("Lbl_InvalidError"))
            Dim drEntry As DataRow = LeaveEntries(objEmployee.EmployeeId).Single()
            Assert.Equal(New Date(Today.Year, 3, 5), CDate(drEntry("ToDate")))
            Assert.Equal("HalfDay", drEntry("LeaveStatus"))
            Assert.Equal(0, CInt(drEntry("IsApproved")))
            Assert.Equal("Fever", drEntry("Remarks"))
            Dim strMail As String = objSmtp.WaitFor().Single()
            Assert.StartsWith("To: " & objHead.Email & vbLf & "Subject: LT" & intLeaveTypeId & " Leave Applied By Employee '" & objEmployee.EmployeeCode & ":" & objEmployee.EmployeeName & "' from 05-03-", strMail)
            Assert.Contains(SiteClient.BaseUrl & "/ESS/Default.aspx?Page=DepartmentEntries/LeaveRecords.aspx", strMail)
            Assert.DoesNotContain(objHead.LoginPassword, strMail)
        End Using
    End Sub

    <Fact>
    Public Sub ApplyManualEntry_SavesAPendingPunch_ThatThePunchRecordsList_AndMailsTheDepartmentHead()
        Dim strDeviceId As String = TestDevice().DeviceId.ToString()
        Dim objEmployee As Employee
        Dim objClient As SiteClient
        Using objSmtp As Listener = Listener.Smtp()
            SendMailTo(objSmtp)
            Dim intDepartmentId As Integer = MakeDepartment(UniqueName("D"))
            Dim objHead As Employee = MakeStaff(0, intDepartmentId, intDepartmentId)
            objEmployee = MakeStaff(0, intDepartmentId)
            objClient = OpenPage(objEmployee, "MyEntries/ApplyManualEntry.aspx")

            objClient.PostBack("", "drp_ddFromDate", "04", "drp_mmFromDate", "02", "drp_yyyyFromDate", "2025", "drp_HHBeginTime", "09", "drp_mmBeginTime", "15",
                "drp_Direcion", "in", "drp_DeviceName", strDeviceId, "txt_Remarks", "Forgot my card", "btn_Save", "Apply")
            Assert.Equal("Manual Entry Request Submitted Successfully.", objClient.Text("Lbl_InvalidError"))
            Dim strMail As String = objSmtp.WaitFor().Single()
            Assert.StartsWith("To: " & objHead.Email & vbLf & "Subject: Manual Entry Applied By Employee '" & objEmployee.EmployeeCode & ":" & objEmployee.EmployeeName & "' for 04-Feb-2025", strMail)
            Assert.Contains(SiteClient.BaseUrl & "/ESS/Default.aspx?Page=DepartmentEntries/OutDoorEntries.aspx", strMail)
            Assert.DoesNotContain(objHead.LoginPassword, strMail)
        End Using

        objClient.Get("/ESS/MyEntries/EmployeePunchRecords.aspx")
        objClient.PostBack("", "drp_SelectMonth", "2", "txt_Year", "2025", "drp_ApprovedStatus", "Not Approved")
        Assert.Equal({objEmployee.EmployeeCode, TestDevice().DeviceSName, "04/02/2025", "09:15", "in", "Forgot my card", "0", "Delete"}, GridRows(objClient).Single())
    End Sub

    <Fact>
    Public Sub EmployeePunchRecords_DeletesTheEmployeesManualPunch()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("emp"), "pass")
        MakeManualPunch(objEmployee, #2025-03-06 18:00#)
        Dim objClient As SiteClient = OpenPage(objEmployee, "MyEntries/EmployeePunchRecords.aspx")
        objClient.PostBack("", "drp_SelectMonth", "3", "txt_Year", "2025")
        Dim strId As String = Regex.Match(objClient.Html, "DeletePunch\('[^']+', 0, '(\d+)'").Groups(1).Value

        objClient.PostBack("Dg_EmployeeLogRecords", "__EVENTARGUMENT", "Delete:0", "hdn_EmployeeManualEntryId", strId, "hdn_EmployeeCode", objEmployee.EmployeeCode, "hdn_LogDateTime", "2025-03-06 18:00:00")

        Assert.Equal("Employee Manual Entry Deleted Successfully. ", GridMessage(objClient))
        Assert.Empty(GridRows(objClient))
        ' With no device the list holds its All, and the page opens.
        Assert.Equal("0", SelectedOption(WithoutDevices(Function() OpenPage(objEmployee, "MyEntries/EmployeePunchRecords.aspx")), "drp_FilterDevice"))
    End Sub

    <Fact>
    Public Sub ApplyOD_SavesAPendingOutDoorEntry_AndMailsTheDepartmentHead()
        Dim objEmployee As Employee
        Using objSmtp As Listener = Listener.Smtp()
            SendMailTo(objSmtp)
            Dim intDepartmentId As Integer = MakeDepartment(UniqueName("D"))
            Dim objHead As Employee = MakeStaff(0, intDepartmentId, intDepartmentId)
            objEmployee = MakeStaff(0, intDepartmentId)
            ' The employee reaches the site by another name: the link names the site's address.
            Dim strOtherHost As String = SiteClient.BaseUrl.Replace("127.0.0.1", "localhost")
            Dim objClient As New SiteClient
            objClient.Get(strOtherHost & "/ESS/Default.aspx")
            objClient.PostBack("", "Txt_UserLogin", objEmployee.LoginName, "Txt_Password", "pass", "Btn_Ok", "Sign In")
            objClient.Get(strOtherHost & "/ESS/MyEntries/ApplyOD.aspx")

            PostDates(objClient, "drp_ddFromDate", "10", "drp_mmFromDate", "04", "drp_yyyyFromDate", "2025", "drp_ddToDate", "11", "drp_mmToDate", "04", "drp_yyyyToDate", "2025",
                "drp_HHBeginTime", "10", "drp_mmBeginTime", "00", "drp_HHEndTime", "13", "drp_mmEndTime", "30", "hdn_Duration", "210", "txt_Remarks", "Client visit", "btn_Save", "Apply")

            Assert.Equal("OD Request Submitted Successfully.", objClient.Text("Lbl_InvalidError"))
            Dim strMail As String = objSmtp.WaitFor().Single()
            Assert.StartsWith("To: " & objHead.Email & vbLf & "Subject: OD Applied By Employee '" & objEmployee.EmployeeCode & ":" & objEmployee.EmployeeName & "' from 10-Apr-2025 To 11-Apr-2025", strMail)
            Assert.Contains(SiteClient.BaseUrl & "/ESS/Default.aspx?Page=DepartmentEntries/OutDoorEntries.aspx", strMail)
            Assert.DoesNotContain(objHead.LoginPassword, strMail)

            ' The head signs in through the mailed link and lands on the page it names.
            Dim objHeadClient As New SiteClient
            objHeadClient.Get(Regex.Match(strMail, "http://\S*/ESS/Default\.aspx\?Page=[^<\s]*").Value)
            objHeadClient.PostBack("", "Txt_UserLogin", objHead.LoginName, "Txt_Password", "pass", "Btn_Ok", "Sign In")
            Assert.EndsWith("/ESS/Main.aspx", objHeadClient.Url.AbsolutePath)
            Assert.Contains("window.parent.splMain.loadPage('RightContent', 'DepartmentEntries/OutDoorEntries.aspx' );", objHeadClient.Html)
        End Using
        Dim drEntry As DataRow = DatabaseConnection.GetDataTable("SELECT * FROM SpecialEntries WHERE EmployeeId=@Id", "@Id", objEmployee.EmployeeId).Rows.Cast(Of DataRow).Single()
        Assert.Equal({"10:00", "13:30", "210", "0", "OD"}, {drEntry("BeginTime"), drEntry("EndTime"), drEntry("Duration"), drEntry("IsApproved"), drEntry("SpecialType")}.Select(Function(o) o.ToString()).ToArray())
    End Sub

    <Fact>
    Public Sub AttendanceRecords_ListsTheEmployeesDays_AndExportsThemToExcelAndPdf()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("emp"), "pass")
        Dim drLog As DataRow = DatabaseConnection.GetDataTable("SELECT * FROM AttendanceLogs WHERE AttendanceLogId=@Id", "@Id", MakeAttendanceLog(objEmployee.EmployeeId, Today, "09:00", "18:30")).Rows(0)
        Dim objClient As SiteClient = OpenPage(objEmployee, "MyEntries/AttendanceRecords.aspx")
        Assert.Equal({Today.ToString("dd/MM/yyyy"), "09:00", "18:30", drLog("Duration").ToString(), drLog("StatusCode").ToString()}, GridRows(objClient).Single().Where(Function(s, i) i < 3 OrElse i = 4 OrElse i = 8).ToArray())

        objClient.PostBack("", "btnExport", "Export to Excel")
        Assert.Equal("application/excel", objClient.ContentType)
        Dim arrLines As String() = objClient.Html.Split(ChrW(10))
        Assert.Equal("AttendanceDate" & vbTab & "EmployeeCode" & vbTab & "EmployeeName" & vbTab & "InTime" & vbTab & "OutTime" & vbTab & "ShiftSName" & vbTab & "Duration" & vbTab & "OverTime" & vbTab & "LateBy" & vbTab & "EarlyBy" & vbTab & "StatusCode", arrLines(0))
        Dim intDuration As Integer = CInt(drLog("Duration"))
        Assert.StartsWith(Today.ToString("dd/MM/yyyy") & vbTab & objEmployee.EmployeeCode & vbTab & objEmployee.EmployeeName & vbTab & "09:00" & vbTab & "18:30" & vbTab, arrLines(1))
        Assert.Contains(vbTab & (intDuration \ 60) & ":" & (intDuration Mod 60).ToString("00") & vbTab, arrLines(1))

        objClient = OpenPage(objEmployee, "MyEntries/AttendanceRecords.aspx")
        objClient.PostBack("", "btnExportToPDf", "Export to PDF")
        Assert.Equal("application/pdf", objClient.ContentType)
        Assert.StartsWith("%PDF", Encoding.ASCII.GetString(objClient.Content, 0, 4))
        Assert.EndsWith("%%EOF", Encoding.ASCII.GetString(objClient.Content).TrimEnd())
    End Sub

    <Fact>
    Public Sub LeaveRecords_ListsTheApplicationsByStatus_AndWithdrawsOne()
        Dim intLeaveTypeId As Integer = MakeLeaveType(10)
        Dim objEmployee As Employee = MakeEmployee(UniqueName("emp"), "pass")
        MakeLeave(objEmployee.EmployeeId, intLeaveTypeId, #2025-05-05#, #2025-05-06#, "FullDay", -1)
        Dim intPending As Integer = MakeLeave(objEmployee.EmployeeId, intLeaveTypeId, #2025-06-02#, #2025-06-02#, "FullDay", 0)
        Dim objClient As SiteClient = OpenPage(objEmployee, "MyEntries/LeaveRecords.aspx")
        Assert.Equal(2, GridRows(objClient).Count)

        objClient.PostBack("drp_ApprovedStatus", "drp_ApprovedStatus", "Not Approved")
        Assert.Equal("02/06/2025", GridRows(objClient).Single()(3))

        objClient.PostBack("Dg_EmployeeLeaveEntries", "__EVENTARGUMENT", "Delete:0", "hdn_EmployeeLeaveEntryId", intPending.ToString(), "hdn_EmployeeCode", objEmployee.EmployeeCode,
            "hdn_FromDate", "2025-06-02", "hdn_ToDate", "2025-06-02", "hdn_LeaveCode", "CL")
        Assert.Equal("Leave Entry Deleted Successfully. ", GridMessage(objClient))
        Assert.Single(LeaveEntries(objEmployee.EmployeeId))
    End Sub

    <Fact>
    Public Sub EmployeeLeaves_ShowsTheBalanceOfTheChosenYear()
        Dim intLeaveTypeId As Integer = MakeLeaveType(12)
        Dim objEmployee As Employee = MakeEmployee(UniqueName("emp"), "pass")
        MakeLeave(objEmployee.EmployeeId, intLeaveTypeId, New Date(Today.Year - 1, 7, 1), New Date(Today.Year - 1, 7, 4), "FullDay", -1)
        Dim objClient As SiteClient = OpenPage(objEmployee, "MyEntries/EmployeeLeaves.aspx")
        Assert.Equal(objEmployee.EmployeeCode & ":" & objEmployee.EmployeeName, objClient.Text("lbl_EmpName"))
        Assert.Equal("0", LeaveTypeRow(objClient, intLeaveTypeId)(4))

        objClient.PostBack("drp_Year", "drp_Year", (Today.Year - 1).ToString())
        Assert.Equal({(Today.Year - 1).ToString(), "12", "4", "8"}, LeaveTypeRow(objClient, intLeaveTypeId).Skip(2).ToArray())
    End Sub

    <Fact>
    Public Sub PublicHolidays_ListsTheHolidaysOfTheEmployeesGroup()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("emp"), "pass")
        DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET HolidayGroup=7 WHERE EmployeeId=@Id", "@Id", objEmployee.EmployeeId)
        Dim strAll As String = MakeHoliday("", 0)
        Dim strOwn As String = MakeHoliday("3,7,", 0)
        Dim strOther As String = MakeHoliday("17,", 0)

        Dim objClient As SiteClient = OpenPage(objEmployee, "MyEntries/PublicHolidays.aspx")
        Dim arrNames As List(Of String) = GridRows(objClient).Select(Function(arrCells) arrCells(0)).ToList()
        Assert.Contains(strAll, arrNames)
        Assert.Contains(strOwn, arrNames)
        Assert.DoesNotContain(strOther, arrNames)
    End Sub

    <Fact>
    Public Sub MyProfile_ShowsTheEmployeesDetails()
        Dim intCompanyId As Integer = MakeCompany()
        Dim strLogin As String = UniqueName("emp")
        Dim objEmployee As New Employee With {.EmployeeName = "Asha Rao", .EmployeeCode = strLogin, .DeviceCode = strLogin, .CompanyId = intCompanyId, .DepartmentId = MakeDepartment(UniqueName("D")),
            .Designation = "Clerk", .DOJ = #2020-01-15#, .DOB = #1990-08-20#, .Email = "asha@example.com", .FatherName = "Ravi", .ResidentialAddress = "12 Lake Road", .EmployeePic = {1, 2, 3}, .MigrateToOtherCryptography = 1}
        Dim objError As New ErrorObj
        EmployeeManagement.AddEmployee(objEmployee, objError)
        objEmployee.LoginName = strLogin
        objEmployee.LoginPassword = EncryptPassword.getEncryptedPassword("pass")
        EmployeeManagement.UpdateEmployeeLoginDetailsByEmployeeId(objEmployee, objError)
        Assert.Equal("", objError.Message)

        Dim objClient As SiteClient = OpenPage(objEmployee, "MyEntries/MyProfile.aspx")
        Assert.Equal({strLogin, "Asha Rao", "Clerk", "2020-01-15", "1990-08-20", "asha@example.com", "Ravi"},
            {"txt_EmployeeCode", "txt_EmployeeName", "txt_Designation", "txt_DOJ", "txt_DOB", "txt_Email", "txt_FatherName"}.Select(Function(strId) objClient.InputValue(strId)).ToArray())
        Assert.Equal("12 Lake Road", objClient.Text("txt_ResidentAddress"))
        Assert.Contains("src=""data:image/jpg;base64,AQID""", objClient.Html)
        ' With no date of birth saved (as an employee the pages add has none) the box is empty.
        DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET DOB=NULL WHERE EmployeeId=@Id", "@Id", objEmployee.EmployeeId)
        objClient = OpenPage(objEmployee, "MyEntries/MyProfile.aspx")
        Assert.Equal({strLogin, ""}, {objClient.InputValue("txt_EmployeeCode"), objClient.InputValue("txt_DOB")})
    End Sub

    <Fact>
    Public Sub Default2_ChartsTheEmployeesHoursOfMay2018()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("emp"), "pass")
        Dim intLogId As Integer = MakeAttendanceLog(objEmployee.EmployeeId, #2018-05-14#, "09:00", "18:00")
        Dim objClient As SiteClient = OpenPage(objEmployee, "Default2.aspx")
        Dim strChart As String = objClient.Html.Substring(objClient.Html.IndexOf("id=""Chart1"""))
        Assert.Equal(31, Regex.Matches(strChart.Substring(0, strChart.IndexOf("</table>")), "<div title=").Count)
        Assert.Contains(">" & DatabaseConnection.ExecuteScalar("SELECT StatusCode FROM AttendanceLogs WHERE AttendanceLogId=@Id", "@Id", intLogId).ToString() & "</div>", strChart)
    End Sub

#End Region

#Region "Rules"

    <Fact>
    Public Sub ApplyLeave_RefusesAnInvalidDate_AndMoreThanTheBalance()
        Dim intLeaveTypeId As Integer = MakeLeaveType(1)
        Dim objEmployee As Employee = MakeEmployee(UniqueName("emp"), "pass")
        Dim objClient As SiteClient = OpenPage(objEmployee, "MyEntries/ApplyLeave.aspx")

        PostDates(objClient, "drp_LeaveType", intLeaveTypeId.ToString(), "drp_FromDateday", "31", "drp_FromDatemonth", "02", "drp_FromDateYear", "2025", "btn_Save", "Apply")
        Assert.Equal("Please enter valid from date", objClient.Text("Lbl_InvalidError"))
        PostDates(objClient, "drp_LeaveType", intLeaveTypeId.ToString(), "drp_FromDateday", "03", "drp_FromDatemonth", "02", "drp_FromDateYear", "2025",
            "drp_ToDateday", "04", "drp_ToDatemonth", "02", "drp_ToDateYear", "2025", "btn_Save", "Apply")
        Assert.Equal("No sufficient balance to apply leave.", objClient.Text("Lbl_InvalidError"))
        Assert.Empty(LeaveEntries(objEmployee.EmployeeId))
    End Sub

    <Fact>
    Public Sub ApplyOD_RefusesAZeroDuration()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("emp"), "pass")
        Dim objClient As SiteClient = OpenPage(objEmployee, "MyEntries/ApplyOD.aspx")
        PostDates(objClient, "hdn_Duration", "0", "btn_Save", "Apply")
        Assert.Equal("Duration cannot be zero.", objClient.Text("Lbl_InvalidError"))
    End Sub

    <Fact>
    Public Sub AttendanceRecords_RefusesARangeThatEndsBeforeItStarts()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("emp"), "pass")
        Dim objClient As SiteClient = OpenPage(objEmployee, "MyEntries/AttendanceRecords.aspx")
        objClient.PostBack("drp_FromYYYYDate", "drp_FromYYYYDate", (Today.Year + 1).ToString())
        Assert.Contains("alert('From Date should be greater than to date.')", objClient.Html)
    End Sub

    ''' <summary>An employee withdraws only their own leave: the entry of another is not found and stays.</summary>
    <Fact>
    Public Sub LeaveRecords_DoesNotWithdrawAnotherEmployeesLeave()
        Dim intLeaveTypeId As Integer = MakeLeaveType(10)
        Dim objOther As Employee = MakeEmployee(UniqueName("other"), "pass")
        Dim intOthers As Integer = MakeLeave(objOther.EmployeeId, intLeaveTypeId, #2025-06-02#, #2025-06-02#, "FullDay", 0)
        Dim objEmployee As Employee = MakeEmployee(UniqueName("emp"), "pass")
        MakeLeave(objEmployee.EmployeeId, intLeaveTypeId, #2025-06-03#, #2025-06-03#, "FullDay", 0)
        Dim objClient As SiteClient = OpenPage(objEmployee, "MyEntries/LeaveRecords.aspx")

        objClient.PostBack("Dg_EmployeeLeaveEntries", "__EVENTARGUMENT", "Delete:0", "hdn_EmployeeLeaveEntryId", intOthers.ToString())
        Assert.Equal("Leave Entry Not Found. ", GridMessage(objClient))
        Assert.Single(LeaveEntries(objOther.EmployeeId))
    End Sub

    <Fact>
    Public Sub MyEntries_NeedTheSignIn()
        Dim objClient As New SiteClient
        objClient.Get("/ESS/MyEntries/ApplyLeave.aspx")
        Assert.EndsWith("/ESS/LogOut.aspx", objClient.Url.AbsolutePath)
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>
    ''' The employee signed in, then the page opened from the menu (the punch pages list the devices,
    ''' and their device filter fails when there is none).
    ''' </summary>
    Private Function OpenPage(ByVal objEmployee As Employee, ByVal strPage As String) As SiteClient
        TestDevice()
        Dim objClient As New SiteClient
        EssLogin(objClient, objEmployee.LoginName, "pass")
        objClient.Get("/ESS/" & strPage)
        Assert.EndsWith("/ESS/" & strPage, objClient.Url.AbsolutePath)
        Return objClient
    End Function

    ''' <summary>Posts the form; the date lists left out keep today's date.</summary>
    Private Sub PostDates(ByVal objClient As SiteClient, ByVal ParamArray arrFields As String())
        objClient.PostBack("", arrFields)
    End Sub

    Private Function BalanceRow(ByVal objClient As SiteClient, ByVal intLeaveTypeId As Integer) As String()
        Dim strTable As String = Regex.Match(objClient.Html, "<table[^>]*id=""gvrLeaves"".*?</table>", RegexOptions.Singleline).Value
        Return Regex.Matches(strTable, "<tr>(.*?)</tr>", RegexOptions.Singleline).Cast(Of Match)().Select(Function(m) Cells(m.Groups(1).Value)).First(Function(arrCells) arrCells.Length > 0 AndAlso arrCells(0) = intLeaveTypeId.ToString()).Where(Function(s, i) i <> 1).ToArray()
    End Function

    Private Function LeaveTypeRow(ByVal objClient As SiteClient, ByVal intLeaveTypeId As Integer) As String()
        Return GridRows(objClient).Single(Function(arrCells) arrCells(0) = "LT" & intLeaveTypeId)
    End Function

    Private Function LeaveEntries(ByVal intEmployeeId As Integer) As List(Of DataRow)
        Return DatabaseConnection.GetDataTable("SELECT * FROM LeaveEntries WHERE EmployeeId=@Id", "@Id", intEmployeeId).Rows.Cast(Of DataRow).ToList()
    End Function

#End Region

End Class
