Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The blacklisted logs (005 Manage/BlacklistedLogList.aspx): the punches of faces a device did not
''' know (kept as user "0") of the chosen days, and the filter applied through LoadingLogs.aspx.
''' </summary>
Public Class BlacklistedLogTests

    Private Const PagePath As String = "/Manage/BlacklistedLogList.aspx"

    <Fact>
    Public Sub List_ShowsTheBlacklistedPunchesOfTheChosenDays()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Dim dtDay As Date = Today.AddDays(If(Today.Day = 1, 1, -1))
        Dim dtToday As Date = AddPunch("0", Today)
        Dim dtOtherDay As Date = AddPunch("0", dtDay)
        Dim dtKnown As Date = AddPunch("4711", Today)

        objClient.Get(PagePath)
        Assert.True(Listed(objClient, dtToday))
        Assert.False(Listed(objClient, dtOtherDay))
        Assert.False(Listed(objClient, dtKnown))

        ' As the filter reopens the page (see the next test).
        objClient.Get(PagePath & "?Device=0&FromDay=" & dtDay.ToString("dd") & "&ToDay=" & dtDay.ToString("dd") & "&Month=" & dtDay.ToString("MM") & "&Year=" & dtDay.Year &
            "&SortBy=dl.LogDate&SortOrder=DESC&PageSize=50")
        Assert.False(Listed(objClient, dtToday))
        Assert.True(Listed(objClient, dtOtherDay))
        Assert.Equal("50", objClient.InputValue("txtPageSize"))
    End Sub

    <Fact>
    Public Sub Go_ReopensThePageWithTheFilter_ThroughLoadingLogs()
        Dim objClient As SiteClient = AdminPage(PagePath)

        objClient.PostBack("", "ddlFromDate", "01", "ddlToDate", "02", "ddlSortOrder", "DESC", "txtPageSize", "30", "btnGo", "Go")

        Assert.Equal("/Manage/LoadingLogs.aspx?Page=BlacklistedLogList.aspx{Device[0}FromDay[01}ToDay[02}Month[" & Today.ToString("MM") & "}Year[" & Today.Year &
            "}SortBy[dl.LogDate}SortOrder[DESC}PageSize[30", Uri.UnescapeDataString(objClient.Url.PathAndQuery))
    End Sub

    <Fact>
    Public Sub Go_RefusesAPageSizeBelowOneOrNoNumber()
        Dim objClient As SiteClient = AdminPage(PagePath)

        objClient.PostBack("", "txtPageSize", "0", "btnGo", "Go")
        Assert.Equal("Invalid Page Size", objClient.Text("lblError"))
        objClient.PostBack("", "txtPageSize", "ten", "btnGo", "Go")
        Assert.Equal("Invalid Page Size", objClient.Text("lblError"))
    End Sub

    <Fact>
    Public Sub Go_RefusesADayTheMonthLacks()
        Dim objClient As SiteClient = AdminPage(PagePath)

        objClient.PostBack("", "ddlMonth", "02", "ddlFromDate", "30", "ddlToDate", "30", "btnGo", "Go")

        Assert.Equal("Invalid Dates", objClient.Text("lblError"))
    End Sub

    ''' <summary>A punch of the device user at a time of the day no other test uses.</summary>
    Private Shared Function AddPunch(ByVal strUserId As String, ByVal dtDay As Date) As Date
        Dim objRandom As New Random
        Dim dtLogDate As Date = dtDay.Date.AddSeconds(objRandom.Next(0, 86400))
        Dim objError As New ErrorObj
        DeviceManagement.AddDeviceLogs(New DeviceLogs With {.DeviceId = 900000 + objRandom.Next(0, 99999), .DeviceEmpCode = strUserId, .LogDateInString = dtLogDate.ToString("yyyy-MM-dd HH:mm:ss")}, objError)
        Assert.Equal("", objError.Message)
        Return dtLogDate
    End Function

    Private Shared Function Listed(ByVal objClient As SiteClient, ByVal dtLogDate As Date) As Boolean
        Return GridRows(objClient).Any(Function(arrCells) CDate(arrCells(0)) = dtLogDate)
    End Function

End Class
