Imports System.Net
Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>The device monitor Main opens first (013 WorkerPage): statistics, and the devices online or offline.</summary>
Public Class WorkerPageTests

    <Fact>
    Public Sub Statistics_CountEmployeesAndDevices()
        Ping(Now.AddMinutes(-6))
        Dim objClient As SiteClient = OpenWorkerPage()
        Dim intRegistered As Integer = CInt(objClient.Text("lblRegEmployees"))
        Dim intActive As Integer = CInt(objClient.Text("lblActiveEmployees"))
        Dim intInactiveDevices As Integer = CInt(objClient.Text("lblInActDevices"))
        Assert.Matches("^\d+$", objClient.Text("lblPrEmployees"))

        MakeEmployee(UniqueName("wrk"), "pass")
        Dim objLeft As Employee = MakeEmployee(UniqueName("left"), "pass")
        DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET Status='Resigned' WHERE EmployeeId=@EmployeeId", "@EmployeeId", objLeft.EmployeeId)
        Ping(Now)
        objClient.Get("/WorkerPage.aspx")
        Assert.Equal(intRegistered + 2, CInt(objClient.Text("lblRegEmployees")))
        Assert.Equal(intActive + 1, CInt(objClient.Text("lblActiveEmployees")))
        Assert.Equal(intInactiveDevices - 1, CInt(objClient.Text("lblInActDevices")))
    End Sub

    <Fact>
    Public Sub Devices_AreListedOnlineOrOffline_ByTheirLastPing_AndFilteredByLocationAndStatus()
        Ping(Now)
        Dim objClient As SiteClient = OpenWorkerPage()
        Assert.Contains(RootPagesDevice().DeviceLocation, LocationOptions(objClient))
        Assert.Equal("Online", DeviceStatus(objClient))

        objClient.Get("/WorkerPage.aspx?Location=" & RootPagesDevice().DeviceLocation & "&Status=Offline&Interval=60")
        Assert.Null(DeviceStatus(objClient))
        objClient.Get("/WorkerPage.aspx?Location=" & RootPagesDevice().DeviceLocation & "&Status=Online&Interval=60")
        Assert.Equal("Online", DeviceStatus(objClient))

        Ping(Now.AddMinutes(-6))
        objClient.Get("/WorkerPage.aspx?Location=" & RootPagesDevice().DeviceLocation & "&Status=Offline&Interval=60")
        Assert.Equal("Offline", DeviceStatus(objClient))
    End Sub

    <Fact>
    Public Sub Update_ReopensThePageWithTheFilters_AndAtLeastTenSeconds()
        Ping(Now)
        Dim objClient As SiteClient = OpenWorkerPage()
        objClient.PostBack("", "drp_Location", RootPagesDevice().DeviceLocation, "drp_Status", "Online", "txt_Interval", "3", "btnUpdate", "Update")

        Assert.Equal("?Location=" & RootPagesDevice().DeviceLocation & "&Status=Online&Interval=3", objClient.Url.Query)
        Assert.Equal("10", objClient.InputValue("txt_Interval"))
        Assert.Equal("Online", DeviceStatus(objClient))
        Assert.Equal(1, Regex.Matches(objClient.Html, "<span class=""(Online|Offline)"">").Count)

        objClient.Get("/WorkerPage.aspx?Interval=soon")
        Assert.Equal("30", objClient.InputValue("txt_Interval"))
    End Sub

    <Fact>
    Public Sub WorkerPage_WithoutASignIn_LogsOut()
        Dim objClient As New SiteClient
        objClient.Get("/WorkerPage.aspx")
        Assert.EndsWith("/LogOut.aspx", objClient.Url.AbsolutePath)
    End Sub

#Region "Helpers"

    Private Shared Sub Ping(ByVal dtWhen As Date)
        Dim objError As New ErrorObj
        DeviceManagement.UpdateDeviceLastPingBySerialNumber(RootPagesDevice().SerialNumber, dtWhen.ToString("yyyy-MM-dd HH:mm:ss"), objError)
        Assert.Equal("", objError.Message)
    End Sub

    ''' <summary>Signs in: Main opens the device monitor in its frame.</summary>
    Private Shared Function OpenWorkerPage() As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        Assert.Contains("src=""WorkerPage.aspx""", objClient.Html)
        objClient.Get("/WorkerPage.aspx")
        Return objClient
    End Function

    Private Shared Function LocationOptions(ByVal objClient As SiteClient) As List(Of String)
        Dim strSelect As String = Regex.Match(objClient.Html, "<select[^>]*name=""drp_Location""[^>]*>(.*?)</select>", RegexOptions.Singleline).Groups(1).Value
        Return Regex.Matches(strSelect, "<option[^>]*>(.*?)</option>").Cast(Of Match)().Select(Function(m) WebUtility.HtmlDecode(m.Groups(1).Value)).ToList()
    End Function

    ''' <summary>The status the grid shows for the device of these tests, Nothing when it is not listed.</summary>
    Private Shared Function DeviceStatus(ByVal objClient As SiteClient) As String
        Dim objRow As Match = Regex.Match(objClient.Html, "<tr[^>]*>((?:(?!</tr>).)*" & RootPagesDevice().SerialNumber & ".*?)</tr>", RegexOptions.Singleline)
        If Not objRow.Success Then Return Nothing
        Return Regex.Match(objRow.Groups(1).Value, "<span class=""\w+"">(\w+)</span>").Groups(1).Value
    End Function

#End Region

End Class
