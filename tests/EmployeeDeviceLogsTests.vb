Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Data.Master

''' <summary>
''' The employees' punch logs (009 Manage/EmployeeDeviceLogs.aspx): every punch of a month, of all
''' devices or one; the flyout edits one (the grid's Insert), the grid's Delete removes one.
''' </summary>
Public Class EmployeeDeviceLogsTests

    Private Const PagePath As String = "/Manage/EmployeeDeviceLogs.aspx"
    Private Const Grid As String = "Dg_EmployeeLogRecords"

#Region "Jobs"

    ''' <summary>This month's punches, with their state and verification named; one device's when it is chosen.</summary>
    <Fact>
    Public Sub List_ShowsTheMonthsPunches_ByDevice()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("dl"), "pass")
        Dim dtPunch As Date = PunchThisMonth(objEmployee)
        Dim objOther As Device = RootPagesDevice()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Assert.Equal({objEmployee.EmployeeCode, objEmployee.EmployeeName, dtPunch.ToString("yyyy-MM-dd HH:mm"), TestDevice().DeviceSName, "0", "Check In", "Finger or Face or Card or Password"},
            Cells(Row(objClient, objEmployee)).Where(Function(s, i) {0, 1, 2, 4, 5, 9, 10}.Contains(i)))
        objClient.PostBack("drp_FilterDevice", "drp_FilterDevice", objOther.DeviceId.ToString())
        Assert.Null(Row(objClient, objEmployee))
        objClient.PostBack("drp_FilterDevice", "drp_FilterDevice", TestDevice().DeviceId.ToString())
        Assert.NotNull(Row(objClient, objEmployee))
        objClient.PostBack("", "txt_Year", "", "btn_Go", "Go")
        Assert.Equal("Please enter year", objClient.Text("lblError"))
        ' With no device the list holds its All, and the page opens.
        Assert.Equal("0", SelectedOption(WithoutDevices(Function() AdminPage(PagePath)), "drp_FilterDevice"))
    End Sub

    <Fact>
    Public Sub Edit_SavesTheFormOverThePunch()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("dl"), "pass")
        Dim dtPunch As Date = PunchThisMonth(objEmployee).Date.AddHours(19).AddMinutes(45)
        Dim objClient As SiteClient = AdminPage(PagePath)
        Save(objClient, objEmployee, dtPunch)
        Assert.Equal("Manual Entry Updated Successfully.", GridMessage(objClient))
        Assert.Equal({dtPunch.ToString("yyyy-MM-dd HH:mm"), "out", TestDevice().DeviceSName, "Checked"}, Cells(Row(objClient, objEmployee)).Where(Function(s, i) {2, 3, 4, 6}.Contains(i)))
    End Sub

    <Fact>
    Public Sub Delete_RemovesThePunchOfTheRow()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("dl"), "pass")
        PunchThisMonth(objEmployee)
        Dim objClient As SiteClient = AdminPage(PagePath)
        Dim strRow As String = RowIndex(objClient, objEmployee)
        objClient.PostBack(Grid, "__EVENTARGUMENT", "Delete:" & strRow, "hdn_EmployeeManulEntryId", DataOf(objClient, "log_" & strRow, "id"), "hdn_LogTableName", DataOf(objClient, "log_" & strRow, "table"))
        Assert.Equal("Device Log Deleted Successfully. ", GridMessage(objClient))
        Assert.Null(Row(objClient, objEmployee))
    End Sub

#End Region

#Region "Rules"

    <Fact>
    Public Sub EditOfAnInvalidDate_IsRefused()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("dl"), "pass")
        Dim dtPunch As Date = PunchThisMonth(objEmployee)
        Dim objClient As SiteClient = AdminPage(PagePath)
        Save(objClient, objEmployee, dtPunch, "30", "02")
        Assert.Equal("Please enter valid DateTime", GridMessage(objClient))
        Assert.Equal(dtPunch.ToString("yyyy-MM-dd HH:mm"), Cells(Row(objClient, objEmployee))(2))
    End Sub

    <Fact>
    Public Sub Page_NeedsViewLogRecords_AndDeleteNeedsDeleteLogRecords()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("dl"), "pass")
        PunchThisMonth(objEmployee)
        Dim objClient As SiteClient = UserMain(72)
        objClient.Get(PagePath)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)
        objClient = UserMain(69)
        objClient.Get(PagePath)
        Assert.DoesNotContain(">Delete</a>", Row(objClient, objEmployee))
        objClient = UserMain(69, 72)
        objClient.Get(PagePath)
        Assert.Contains(">Delete</a>", Row(objClient, objEmployee))
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>A punch of the employee on the test device on the first of this month.</summary>
    Private Function PunchThisMonth(ByVal objEmployee As Employee) As Date
        Dim dtPunch As Date = Today.AddDays(1 - Today.Day).AddHours(8).AddMinutes(New Random().Next(300))
        Punch(objEmployee.DeviceCode, dtPunch, TestDevice().DeviceId)
        Return dtPunch
    End Function

    Private Function Row(ByVal objClient As SiteClient, ByVal objEmployee As Employee) As String
        Return RowWith(objClient, "data-code=""" & objEmployee.EmployeeCode & """")
    End Function

    Private Function RowIndex(ByVal objClient As SiteClient, ByVal objEmployee As Employee) As String
        Return Regex.Match(Row(objClient, objEmployee), "id=""log_(\d+)""").Groups(1).Value
    End Function

    ''' <summary>The flyout's Save as the row's Edit link fills it, with this time (or day and month), direction out and status Checked.</summary>
    Private Sub Save(ByVal objClient As SiteClient, ByVal objEmployee As Employee, ByVal dtPunch As Date, Optional ByVal strDay As String = Nothing, Optional ByVal strMonth As String = Nothing)
        Dim strRow As String = RowIndex(objClient, objEmployee)
        objClient.PostBack(Grid, "__EVENTARGUMENT", "Insert", "hdn_EmployeeManulEntryId", DataOf(objClient, "log_" & strRow, "id"), "hdn_LogTableName", DataOf(objClient, "log_" & strRow, "table"),
            "txt_EmployeeCode", objEmployee.DeviceCode, "txt_EmployeeName", objEmployee.EmployeeName, "drp_Year", dtPunch.Year.ToString(), "drp_Month", If(strMonth, dtPunch.ToString("MM")), "drp_Day", If(strDay, dtPunch.ToString("dd")),
            "drp_Hour", dtPunch.ToString("HH"), "drp_Minuts", dtPunch.ToString("mm"), "drp_Direcion", "out", "drp_DeviceName", TestDevice().DeviceId.ToString(),
            "txtStatus", "Checked", "txtApprovedBy", "boss")
    End Sub

#End Region

End Class
