Imports System.Net
Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The punch lists of 010: the Covid-19 logs of a day (Manage/Covid19DeviceLogList.aspx, opened from
''' the Covid-19 dashboard's counts) and the device logs a page at a time (Manage/DeviceLogList1.aspx).
''' </summary>
Public Class DeviceLogPagesTests

#Region "Covid-19 logs"

    ''' <summary>
    ''' Normal: readings at or below the threshold of users with no approved reading above it that
    ''' day; High: the readings above it; anything else: the readings without a mask. The state and
    ''' verification codes are shown by name.
    ''' </summary>
    <Fact>
    Public Sub CovidLogs_ShowTheDaysNormalHighOrMasklessReadings()
        Dim dtDay As Date = #2023-02-01#.AddDays(New Random().Next(300))
        Dim strNormal As String = UniqueName("n"), strHigh As String = UniqueName("h"), strOnceHigh As String = UniqueName("o")
        Reading(strNormal, dtDay.AddHours(9), 36.5, True)
        Reading(strHigh, dtDay.AddHours(9), 39, False)
        Reading(strOnceHigh, dtDay.AddHours(9), 36.6, True)
        Reading(strOnceHigh, dtDay.AddHours(17), 38.5, True)

        Dim objClient As SiteClient = OpenCovidLogs(dtDay, "Normal", "38")
        Assert.Equal({strNormal}, Users(objClient, strNormal, strHigh, strOnceHigh))
        Dim arrRow As String() = GridRows(objClient.Html, "DG_DeviceLogRecords").Single(Function(arrCells) arrCells(0) = strNormal)
        Assert.Equal({RootPagesDevice().DeviceFName, "Check Out", "Face", "36.50", "-1"}, {arrRow(3), arrRow(5), arrRow(6), arrRow(7), arrRow(8)})

        objClient = OpenCovidLogs(dtDay, "High", "38")
        Assert.Equal({strHigh, strOnceHigh}, Users(objClient, strNormal, strHigh, strOnceHigh))
        objClient = OpenCovidLogs(dtDay, "Mask", "38")
        Assert.Equal({strHigh}, Users(objClient, strNormal, strHigh, strOnceHigh))
    End Sub

    ''' <summary>Go lists the registered users' readings (a user id) or the unregistered ones'; a threshold that is no number lists nothing.</summary>
    <Fact>
    Public Sub CovidLogs_GoFiltersByRegistration_AndAThresholdThatIsNoNumberListsNothing()
        Dim dtDay As Date = #2023-02-01#.AddDays(New Random().Next(300))
        Dim strUser As String = UniqueName("r")
        Reading(strUser, dtDay.AddHours(8), 37, True)
        Reading("0", dtDay.AddHours(8).AddMinutes(New Random().Next(500)), 37.2, True)

        Dim objClient As SiteClient = OpenCovidLogs(dtDay, "Normal", "38")
        objClient.PostBack("", "ddl_Users", "UnRegistered", "btnGo", "Go")
        Assert.Empty(Users(objClient, strUser))
        Assert.Contains(GridRows(objClient.Html, "DG_DeviceLogRecords"), Function(arrCells) arrCells(0) = "0")
        objClient.PostBack("", "ddl_Users", "Registered", "btnGo", "Go")
        Assert.Equal({strUser}, Users(objClient, strUser))
        Assert.DoesNotContain(GridRows(objClient.Html, "DG_DeviceLogRecords"), Function(arrCells) arrCells(0) = "0")

        objClient = OpenCovidLogs(dtDay, "Normal", "warm")
        Assert.Empty(Users(objClient, strUser))
    End Sub

#End Region

#Region "Device logs a page at a time"

    ''' <summary>The month's punches, latest first, a page of the chosen size, with the pager's numbers, Next and Prev.</summary>
    <Fact>
    Public Sub DeviceLogs_ShowTheMonthAPageAtATime()
        Dim dtMonth As Date = #2009-07-01#
        Dim strUser As String = UniqueName("pg")
        Dim arrTimes As List(Of Date) = Enumerable.Range(0, 23).Select(Function(n) dtMonth.AddDays(n).AddHours(8)).ToList()
        For Each dtPunch As Date In arrTimes
            Reading(strUser, dtPunch, 36, True)
        Next
        arrTimes.Reverse()
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Manage/DeviceLogList1.aspx")
        Assert.Equal(Today.Year.ToString(), objClient.InputValue("txtYear"))

        objClient.PostBack("", "ddlMonth", "7", "txtYear", "2009", "ddlPageSize", "10", "btnGo", "Go")
        Assert.Equal(arrTimes.Take(10).Select(Function(d) d.ToString("yyyy-MM-dd HH:mm:ss")), LogTimes(objClient))
        Assert.Equal({"First", "Prev", "1", "2", "3", "Next", "Last"}, Regex.Matches(objClient.Html, "<a[^>]*lnkPage[^>]*>([^<]*)</a>").Cast(Of Match)().Select(Function(m) m.Groups(1).Value))

        objClient.PostBack(PageLink(objClient, "3"))
        Assert.Equal(arrTimes.Skip(20).Select(Function(d) d.ToString("yyyy-MM-dd HH:mm:ss")), LogTimes(objClient))
        objClient.PostBack(PageLink(objClient, "Prev"))
        Assert.Equal(arrTimes.Skip(10).Take(10).Select(Function(d) d.ToString("yyyy-MM-dd HH:mm:ss")), LogTimes(objClient))
        Dim objOther As New SiteClient
        AdminMain(objOther)
        objOther.Get("/Manage/DeviceLogList1.aspx")
        objOther.PostBack("", "ddlMonth", "7", "txtYear", "2009", "ddlPageSize", "10", "btnGo", "Go")
        objClient.PostBack("ddlPageSize", "ddlPageSize", "25")
        Assert.Equal(23, LogTimes(objClient).Count)
        ' Another session's list keeps its own page size.
        objOther.PostBack(PageLink(objOther, "2"))
        Assert.Equal(arrTimes.Skip(10).Take(10).Select(Function(d) d.ToString("yyyy-MM-dd HH:mm:ss")), LogTimes(objOther))
    End Sub

    ''' <summary>With one device chosen, the pager counts that device's punches only.</summary>
    <Fact>
    Public Sub DeviceLogs_OfOneDevice_HaveThePagesOfItsPunches()
        Dim dtMonth As Date = #2009-08-01#
        For nDay As Integer = 0 To 22
            Reading(UniqueName("pd"), dtMonth.AddDays(nDay).AddHours(8), 36, True)
        Next
        Dim objError As New ErrorObj
        DeviceManagement.AddDeviceLogs(New DeviceLogs With {.DeviceId = TestDevice().DeviceId, .DeviceEmpCode = UniqueName("pd"), .LogDate = dtMonth.AddHours(9), .DeviceDirection = "in", .WorkCode = "0"}, objError)
        Assert.Equal("", objError.Message)
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Manage/DeviceLogList1.aspx")

        objClient.PostBack("", "drp_Devices", TestDevice().DeviceId.ToString(), "ddlMonth", "8", "txtYear", "2009", "ddlPageSize", "10", "btnGo", "Go")

        Assert.Equal({dtMonth.AddHours(9).ToString("yyyy-MM-dd HH:mm:ss")}, LogTimes(objClient))
        Assert.Equal({"First", "Prev", "1", "Next", "Last"}, Regex.Matches(objClient.Html, "<a[^>]*lnkPage[^>]*>([^<]*)</a>").Cast(Of Match)().Select(Function(m) m.Groups(1).Value))
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>A punch of the temperature device (check out, by face) with its reading, as the device sends them.</summary>
    Private Shared Sub Reading(ByVal strUserId As String, ByVal dtLogDate As Date, ByVal dblTemperature As Double, ByVal blnMaskOn As Boolean)
        Dim objError As New ErrorObj
        DeviceManagement.AddDeviceLogs(New DeviceLogs With {.DeviceId = RootPagesDevice().DeviceId, .DeviceEmpCode = strUserId, .LogDate = dtLogDate, .DeviceDirection = "out", .WorkCode = "0", .PunchDirectionId = 1, .VerifyMode = 15}, objError)
        Assert.Equal("", objError.Message)
        DatabaseConnection.ExecuteNonQuery("UPDATE DeviceLogs_" & dtLogDate.Month & "_" & dtLogDate.Year & " SET BodyTemperature=@BodyTemperature, IsMaskOn=@IsMaskOn WHERE DeviceId=@DeviceId AND UserId=@UserId AND LogDate=@LogDate",
            "@BodyTemperature", dblTemperature, "@IsMaskOn", blnMaskOn, "@DeviceId", RootPagesDevice().DeviceId, "@UserId", strUserId, "@LogDate", dtLogDate)
    End Sub

    ''' <summary>Main, the Covid-19 dashboard, then the list its counts open.</summary>
    Private Function OpenCovidLogs(ByVal dtDay As Date, ByVal strRecordsType As String, ByVal strMaxTemp As String) As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Covid19Dashboard.aspx")
        objClient.Get("/Manage/Covid19DeviceLogList.aspx?SelectedDate=" & dtDay.ToString("yyyy-MM-dd") & "&RecordsType=" & strRecordsType & "&MaxTemp=" & strMaxTemp)
        Assert.EndsWith("/Covid19DeviceLogList.aspx", objClient.Url.AbsolutePath)
        Return objClient
    End Function

    ''' <summary>Which of these users have rows in the Covid-19 grid, in its order.</summary>
    Private Function Users(ByVal objClient As SiteClient, ByVal ParamArray arrUsers As String()) As String()
        Return GridRows(objClient.Html, "DG_DeviceLogRecords").Select(Function(arrCells) arrCells(0)).Where(Function(strUser) arrUsers.Contains(strUser)).ToArray()
    End Function

    Private Function LogTimes(ByVal objClient As SiteClient) As List(Of String)
        Dim strTable As String = Regex.Match(objClient.Html, "<table[^>]*id=""Dg_DeviceLogs"".*?</table>", RegexOptions.Singleline).Value
        Return Regex.Matches(strTable, "<tr>\s*<td>([^<]*)</td><td>[^<]*</td><td>([^<]*)</td>", RegexOptions.Singleline).Cast(Of Match)().Select(Function(m) m.Groups(2).Value).ToList()
    End Function

    ''' <summary>The control the pager's link with this text posts back.</summary>
    Private Function PageLink(ByVal objClient As SiteClient, ByVal strText As String) As String
        Return Regex.Match(WebUtility.HtmlDecode(objClient.Html), "__doPostBack\('([^']*lnkPage)',''\)"">" & Regex.Escape(strText) & "<").Groups(1).Value
    End Function

#End Region

End Class
