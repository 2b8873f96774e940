Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>The device logs page (018, Manage/DeviceLogList.aspx): a month's punches of the devices, its filter and its Excel export.</summary>
Public Class DeviceLogListTests

    Private Const PagePath As String = "/Manage/DeviceLogList.aspx"

    ''' <summary>Today's punches of the login's companies' employees, with their attendance state and verify mode by name.</summary>
    <Fact>
    Public Sub List_ShowsTodaysPunches_WithTheStateAndVerifyModeNames()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("log"), "pass")
        Punch(objEmployee.DeviceCode, Today.AddHours(1), 1, 15)

        Dim objClient As SiteClient = OpenPage()

        Assert.Equal({objEmployee.EmployeeName, Today.AddHours(1).ToString("dd MMM yyyy HH:mm:ss"), TestDevice().DeviceSName, TestDevice().SerialNumber, "Check Out", "Face"},
            GridRow(objClient, objEmployee.DeviceCode).Skip(2).Take(6).ToArray())
    End Sub

    ''' <summary>Go sends the chosen filter through the loading page, which opens the list with it.</summary>
    <Fact>
    Public Sub Go_OpensTheListOfTheChosenDaysThroughTheLoadingPage()
        Dim dtDay As New Date(Today.Year - 1, 6, 10)
        Dim objEmployee As Employee = MakeEmployee(UniqueName("go"), "pass")
        Punch(objEmployee.DeviceCode, dtDay.AddHours(9), 0, 1)
        Dim objClient As SiteClient = OpenPage()
        Dim strDevice As String = TestDevice().DeviceId.ToString()

        objClient.PostBack("", "drp_Devices", strDevice, "ddlFromDate", "10", "ddlToDate", "10", "ddlMonth", "06", "ddlYear", dtDay.Year.ToString(), "txtPageSize", "20", "btnGo", "Go")

        Dim strTarget As String = "DeviceLogList.aspx?Device=" & strDevice & "&FromDay=10&ToDay=10&Month=06&Year=" & dtDay.Year & "&VerifyMode=0&SortBy=LogDate&SortOrder=ASC&PageSize=20"
        Assert.Equal("/Manage/LoadingLogs.aspx?Page=" & strTarget.Replace("?", "{").Replace("&", "}").Replace("=", "["), WebUtility.UrlDecode(objClient.Url.PathAndQuery))
        objClient.Get("/Manage/" & strTarget)
        Assert.Equal({objEmployee.EmployeeName, dtDay.AddHours(9).ToString("dd MMM yyyy HH:mm:ss")}, GridRow(objClient, objEmployee.DeviceCode).Skip(2).Take(2).ToArray())
    End Sub

    <Fact>
    Public Sub Export_SendsTheListAsATabSeparatedSheet()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("xls"), "pass")
        Punch(objEmployee.DeviceCode, Today.AddHours(2), 0, 4)
        Dim objClient As SiteClient = OpenPage()

        objClient.PostBack("", "btnExport", "Export")

        Assert.Equal("application/excel", objClient.ContentType)
        Dim arrLines As String() = Encoding.UTF8.GetString(objClient.Content).Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal("Download Date" & vbTab & "UserId" & vbTab & "User Name" & vbTab & "Log Date" & vbTab & "Device Name" & vbTab & "Serial Number" & vbTab & "Att State" & vbTab & "Verify Mode" & vbTab & "GPS", arrLines(0))
        Dim strRow As String = vbTab & objEmployee.DeviceCode & vbTab & objEmployee.EmployeeName & vbTab & Today.AddHours(2).ToString("dd MMM yyyy HH:mm:ss") & vbTab & TestDevice().DeviceSName & vbTab &
            TestDevice().SerialNumber & vbTab & "Check In" & vbTab & "Card" & vbTab & "0,0"
        Assert.Contains(arrLines, Function(strLine) strLine.EndsWith(strRow))
    End Sub

    <Fact>
    Public Sub Go_RefusesAnInvalidDate_AndAnInvalidPageSize()
        Dim objClient As SiteClient = OpenPage()
        objClient.PostBack("", "ddlFromDate", "30", "ddlMonth", "02", "btnGo", "Go")
        Assert.Equal("Invalid Dates", objClient.Text("lblError"))
        objClient.PostBack("", "ddlFromDate", "01", "txtPageSize", "0", "btnGo", "Go")
        Assert.Equal("Invalid Page Size", objClient.Text("lblError"))
    End Sub

    Private Function OpenPage() As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get(PagePath)
        Assert.EndsWith(PagePath, objClient.Url.AbsolutePath)
        Return objClient
    End Function

    ''' <summary>A punch on the tests' device as the background loop adds a device's (state code in C4, verify mode in C5).</summary>
    Private Sub Punch(ByVal strCodeInDevice As String, ByVal dtWhen As Date, ByVal intState As Integer, ByVal intVerifyMode As Integer)
        Dim objError As New ErrorObj
        DeviceManagement.AddDeviceLogs(New DeviceLogs With {.DeviceId = TestDevice().DeviceId, .DeviceEmpCode = strCodeInDevice, .LogDateInString = dtWhen.ToString("yyyy-MM-dd HH:mm:ss"),
            .DeviceDirection = "in", .DownloadDate = Now.ToString("yyyy-MM-dd HH:mm"), .WorkCode = "0", .PunchDirectionId = intState, .VerifyMode = intVerifyMode}, objError)
        Assert.Equal("", objError.Message)
    End Sub

    ''' <summary>The visible cells of the punch of the user: download date, user id, name, log date, device, serial number, state, verify mode.</summary>
    Private Function GridRow(ByVal objClient As SiteClient, ByVal strUserId As String) As String()
        Dim strTable As String = Regex.Match(objClient.Html, "<table class=""ob_grid"".*?</table>", RegexOptions.Singleline).Value
        Return Regex.Matches(strTable, "<tr[^>]*>(.*?)</tr>", RegexOptions.Singleline).Cast(Of Match)().Select(Function(objRow) Regex.Matches(objRow.Groups(1).Value, "<td[^>]*>(.*?)</td>", RegexOptions.Singleline).Cast(Of Match)().Select(Function(m) WebUtility.HtmlDecode(Regex.Replace(m.Groups(1).Value, "<[^>]+>", "")).Trim()).ToArray()).FirstOrDefault(Function(arrCells) arrCells.Length > 1 AndAlso arrCells(1) = strUserId)
    End Function

End Class
