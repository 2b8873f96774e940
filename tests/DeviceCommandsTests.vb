Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The device commands queue (009 Manage/DeviceCommands.aspx), by device and creation date, where one
''' command or the selected ones are deleted; and the operation logs the devices sent
''' (Manage/DeviceOperationLogs.aspx), by device.
''' </summary>
Public Class DeviceCommandsTests
    Implements IDisposable

    Private Const CommandsPath As String = "/Manage/DeviceCommands.aspx"
    Private Const LogsPath As String = "/Manage/DeviceOperationLogs.aspx"
    Private Const Grid As String = "Dg_DeviceCommands"
    Private ReadOnly arrPins As New List(Of String)

#Region "Commands"

    ''' <summary>Today's commands show; one created yesterday shows once the From date goes back to it.</summary>
    <Fact>
    Public Sub Commands_ListTheQueue_ByDeviceAndCreationDate()
        Dim strToday As String = QueueCommand(Now)
        Dim strYesterday As String = QueueCommand(Now.AddDays(-1))
        Dim objOther As Device = RootPagesDevice()
        Dim objClient As SiteClient = AdminPage(CommandsPath)
        Assert.Equal({TestDevice().DeviceFName, TestDevice().SerialNumber, strToday, "Test", "Pending"}, Cells(RowWith(objClient, strToday)).Where(Function(s, i) i <> 4).Take(5))
        Assert.Null(RowWith(objClient, strYesterday))

        Dim dtFrom As Date = Today.AddDays(-1)
        objClient.PostBack("drp_Devices", "drp_Devices", TestDevice().DeviceId.ToString(), "Drp_FromDateDD", dtFrom.Day.ToString(), "Drp_FromDateMM", dtFrom.Month.ToString(), "Drp_FromDateYYYY", dtFrom.Year.ToString())
        Assert.NotNull(RowWith(objClient, strToday))
        Assert.NotNull(RowWith(objClient, strYesterday))
        objClient.PostBack("drp_Devices", "drp_Devices", objOther.DeviceId.ToString())
        Assert.Contains(objOther.DeviceFName, objClient.Html)
        Assert.Null(RowWith(objClient, strToday))
    End Sub

    <Fact>
    Public Sub Commands_DeleteRemovesTheCommandOfTheRow()
        Dim strTitle As String = QueueCommand(Now)
        Dim objClient As SiteClient = AdminPage(CommandsPath)
        Dim strRow As String = Text.RegularExpressions.Regex.Match(RowWith(objClient, strTitle), "id=""command_(\d+)""").Groups(1).Value
        objClient.PostBack(Grid, "__EVENTARGUMENT", "Delete:" & strRow, "Hdn_DeviceCommandId", DataOf(objClient, "command_" & strRow, "id"))
        Assert.Equal("Device Command Deleted Successfully. ", GridMessage(objClient))
        Assert.Null(RowWith(objClient, strTitle))
    End Sub

    <Fact>
    Public Sub Commands_DeleteSelectedRemovesTheCheckedCommands()
        Dim strFirst As String = QueueCommand(Now)
        Dim strSecond As String = QueueCommand(Now)
        Dim objClient As SiteClient = AdminPage(CommandsPath)
        objClient.PostBack("", "btn_SelectedRecord", "Delete Selected")
        Assert.Contains("alert('No Commands Selected. ')", objClient.Html)

        Dim strRow As String = Text.RegularExpressions.Regex.Match(RowWith(objClient, strFirst), "id=""command_(\d+)""").Groups(1).Value
        objClient.PostBack("", Grid & "$sel", strRow, "btn_SelectedRecord", "Delete Selected")
        Assert.Contains("alert('Device Command Deleted Successfully. ')", objClient.Html)
        Assert.Null(RowWith(objClient, strFirst))
        Assert.NotNull(RowWith(objClient, strSecond))
    End Sub

    <Fact>
    Public Sub Commands_NeedTheDeviceManagementPermission()
        Dim objClient As SiteClient = UserMain(75)
        objClient.Get(CommandsPath)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)
        objClient = UserMain(76)
        objClient.Get(CommandsPath)
        Assert.EndsWith(CommandsPath, objClient.Url.AbsolutePath)
    End Sub

#End Region

#Region "Operation logs"

    ''' <summary>All devices' logs, or one device's when it is chosen.</summary>
    <Fact>
    Public Sub OperationLogs_ListTheLogs_OfTheDeviceChosen()
        Dim strType As String = OperationLog()
        Dim objOther As Device = RootPagesDevice()
        Dim objClient As SiteClient = AdminPage(LogsPath)
        Assert.Equal({TestDevice().DeviceFName, TestDevice().SerialNumber, strType}, Cells(RowWith(objClient, ">" & strType & "<")).Take(3))
        objClient.PostBack("drp_Devices", "drp_Devices", objOther.DeviceId.ToString())
        Assert.Contains(objOther.DeviceFName, objClient.Html)
        Assert.Null(RowWith(objClient, ">" & strType & "<"))
        objClient.PostBack("drp_Devices", "drp_Devices", TestDevice().DeviceId.ToString())
        Assert.NotNull(RowWith(objClient, ">" & strType & "<"))
    End Sub

    <Fact>
    Public Sub OperationLogs_GoOpensThePageForTheDeviceChosen()
        Dim strType As String = OperationLog()
        Dim objClient As SiteClient = AdminPage(LogsPath)
        objClient.PostBack("", "drp_Devices", TestDevice().DeviceId.ToString(), "btnUpdate", "Go")
        Assert.Equal(LogsPath & "?Device=" & TestDevice().DeviceId, objClient.Url.PathAndQuery)
        Assert.Equal(TestDevice().DeviceId.ToString(), SelectedOption(objClient, "drp_Devices"))
        Assert.NotNull(RowWith(objClient, ">" & strType & "<"))
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>A command queued for the test device (about a pin of its own), created then; returns its title.</summary>
    Private Function QueueCommand(ByVal dtCreated As Date) As String
        arrPins.Add(UniqueName("9"))
        Dim objCommand As New DeviceCommand With {.Title = UniqueName("Check "), .Type = "Test", .DeviceCommand = "C:1:DATA QUERY USERINFO PIN=" & arrPins.Last() & vbLf}
        Dim objError As New ErrorObj
        DeviceManagement.AddDeviceCommand(TestDevice().SerialNumber, objCommand, dtCreated.ToString("yyyy-MM-dd HH:mm"), "1900-01-01", objError, 0, "")
        Assert.Equal("", objError.Message)
        Return objCommand.Title
    End Function

    ''' <summary>An operation log of the test device, as the loop stores one; returns its (unique) type.</summary>
    Private Function OperationLog() As String
        Dim intType As Integer = New Random().Next(100000, 999999)
        Dim objError As New ErrorObj
        ServiceManagement.AddDeviceOperationLogs(intType, Now.ToString("yyyy-MM-dd HH:mm:ss"), TestDevice().SerialNumber, objError, "", "")
        Assert.Equal("", objError.Message)
        Return intType.ToString()
    End Function

    ''' <summary>The commands left on the shared device are removed, as other tests read its queue.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        arrPins.ForEach(AddressOf DeleteQueuedCommands)
    End Sub

#End Region

End Class
