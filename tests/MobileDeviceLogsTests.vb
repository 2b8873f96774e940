Imports eTimeTrackLiteLibrary.Data.Master

''' <summary>
''' The punch logs of a device (009 Manage/MobileDeviceLogs.aspx?DeviceId=, the mobile app's punches
''' with their location and photo links): the days of a month the form chooses.
''' </summary>
Public Class MobileDeviceLogsTests

    Private Const PagePath As String = "/Manage/MobileDeviceLogs.aspx"

    ''' <summary>The month's punches of the device, from the first to the last day; a day range leaves out the punches outside it.</summary>
    <Fact>
    Public Sub Logs_ShowTheDevicesPunches_OfTheDaysChosen()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("mb"), "pass")
        Dim dtPunch As Date = Today.AddDays(1 - Today.Day).AddHours(7).AddMinutes(New Random().Next(300))
        Punch(objEmployee.DeviceCode, dtPunch, TestDevice().DeviceId)
        Dim objClient As SiteClient = AdminPage(PagePath & "?DeviceId=" & TestDevice().DeviceId)
        Assert.Equal(TestDevice().DeviceId.ToString(), SelectedOption(objClient, "drp_Devices"))
        Assert.Equal({objEmployee.DeviceCode, objEmployee.EmployeeCode, objEmployee.EmployeeName, dtPunch.ToString("yyyy-MM-dd HH:mm:00")}, Cells(RowWith(objClient, objEmployee.EmployeeName)).Take(4))
        Assert.Contains("TableName=DeviceLogs_" & Today.Month & "_" & Today.Year, RowWith(objClient, objEmployee.EmployeeName))

        objClient.PostBack("", "ddlFromDate", "2", "ddlToDate", Date.DaysInMonth(Today.Year, Today.Month).ToString(), "btnGo", "Go")
        Assert.Null(RowWith(objClient, objEmployee.EmployeeName))
    End Sub

    ''' <summary>Opened without a device, or for one no longer listed, the page shows all devices' punches.</summary>
    <Fact>
    Public Sub Logs_WithoutAListedDevice_ShowAllDevices()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("mb"), "pass")
        Punch(objEmployee.DeviceCode, Today.AddDays(1 - Today.Day).AddHours(7).AddMinutes(New Random().Next(300)), TestDevice().DeviceId)
        For Each strQuery As String In {"", "?DeviceId=999999"}
            Dim objClient As SiteClient = AdminPage(PagePath & strQuery)
            Assert.Equal("0", SelectedOption(objClient, "drp_Devices"))
            Assert.NotNull(RowWith(objClient, objEmployee.EmployeeName))
        Next
    End Sub

    ''' <summary>The day lists follow the month and year chosen; a year of other than four digits is refused.</summary>
    <Fact>
    Public Sub MonthAndYear_SetTheDays_AndTheYearIsChecked()
        Dim objClient As SiteClient = AdminPage(PagePath & "?DeviceId=0")
        objClient.PostBack("ddlMonth", "ddlMonth", "2", "txtYear", "2024")
        Assert.Equal("29", Text.RegularExpressions.Regex.Matches(Text.RegularExpressions.Regex.Match(objClient.Html, "<select[^>]*id=""ddlToDate"".*?</select>", Text.RegularExpressions.RegexOptions.Singleline).Value, "<option").Count.ToString())
        Assert.Equal("29", SelectedOption(objClient, "ddlToDate"))

        objClient.PostBack("", "txtYear", "24", "btnGo", "Go")
        Assert.Equal("Please enter valid year", objClient.Text("lblError"))
    End Sub

End Class
