Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Data.Master

''' <summary>
''' The administrator's attendance log (009 Manage/AttendenceLog.aspx): a day's attendance by status,
''' its overtime edit, remarks and recalculation of the selected rows, and the manual punch page it
''' sends the selected employees to (Manage/AssignEmployeeDeviceLogs.aspx, also on the menu).
''' </summary>
Public Class AttendanceLogTests

    Private Const PagePath As String = "/Manage/AttendenceLog.aspx"
    Private Const AssignPath As String = "/Manage/AssignEmployeeDeviceLogs.aspx"
    Private Const Grid As String = "dg_EmployeeAttendeanceLogs"
    ''' <summary>The last Wednesday before today: a working day of the General shift (Sunday is the default category's weekly off).</summary>
    Private ReadOnly dtDay As Date = Today.AddDays(-1 - (CInt(Today.DayOfWeek) + 3) Mod 7)

#Region "Attendance log"

    ''' <summary>The day's attendance, all of it or of one status (a late coming here).</summary>
    <Fact>
    Public Sub Log_ShowsTheDaysAttendance_ByStatus()
        Dim objOnTime As Employee = MakeEmployee(UniqueName("al"), "pass")
        Dim objLate As Employee = MakeEmployee(UniqueName("al"), "pass")
        MakeAttendanceLog(objOnTime.EmployeeId, dtDay, "09:00", "18:00")
        MakeAttendanceLog(objLate.EmployeeId, dtDay, "10:30", "18:00")
        Dim objClient As SiteClient = OpenDay()
        Assert.Equal({objOnTime.EmployeeCode, objOnTime.EmployeeName, "", "09:00", "18:00"}, Cells(RowWith(objClient, objOnTime.EmployeeCode)).Take(5))
        Assert.Equal("10:30", Cells(RowWith(objClient, objLate.EmployeeCode))(3))

        objClient.Get(PagePath & DayQuery() & "&Status=Late Coming")
        Assert.Null(RowWith(objClient, objOnTime.EmployeeCode))
        Assert.NotNull(RowWith(objClient, objLate.EmployeeCode))
    End Sub

    <Fact>
    Public Sub Go_OpensTheLogOfTheDayAndStatusChosen_OrRefusesAnInvalidDate()
        Dim objClient As SiteClient = AdminPage(PagePath)
        objClient.PostBack("", "drp_FromddDate", dtDay.ToString("dd"), "drp_FromMMDate", dtDay.ToString("MM"), "drp_FromYYYYDate", dtDay.Year.ToString(), "drp_AttStatus", "Absent", "btnUpdate", "Go")
        Assert.Equal(PagePath & DayQuery() & "&Status=Absent", objClient.Url.PathAndQuery)
        Assert.Equal({dtDay.ToString("dd"), "Absent"}, {SelectedOption(objClient, "drp_FromddDate"), SelectedOption(objClient, "drp_AttStatus")})

        objClient.PostBack("", "drp_FromddDate", "31", "drp_FromMMDate", "02", "btnUpdate", "Go")
        Assert.Equal("Invalid Attendance Date", objClient.Text("lblError"))
    End Sub

    <Fact>
    Public Sub OverTime_IsSavedOnTheRecord()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("al"), "pass")
        Dim intLogId As Integer = MakeAttendanceLog(objEmployee.EmployeeId, dtDay, "09:00", "18:00")
        Dim objClient As SiteClient = OpenDay()
        objClient.PostBack(Grid, "__EVENTARGUMENT", "Insert", "hdn_AttendanceLogId", intLogId.ToString(), "txt_OverTime", "45", "chk_PreservedOverTime", "on")
        Assert.Equal("OverTime Updated Successfully. ", GridMessage(objClient))
        Assert.Equal("45", Cells(RowWith(objClient, objEmployee.EmployeeCode))(8))
        Assert.Equal("-1", DataOf(objClient, "att_" & RowIndex(objClient, objEmployee), "preserve"))
    End Sub

    ''' <summary>Update Remarks opens the window; its Save writes the remarks of the rows still selected.</summary>
    <Fact>
    Public Sub Remarks_AreSavedOnTheSelectedRecords()
        Dim objFirst As Employee = MakeEmployee(UniqueName("al"), "pass")
        Dim objSecond As Employee = MakeEmployee(UniqueName("al"), "pass")
        MakeAttendanceLog(objFirst.EmployeeId, dtDay, "09:00", "18:00")
        MakeAttendanceLog(objSecond.EmployeeId, dtDay, "09:00", "18:00")
        Dim objClient As SiteClient = OpenDay()
        Assert.DoesNotContain("id=""txt_Remarks""", objClient.Html)
        objClient.PostBack("", Grid & "$sel", RowIndex(objClient, objFirst), "btn_UpdateRemarks", "Update Remarks")
        objClient.PostBack("", "txt_Remarks", "Visited the site", "btn_RemarksSave", "Save")
        Assert.Contains("alert('Remarks updated successfully.')", objClient.Html)

        objClient = OpenDay()
        Assert.Equal("Visited the site", Cells(RowWith(objClient, objFirst.EmployeeCode))(11))
        Assert.Equal("", Cells(RowWith(objClient, objSecond.EmployeeCode))(11))
    End Sub

    ''' <summary>
    ''' The selected employees' day is calculated again from their punches; the other employees'
    ''' attendance of the day stays.
    ''' </summary>
    <Fact>
    Public Sub Recalculate_CalculatesTheSelectedEmployeesAgain()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("al"), "pass")
        Dim objOther As Employee = MakeEmployee(UniqueName("al"), "pass")
        MakeAttendanceLog(objEmployee.EmployeeId, dtDay, "09:00", "18:00")
        MakeAttendanceLog(objOther.EmployeeId, dtDay, "09:00", "18:00")
        Punch(objEmployee.DeviceCode, dtDay.AddHours(19).AddMinutes(30))
        Dim objClient As SiteClient = OpenDay()
        objClient.PostBack("", "btn_recalculate", "Recalculate")
        Assert.Contains("alert('Please select employees to calculate attendance.')", objClient.Html)

        objClient.PostBack("", Grid & "$sel", RowIndex(objClient, objEmployee), "btn_recalculate", "Recalculate")
        Assert.Contains("alert('Attendance recalculated Successfully.')", objClient.Html)
        Assert.Equal("19:30", Cells(RowWith(objClient, objEmployee.EmployeeCode))(4))
        Assert.Equal("18:00", Cells(RowWith(objClient, objOther.EmployeeCode))(4))
    End Sub

    <Fact>
    Public Sub AddManualPunch_SendsTheSelectedEmployeesToTheManualPunchPage()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("al"), "pass")
        MakeAttendanceLog(objEmployee.EmployeeId, dtDay, "09:00", "")
        Dim objClient As SiteClient = OpenDay()
        objClient.PostBack("", Grid & "$sel", RowIndex(objClient, objEmployee), "btn_AddManualPunch", "Add Manual Punch")
        Assert.Equal(AssignPath & "?EmployeesIds=" & objEmployee.EmployeeId & ",&Date=" & dtDay.ToString("yyyy-MM-dd"), objClient.Url.PathAndQuery)
    End Sub

    <Fact>
    Public Sub Log_NeedsTheAttendanceLogsPermission()
        Dim objClient As SiteClient = UserMain(74)
        objClient.Get(PagePath)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)
        objClient = UserMain(75)
        objClient.Get(PagePath)
        Assert.EndsWith(PagePath, objClient.Url.AbsolutePath)
    End Sub

