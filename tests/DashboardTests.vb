Imports System.Net
Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>The administrator's dashboard (013): statistics, and the punches of one device on one date.</summary>
Public Class DashboardTests

    ''' <summary>The one device of these tests (the trial allows five, and the main menu counts them).</summary>
    Private Shared ReadOnly objDevice As New Lazy(Of Device)(AddressOf TestDevice)

    <Fact>
    Public Sub Statistics_CountTheEmployees_AndTheDevicesThatPingedInTheLastFiveMinutes()
        Ping(Now.AddMinutes(-6))
        Dim objClient As SiteClient = OpenDashboard()
        Dim intEmployees As Integer = CInt(objClient.Text("lblRegEmployees"))
        Dim intDevices As Integer = CInt(objClient.Text("lblActDevices"))
        Assert.Matches("^\d+$", objClient.Text("lblPrEmployees"))
        Assert.Equal(Today.ToString("yyyy-MM-dd"), objClient.InputValue("txtFromDate"))
        Assert.Equal("0:--Select--", DeviceOptions(objClient)(0))
        Assert.Contains(objDevice.Value.DeviceId & ":" & objDevice.Value.DeviceFName, DeviceOptions(objClient))
        ' With no device the list holds its --Select--, and the page opens without an error.
        Assert.Equal("", WithoutDevices(Function() OpenDashboard()).Text("lblError"))

        MakeEmployee(UniqueName("reg"), "pass")
        Ping(Now)
        objClient.Get("/Dashboard.aspx")
        Assert.Equal(intEmployees + 1, CInt(objClient.Text("lblRegEmployees")))
        Assert.Equal(intDevices + 1, CInt(objClient.Text("lblActDevices")))
    End Sub

    <Fact>
    Public Sub Go_ListsEachEmployeesPunchesOnTheDeviceAndDate_LatestFirst()
        Dim strEarly As String = MakeEmployee(UniqueName("early"), "pass").DeviceCode
        Dim strLate As String = MakeEmployee(UniqueName("late"), "pass").DeviceCode
        Dim strAbsent As String = MakeEmployee(UniqueName("absent"), "pass").DeviceCode
        Punch(objDevice.Value.DeviceId, strEarly, "2024-03-05 08:59:12")
        Punch(objDevice.Value.DeviceId, strEarly, "2024-03-05 17:30:05")
        Punch(objDevice.Value.DeviceId, strLate, "2024-03-05 09:10:00")

        Dim objClient As SiteClient = OpenDashboard()
        ' The calendar writes the date it is given into txtFromDate, which the form posts.
        objClient.PostBack("", "ddlDevice", objDevice.Value.DeviceId.ToString(), "txtFromDate", "2024-03-05", "btnGo", "Go")

        Assert.Equal("", objClient.Text("lblError"))
        Dim arrRows As List(Of String()) = GridRows(objClient).Where(Function(arrRow) {strEarly, strLate, strAbsent}.Contains(arrRow(2))).ToList()
        Assert.Equal({strLate & " 09:10:00", strEarly & " 08:59:12,17:30:05", strAbsent & " "}, arrRows.Select(Function(arrRow) arrRow(2) & " " & arrRow(3)).ToArray())
        Assert.Equal("Employee " & strLate, arrRows(0)(1))
    End Sub

    ''' <summary>
    ''' The list rests on the library's choice of punches: one device, one day, and nothing for a
    ''' month that has no punch table yet.
    ''' </summary>
    <Fact>
    Public Sub Go_LeavesOutThePunchesOfOtherDaysAndDevices()
        Dim strCode As String = MakeEmployee(UniqueName("rule"), "pass").DeviceCode
        Punch(objDevice.Value.DeviceId, strCode, "2024-04-09 10:00:00")
        Punch(objDevice.Value.DeviceId, strCode, "2024-04-10 11:00:00")
        Punch(objDevice.Value.DeviceId + 1000, strCode, "2024-04-09 12:00:00")

        Dim objClient As SiteClient = OpenDashboard()
        objClient.PostBack("", "ddlDevice", objDevice.Value.DeviceId.ToString(), "txtFromDate", "2024-04-09", "btnGo", "Go")
        Assert.Equal("10:00:00", Punches(objClient, strCode))

        objClient.PostBack("", "txtFromDate", "2001-01-01", "btnGo", "Go")
        Assert.Equal("", objClient.Text("lblError"))
        Assert.Equal("", Punches(objClient, strCode))
    End Sub

    <Fact>
    Public Sub Go_WithoutADeviceOrADate_SaysWhichIsMissing()
        Dim strDeviceId As String = objDevice.Value.DeviceId.ToString()
        Dim objClient As SiteClient = OpenDashboard()

        objClient.PostBack("", "ddlDevice", "0", "btnGo", "Go")
        Assert.Equal("Please select device", objClient.Text("lblError"))

        objClient.PostBack("", "ddlDevice", strDeviceId, "txtFromDate", "", "btnGo", "Go")
        Assert.Equal("Please select date", objClient.Text("lblError"))
    End Sub

    <Fact>
    Public Sub Dashboard_WithoutASignIn_LogsOut()
        Dim objClient As New SiteClient
        objClient.Get("/Dashboard.aspx")
        Assert.EndsWith("/LogOut.aspx", objClient.Url.AbsolutePath)

        objClient.Get("/Default.aspx")
        objClient.Get("/Dashboard.aspx")
        Assert.EndsWith("/LogOut.aspx", objClient.Url.AbsolutePath)
    End Sub

    <Fact>
    Public Sub Login_GoesToTheSignInPage()
        Dim objClient As SiteClient = OpenDashboard()
        objClient.PostBack("", "btnLogin", "Login")
        Assert.EndsWith("/Default.aspx", objClient.Url.AbsolutePath)
    End Sub

#Region "Helpers"

    ''' <summary>The device calls in, as the device endpoints record it.</summary>
    Private Shared Sub Ping(ByVal dtWhen As Date)
        Dim objError As New ErrorObj
        DeviceManagement.UpdateDeviceLastPingBySerialNumber(objDevice.Value.SerialNumber, dtWhen.ToString("yyyy-MM-dd HH:mm:ss"), objError)
        Assert.Equal("", objError.Message)
    End Sub

    ''' <summary>A punch as the background loop adds a device's.</summary>
    Private Shared Sub Punch(ByVal intDeviceId As Integer, ByVal strCodeInDevice As String, ByVal strLogDate As String)
        Dim objError As New ErrorObj
        DeviceManagement.AddDeviceLogs(New DeviceLogs With {.DeviceId = intDeviceId, .DeviceEmpCode = strCodeInDevice, .LogDateInString = strLogDate,
            .DeviceDirection = "in", .DownloadDate = Now.ToString("yyyy-MM-dd HH:mm"), .WorkCode = "0"}, objError)
        Assert.Equal("", objError.Message)
    End Sub

    ''' <summary>Signs in and opens the dashboard from the main frame.</summary>
    Private Shared Function OpenDashboard() As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Dashboard.aspx")
        Return objClient
    End Function

    ''' <summary>The device drop-down's options, as "value:text".</summary>
    Private Shared Function DeviceOptions(ByVal objClient As SiteClient) As List(Of String)
        Dim strSelect As String = Regex.Match(objClient.Html, "<select[^>]*name=""ddlDevice""[^>]*>(.*?)</select>", RegexOptions.Singleline).Groups(1).Value
        Return Regex.Matches(strSelect, "<option[^>]*value=""([^""]*)""[^>]*>(.*?)</option>").Cast(Of Match)().Select(Function(m) m.Groups(1).Value & ":" & WebUtility.HtmlDecode(m.Groups(2).Value)).ToList()
    End Function

    ''' <summary>The rows of the punches grid, each as its cells' texts (code, name, code in device, punches).</summary>
    Private Shared Function GridRows(ByVal objClient As SiteClient) As List(Of String())
        Dim strTable As String = Regex.Match(objClient.Html, "<table class=""ob_grid"".*?</table>", RegexOptions.Singleline).Value
        Return Regex.Matches(strTable, "<tr[^>]*>(.*?)</tr>", RegexOptions.Singleline).Cast(Of Match)().Select(
            Function(objRow) Regex.Matches(objRow.Groups(1).Value, "<td[^>]*>(.*?)</td>", RegexOptions.Singleline).Cast(Of Match)().Select(
                Function(objCell) WebUtility.HtmlDecode(objCell.Groups(1).Value).Trim()).ToArray()).Where(Function(arrCells) arrCells.Length = 4).ToList()
    End Function

    Private Shared Function Punches(ByVal objClient As SiteClient, ByVal strCodeInDevice As String) As String
        Return GridRows(objClient).Single(Function(arrRow) arrRow(2) = strCodeInDevice)(3)
    End Function

#End Region

End Class
