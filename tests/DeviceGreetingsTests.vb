Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The device greetings (009 Manage/DeviceGreetings.aspx): the grid lists them, the flyout adds and
''' edits one (the grid's Insert), the grid's Delete removes one, and the menu's link sends the
''' personal greeting selected on to be assigned to employees.
''' </summary>
Public Class DeviceGreetingsTests

    Private Const PagePath As String = "/Manage/DeviceGreetings.aspx"
    Private Const Grid As String = "Dg_DeviceGreeting"

#Region "Jobs"

    <Fact>
    Public Sub List_ShowsTheGreetings()
        Dim objGreeting As DeviceGreeting = MakeGreeting("Public")
        Dim objClient As SiteClient = AdminPage(PagePath)
        Assert.Equal({TestDevice().DeviceFName, objGreeting.Content, "Public", "2030-01-02 08:15", "30"}, Cells(RowWith(objClient, objGreeting.Content)).Take(5))
    End Sub

    <Fact>
    Public Sub Add_SavesTheFormsGreeting()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Dim strContent As String = UniqueName("Happy birthday ")
        Save(objClient, "0", strContent, "13", "45")
        Assert.Equal("Device Greeting Added Successfully. ", GridMessage(objClient))
        Assert.Equal({TestDevice().DeviceFName, strContent, "Personal", "2030-03-13 09:30", "45"}, Cells(RowWith(objClient, strContent)).Take(5))
    End Sub

    <Fact>
    Public Sub Edit_SavesTheFormOverTheGreeting()
        Dim objGreeting As DeviceGreeting = MakeGreeting("Public")
        Dim objClient As SiteClient = AdminPage(PagePath)
        Dim strContent As String = UniqueName("Welcome ")
        Save(objClient, objGreeting.DeviceGreetingId.ToString(), strContent, "20", "10")
        Assert.Equal("Device Greeting Updated Successfully. ", GridMessage(objClient))
        Assert.Null(RowWith(objClient, objGreeting.Content))
        Assert.Equal({TestDevice().DeviceFName, strContent, "Personal", "2030-03-20 09:30", "10"}, Cells(RowWith(objClient, strContent)).Take(5))
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheGreetingOfTheRow()
        Dim objGreeting As DeviceGreeting = MakeGreeting("Public")
        Dim objClient As SiteClient = AdminPage(PagePath)
        Dim strRow As String = Regex.Match(RowWith(objClient, objGreeting.Content), "id=""greeting_(\d+)""").Groups(1).Value
        objClient.PostBack(Grid, "__EVENTARGUMENT", "Delete:" & strRow, "Hdn_DeviceGreetingId", objGreeting.DeviceGreetingId.ToString())
        Assert.Equal("Device Greeting Deleted Successfully. ", GridMessage(objClient))
        Assert.Null(RowWith(objClient, objGreeting.Content))
    End Sub

    ''' <summary>A personal greeting goes on to the assignment page with its device's serial number; a public one is refused.</summary>
    <Fact>
    Public Sub AssignToEmployees_SendsThePersonalGreetingOn()
        Dim objPublic As DeviceGreeting = MakeGreeting("Public")
        Dim objPersonal As DeviceGreeting = MakeGreeting("Personal")
        Dim objClient As SiteClient = AdminPage(PagePath)
        objClient.PostBack("A1", Grid & "$sel", RowIndex(objClient, objPublic.Content))
        Assert.Contains("alert('Only personal message can be assign to employees.')", objClient.Html)

        objClient.PostBack("A1", Grid & "$sel", RowIndex(objClient, objPersonal.Content))
        Assert.Equal("/Manage/AssignGreetingToEmployees.aspx", objClient.Url.AbsolutePath)
        Assert.Equal("?Content=" & objPersonal.Content.Replace(" ", "+") & "&SerialNumber=" & TestDevice().SerialNumber & "&ValidMinutes=30&StartTime=2030-01-02%2008:15", objClient.Url.Query)
    End Sub

#End Region

#Region "Rules"

    <Fact>
    Public Sub InvalidStartTime_OrMinutes_AreRefused()
        Dim objGreeting As DeviceGreeting = MakeGreeting("Public")
        Dim objClient As SiteClient = AdminPage(PagePath)
        Save(objClient, objGreeting.DeviceGreetingId.ToString(), "x", "31", "10", "2")
        Assert.Equal("Please enter valid Start Time.", GridMessage(objClient))
        Save(objClient, objGreeting.DeviceGreetingId.ToString(), "x", "13", "ten")
        Assert.Equal("Please enter Valid Minutes as a numeric value.", GridMessage(objClient))
        Assert.NotNull(RowWith(objClient, objGreeting.Content))
    End Sub

#End Region

#Region "Helpers"

    Private Function MakeGreeting(ByVal strType As String) As DeviceGreeting
        Dim objGreeting As New DeviceGreeting With {.DeviceId = TestDevice().DeviceId, .Content = UniqueName("Hello "), .GreetingType = strType, .StartTime = "2030-01-02 08:15", .ValidMinutes = 30}
        Dim objError As New ErrorObj
        DeviceGreetingManagement.AddDeviceGreeting(objGreeting, objError)
        Assert.Equal("", objError.Message)
        Return objGreeting
    End Function

    Private Function RowIndex(ByVal objClient As SiteClient, ByVal strContent As String) As String
        Return Regex.Match(RowWith(objClient, strContent), "name=""" & Grid & "\$sel"" value=""(\d+)""").Groups(1).Value
    End Function

    ''' <summary>The flyout's Save: a personal greeting on the test device, at 09:30 on the day of March 2030 (or the month) given.</summary>
    Private Sub Save(ByVal objClient As SiteClient, ByVal strId As String, ByVal strContent As String, ByVal strDay As String, ByVal strMinutes As String, Optional ByVal strMonth As String = "3")
        objClient.PostBack(Grid, "__EVENTARGUMENT", "Insert", "Hdn_DeviceGreetingId", strId, "drp_Device", TestDevice().DeviceId.ToString(), "txt_Content", strContent,
            "drp_GreetingType", "Personal", "drp_ToDateday", strDay, "drp_ToDatemonth", strMonth, "drp_ToDateYear", "2030", "msktxt_HHBeginTime", "09", "msktxt_mmBeginTime", "30", "txt_ValidMins", strMinutes)
    End Sub

#End Region

End Class
