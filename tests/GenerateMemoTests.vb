Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The memos of 004 Reports/GenerateMemo.aspx: the memo texts of each kind (kept in the master
''' settings), the employees of a status on a day, the memo reports and the memo mails, which go
''' through the mail settings to an SMTP listener. October 2023: the 2nd is a Monday, each test a day.
''' </summary>
Public Class GenerateMemoTests

    ''' <summary>The form opens on the Absent memo with its saved texts; another status shows that memo's.</summary>
    <Fact>
    Public Sub Open_ShowsTheAbsentMemo_AndAStatusShowsItsOwn()
        Dim objClient As New SiteClient
        AdminMain(objClient)
        Dim objSettings As New MasterSettings
        MasterSettingsManagement.GetMasterSettingsDetails(objSettings, New ErrorObj, False)
        objSettings.MemoAbsentSubject = "Absence"
        objSettings.MemoAbsentText = "You were absent."
        objSettings.MemoMissedPunchSubject = "Missed punch"
        objSettings.MemoSignature = "HR"
        MasterSettingsManagement.UpdateMemoDetails(objSettings, New ErrorObj)
        objClient = OpenMemo()

        Assert.Equal({"Absence", "HR"}, {objClient.InputValue("txt_Subject"), objClient.Text("txt_Signature")})
        Assert.Equal("You were absent.", objClient.Text("txt_MemoText"))
        Dim strStatus As String = Text.RegularExpressions.Regex.Match(objClient.Html, "<select[^>]*id=""drp_Status"".*?</select>", Text.RegularExpressions.RegexOptions.Singleline).Value
        Assert.Equal({"Absent", "Late Coming/Early Going", "Missed Out Punch", "Half Day"}, Text.RegularExpressions.Regex.Matches(strStatus, "value=""([^""]*)""").Cast(Of Text.RegularExpressions.Match)().Select(Function(m) m.Groups(1).Value).ToArray())

        objClient.PostBack("drp_Status", "drp_Status", "Missed Out Punch")
        Assert.Equal("Missed punch", objClient.InputValue("txt_Subject"))
    End Sub

    <Fact>
    Public Sub ListEmployees_ListsTheDaysEmployeesOfTheStatus()
        Dim objAbsent As Employee = MakeEmployee(UniqueName("ab"), "pass")
        MakeAttendanceLog(objAbsent.EmployeeId, #10/2/2023#, "", "")
        Dim objPresent As Employee = MakeEmployee(UniqueName("pr"), "pass")
        MakeAttendanceLog(objPresent.EmployeeId, #10/2/2023#, "09:00", "18:00")
        Dim objClient As SiteClient = OpenMemo()

        objClient.PostBack("", ListFields(#10/2/2023#))

        Assert.NotNull(RowWith(objClient, objAbsent.EmployeeCode))
        Assert.Null(RowWith(objClient, objPresent.EmployeeCode))
        Assert.Equal("Absent", Cells(RowWith(objClient, objAbsent.EmployeeCode)).Last())

        objClient.PostBack("", "Drp_DateDD", "30", "Drp_DateMM", "2", "btn_ListEmployees", "List Employees")
        Assert.Contains("alert('Please enter valid date.')", objClient.Html)
    End Sub

    ''' <summary>The memo report of the chosen employees, individual or summary; the memo's texts are saved for the next time.</summary>
    <Fact>
    Public Sub GenerateReport_MakesTheMemoOfTheChosenEmployees_AndSavesTheTexts()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("mr"), "pass")
        MakeAttendanceLog(objEmployee.EmployeeId, #10/3/2023#, "", "")
        Dim objClient As SiteClient = OpenMemo()
        objClient.PostBack("", ListFields(#10/3/2023#))
        Dim strRow As String = RowIndex(objClient, objEmployee.EmployeeCode)
        objClient.PostBack("", "btn_GenerateReport", "Generate Report")
        Assert.Equal("Error:Please select atleast one employee.", objClient.Text("lblStatus"))

        objClient.PostBack("", "txt_Subject", "Absent on 3rd", "txt_MemoText", "Please explain.", "txt_Signature", "Manager", "Dg_Employees$sel", strRow, "btn_GenerateReport", "Generate Report")
        Assert.Equal(objEmployee.EmployeeName, ReportRows(objClient.Html, "AttendanceDetails_AttendanceLog").Single()("EmployeeName"))
        Dim drMemo As Dictionary(Of String, String) = ReportRows(objClient.Html, "AttendanceDetails_MemoDetails").Single()
        Assert.Equal({"Sub: Absent on 3rd", "Please explain.", "Manager", "03 Oct 2023"}, {drMemo("MemoSubject"), drMemo("MemoBody"), drMemo("MemoSignatue"), drMemo("MemoDate")})
        Assert.Contains("<h3>Memo (Individual)</h3>", objClient.Html)
        Dim objSettings As New MasterSettings
        MasterSettingsManagement.GetMasterSettingsDetails(objSettings, New ErrorObj, False)
        Assert.Equal({"Absent on 3rd", "Please explain.", "Manager"}, {objSettings.MemoAbsentSubject, objSettings.MemoAbsentText, objSettings.MemoSignature})

        objClient.PostBack("", "rbtn_FileFormat", "Summary", "Dg_Employees$sel", strRow, "btn_GenerateReport", "Generate Report")
        Assert.Contains("<h3>Memo Summary</h3>", objClient.Html)

        objClient.PostBack("", "Drp_DateDD", "30", "Drp_DateMM", "2", "Dg_Employees$sel", strRow, "btn_GenerateReport", "Generate Report")
        Assert.Equal("Error:Please enter valid date.", objClient.Text("lblStatus"))
    End Sub

    ''' <summary>A chosen employee with a mail address gets the memo; one without is counted as failed and listed.</summary>
    <Fact>
    Public Sub SendMail_MailsTheChosenEmployeesTheirMemo()
        Dim strPrefix As String = UniqueName("ml")
        Dim objMailed As Employee = MakeEmployeeWithMail(strPrefix & "a", strPrefix & "@example.com")
        Dim objNoMail As Employee = MakeEmployeeWithMail(strPrefix & "b", "")
        For Each objEmployee As Employee In {objMailed, objNoMail}
            MakeAttendanceLog(objEmployee.EmployeeId, #10/4/2023#, "", "")
        Next
        Using objSmtp As Listener = Listener.Smtp()
            SetMailServer(objSmtp.Port)
            Dim objClient As SiteClient = OpenMemo()
            objClient.PostBack("", ListFields(#10/4/2023#))

            Dim strMailedRow As String = RowIndex(objClient, objMailed.EmployeeCode)

            objClient.PostBack("", "txt_Subject", "Absence", "txt_MemoText", "Please explain.", "Dg_Employees$sel", RowIndex(objClient, objNoMail.EmployeeCode), "btn_SendMail", "Send Individual Memo")
            Assert.Equal("Error:eMail Sent to 0 Employees successfully and 1 Employess Unsuccessfully. You can see this error by clicking on Display Error Button.", objClient.Text("lblStatus"))
            Assert.Equal("Error occured at Record 1  InValid eMail Address", objClient.Text("lbl_DisplayError"))

            objClient.PostBack("", "txt_MemoText", "Please explain.", "Dg_Employees$sel", strMailedRow, "btn_SendMail", "Send Individual Memo")
            Assert.Equal("Error:eMail Sent to 1 Employees successfully", objClient.Text("lblStatus"))
            Dim strMail As String = objSmtp.WaitFor().Single()
            Assert.StartsWith("To: " & strPrefix & "@example.com" & vbLf & "Subject: Sub: Absence" & vbLf, strMail)
            Assert.Contains("Dear " & objMailed.EmployeeName & ",", strMail)
            Assert.Contains("<div>Please explain.</div>", strMail)
        End Using
    End Sub

    ''' <summary>The summary memo with the chosen employees' table goes to the address given; the address is checked first.</summary>
    <Fact>
    Public Sub SendSummary_MailsTheMemoWithTheEmployeesToTheAddress()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("sm"), "pass")
        MakeAttendanceLog(objEmployee.EmployeeId, #10/5/2023#, "", "")
        Using objSmtp As Listener = Listener.Smtp()
            SetMailServer(objSmtp.Port)
            Dim objClient As SiteClient = OpenMemo()
            objClient.PostBack("", ListFields(#10/5/2023#))
            Dim strRow As String = RowIndex(objClient, objEmployee.EmployeeCode)

            objClient.PostBack("", "Dg_Employees$sel", strRow, "txt_email", "", "btn_Send", "Send")
            Assert.Equal("Please enter  email address.", objClient.Text("lbl_Msg"))
            objClient.PostBack("", "Dg_Employees$sel", strRow, "txt_email", "boss", "btn_Send", "Send")
            Assert.Equal("Please enter Valid eMail Address.", objClient.Text("lbl_Msg"))

            objClient.PostBack("", "Dg_Employees$sel", strRow, "txt_email", "boss@example.com", "btn_Send", "Send")
            Assert.Equal("eMail Sent successfully.", objClient.Text("lbl_Msg"))
            Dim strMail As String = objSmtp.WaitFor().Single()
            Assert.StartsWith("To: boss@example.com" & vbLf, strMail)
            Assert.Contains(objEmployee.EmployeeCode & "</td><td>" & objEmployee.EmployeeName, strMail)
        End Using
    End Sub

#Region "Helpers"

    ''' <summary>The administrator opens the memo form from the main frame's menu.</summary>
    Private Shared Function OpenMemo() As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Reports/GenerateMemo.aspx")
        Assert.EndsWith("/Reports/GenerateMemo.aspx", objClient.Url.AbsolutePath)
        Return objClient
    End Function

    ''' <summary>The Absent memo's list of the day, of every company and department.</summary>
    Private Shared Function ListFields(ByVal dtDay As Date) As String()
        Return {"drp_Status", "Absent", "Drp_DateDD", CStr(dtDay.Day), "Drp_DateMM", CStr(dtDay.Month), "Drp_DateYYYY", CStr(dtDay.Year), "btn_ListEmployees", "List Employees"}
    End Function

    ''' <summary>The position of the employee's row in the grid, as its check box posts it.</summary>
    Private Shared Function RowIndex(ByVal objClient As SiteClient, ByVal strCode As String) As String
        Return Text.RegularExpressions.Regex.Match(RowWith(objClient, strCode), "name=""Dg_Employees\$sel"" value=""(\d+)""").Groups(1).Value
    End Function

    Private Shared Function MakeEmployeeWithMail(ByVal strCode As String, ByVal strEmail As String) As Employee
        Dim objEmployee As New Employee With {.EmployeeName = "Employee " & strCode, .EmployeeCode = strCode, .DeviceCode = strCode, .Status = "Working", .Email = strEmail}
        Dim objError As New ErrorObj
        EmployeeManagement.AddEmployee(objEmployee, objError)
        Assert.Equal("", objError.Message)
        Return objEmployee
    End Function

    Private Shared Sub SetMailServer(ByVal intPort As Integer)
        Dim objError As New ErrorObj
        MailManagement.UpdateMailDetails(New MailDetails With {.email = "attendance@example.com", .SMTPHost = "127.0.0.1", .Port = intPort}, objError)
        Assert.Equal("", objError.Message)
    End Sub

#End Region

End Class
