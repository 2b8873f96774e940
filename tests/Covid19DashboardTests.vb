Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>The Covid-19 dashboard (013): the day's normal and high temperature and no-mask counts of the temperature devices.</summary>
Public Class Covid19DashboardTests

    <Fact>
    Public Sub FirstLoad_CountsTodaysReadings()
        Dim objClient As SiteClient = OpenCovid19Dashboard()
        Dim arrBefore As Integer() = Counts(objClient)
        Assert.Equal(Today.ToString("yyyy-MM-dd"), objClient.InputValue("Hidden_Date"))
        Assert.Equal("38", objClient.InputValue("txt_NormalTemp"))

        Reading(UniqueName("cov"), Today.AddHours(9), 36.6, True)
        Reading(UniqueName("cov"), Today.AddHours(9.5), 38.4, False)
        objClient.Get("/Covid19Dashboard.aspx")
        Assert.Equal({arrBefore(0) + 1, arrBefore(1) + 1, arrBefore(2) + 1}, Counts(objClient))
    End Sub

    ''' <summary>
    ''' At the chosen threshold, a user with an approved reading above it that day has no normal
    ''' readings; punches of other devices are not counted.
    ''' </summary>
    <Fact>
    Public Sub Refresh_RecountsForTheChosenDateAndThreshold()
        Dim dtDay As New Date(2023, 2, 14)
        Reading(UniqueName("cov"), dtDay.AddHours(8), 36.5, True)
        Reading(UniqueName("cov"), dtDay.AddHours(8), 37.5, False)
        Dim strFever As String = UniqueName("cov")
        Reading(strFever, dtDay.AddHours(9), 36.8, True)
        Reading(strFever, dtDay.AddHours(18), 37.8, True)
        Dim objError As New ErrorObj
        DeviceManagement.AddDeviceLogs(New DeviceLogs With {.DeviceId = RootPagesDevice().DeviceId + 1000, .DeviceEmpCode = strFever, .LogDate = dtDay.AddHours(10), .DeviceDirection = "in", .WorkCode = "0"}, objError)
        Assert.Equal("", objError.Message)

        Dim objClient As SiteClient = OpenCovid19Dashboard()
        objClient.PostBack("", "Drp_DateYYYY", "2023", "Drp_DateMM", "2", "Drp_DateDD", "14", "txt_NormalTemp", "37", "btn_Refresh", "Refresh")
        Assert.Equal("", objClient.Text("lblError"))
        Assert.Equal({1, 2, 1}, Counts(objClient))
        Assert.Equal("2023-02-14", objClient.InputValue("Hidden_Date"))

        objClient.PostBack("", "txt_NormalTemp", "38", "btn_Refresh", "Refresh")
        Assert.Equal({4, 0, 1}, Counts(objClient))
    End Sub

    <Fact>
    Public Sub Refresh_WithAThresholdThatIsNoNumber_SaysSo_AndPutsBack38_ButTakesADecimalOne()
        Dim dtDay As New Date(2023, 3, 14)
        Reading(UniqueName("cov"), dtDay.AddHours(8), 37.2, True)
        Reading(UniqueName("cov"), dtDay.AddHours(8), 37.8, True)
        Dim objClient As SiteClient = OpenCovid19Dashboard()
        objClient.PostBack("", "Drp_DateYYYY", "2023", "Drp_DateMM", "3", "Drp_DateDD", "14", "txt_NormalTemp", "37.5", "btn_Refresh", "Refresh")
        Assert.Equal("", objClient.Text("lblError"))
        Assert.Equal({1, 1, 0}, Counts(objClient))
        Assert.Equal("37.5", objClient.InputValue("txt_NormalTemp"))

        objClient.PostBack("", "txt_NormalTemp", "warm", "btn_Refresh", "Refresh")
        Assert.Equal("Please enter valid temperature value as input.", objClient.Text("lblError"))
        Assert.Equal("38", objClient.InputValue("txt_NormalTemp"))
    End Sub

#Region "Helpers"

    Private Shared Function OpenCovid19Dashboard() As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Covid19Dashboard.aspx")
        Return objClient
    End Function

    ''' <summary>A punch of the temperature device with its reading, as the device sends them.</summary>
    Private Shared Sub Reading(ByVal strUserId As String, ByVal dtLogDate As Date, ByVal dblTemperature As Double, ByVal blnMaskOn As Boolean)
        Dim objError As New ErrorObj
        DeviceManagement.AddDeviceLogs(New DeviceLogs With {.DeviceId = RootPagesDevice().DeviceId, .DeviceEmpCode = strUserId, .LogDate = dtLogDate, .DeviceDirection = "in", .WorkCode = "0"}, objError)
        Assert.Equal("", objError.Message)
        ' The reading comes with the device's punch through the background loop; here it is set on the punch stored.
        DatabaseConnection.ExecuteNonQuery("UPDATE DeviceLogs_" & dtLogDate.Month & "_" & dtLogDate.Year & " SET BodyTemperature=@BodyTemperature, IsMaskOn=@IsMaskOn WHERE DeviceId=@DeviceId AND UserId=@UserId AND LogDate=@LogDate",
            "@BodyTemperature", dblTemperature, "@IsMaskOn", blnMaskOn, "@DeviceId", RootPagesDevice().DeviceId, "@UserId", strUserId, "@LogDate", dtLogDate)
    End Sub

    ''' <summary>The normal, high temperature and without-mask counts shown.</summary>
    Private Shared Function Counts(ByVal objClient As SiteClient) As Integer()
        Return {CInt(objClient.Text("anchor_NormalTempCount")), CInt(objClient.Text("anchor_HighTempCount")), CInt(objClient.Text("anchor_WithoutMaskCount"))}
    End Function

#End Region

End Class