#End Region

#Region "Manual punches"

    ''' <summary>From the log, the form shows its day with the direction out.</summary>
    <Fact>
    Public Sub ManualPunch_FormTakesTheDayFromTheLog()
        Dim objDevice As Device = TestDevice()
        Dim objClient As SiteClient = AdminPage(AssignPath & "?EmployeesIds=1,&Date=" & dtDay.ToString("yyyy-MM-dd"))
        Assert.Equal({dtDay.Year.ToString(), dtDay.ToString("MM"), dtDay.ToString("dd"), "out"},
            {SelectedOption(objClient, "drp_Year"), SelectedOption(objClient, "drp_Month"), SelectedOption(objClient, "drp_Day"), SelectedOption(objClient, "drp_Direcion")})
        Assert.Contains("<option value=""" & objDevice.DeviceId & """>", objClient.Html)
    End Sub

    ''' <summary>From the log, the punch is added, the day calculated again and, after the message, the log shown again.</summary>
    <Fact>
    Public Sub ManualPunch_IsAddedForTheSelectedEmployees_AndTheDayRecalculated()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("al"), "pass")
        MakeAttendanceLog(objEmployee.EmployeeId, dtDay, "09:00", "")
        Dim objClient As SiteClient = AdminPage(AssignPath & "?EmployeesIds=" & objEmployee.EmployeeId & ",&Date=" & dtDay.ToString("yyyy-MM-dd"))
        AddPunch(objClient, objEmployee, "20", "15")
        Assert.Contains("alert('Manual Entry Added Successfully.')", objClient.Html)
        Assert.Contains("window.location.href='AttendenceLog.aspx?Date=" & dtDay.ToString("yyyy-MM-dd") & "'", objClient.Html)

        objClient = OpenDay()
        Assert.Equal({"09:00", "20:15"}, Cells(RowWith(objClient, objEmployee.EmployeeCode)).Skip(3).Take(2))
    End Sub

    <Fact>
    Public Sub ManualPunch_FromTheMenu_AsksForAnEmployee_AndAValidTime()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("al"), "pass")
        Dim objDevice As Device = TestDevice()
        Dim objClient As SiteClient = AdminPage(AssignPath)
        objClient.PostBack("", "drp_DeviceName", objDevice.DeviceId.ToString(), "btn_AssignManualEntries", "Add Manual Punch")
        Assert.Equal("Please Select Atleast One Employee", objClient.Text("lbl_Message"))
        objClient.PostBack("", "drp_Day", "31", "drp_Month", "04", "btn_AssignManualEntries", "Add Manual Punch")
        Assert.Equal("Please enter valid DateTime", objClient.Text("lbl_Message"))

        AddPunch(objClient, objEmployee, "08", "05")
        Assert.Equal("Manual Entry Added Successfully.", objClient.Text("lbl_Message"))
    End Sub

#End Region

#Region "Helpers"

    Private Function DayQuery() As String
        Return "?Day=" & dtDay.ToString("dd") & "&Month=" & dtDay.ToString("MM") & "&Year=" & dtDay.Year
    End Function

    ''' <summary>The log of the test day, as Go opens it.</summary>
    Private Function OpenDay() As SiteClient
        Dim objClient As SiteClient = AdminPage(PagePath & DayQuery())
        Assert.Equal(dtDay.ToString("dd"), SelectedOption(objClient, "drp_FromddDate"))
        Return objClient
    End Function

    Private Function RowIndex(ByVal objClient As SiteClient, ByVal objEmployee As Employee) As String
        Return Regex.Match(RowWith(objClient, objEmployee.EmployeeCode), "name=""[^""]*\$sel"" value=""(\d+)""").Groups(1).Value
    End Function

    ''' <summary>The form's Add for the employee's row, on the test day, approved, on the test device.</summary>
    Private Sub AddPunch(ByVal objClient As SiteClient, ByVal objEmployee As Employee, ByVal strHour As String, ByVal strMinute As String)
        objClient.PostBack("", "Dg_Employees$sel", RowIndex(objClient, objEmployee), "drp_Year", dtDay.Year.ToString(), "drp_Month", dtDay.ToString("MM"), "drp_Day", dtDay.ToString("dd"),
            "drp_Hour", strHour, "drp_Minuts", strMinute, "drp_Direcion", "out", "drp_DeviceName", TestDevice().DeviceId.ToString(), "chk_IsApproved", "on", "txtStatus", "Forgot",
            "btn_AssignManualEntries", "Add Manual Punch")
    End Sub

#End Region

End Class
