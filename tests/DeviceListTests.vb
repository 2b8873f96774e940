Imports System.Data
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The device list (010 Manage_DeviceList, Manage/Devices.aspx): the devices by location and type,
''' their add, edit and delete (the grid's flyout form), the Excel export, and the commands queued
''' for the selected (or all listed) devices. The tests act on the shared push device (selected in
''' the grid) and, for "all devices", on the temperature device alone at its location; the commands
''' they queue are taken off the queue again, so the device endpoints' tests find it as they left it.
''' </summary>
Public Class DeviceListTests

    Private Const PagePath As String = "/Manage/Devices.aspx"
    Private Const Grid As String = "grid_Devices"

#Region "Jobs: list, filter, add, edit, delete, export"

    <Fact>
    Public Sub List_ShowsTheDevicesOfTheLocationAndType()
        Dim objClient As SiteClient = OpenPage("?Location=" & Uri.EscapeDataString(RootPagesDevice().DeviceLocation) & "&Type=FaceTMP")
        Assert.Equal({RootPagesDevice().SerialNumber}, Serials(objClient))
        Assert.Contains("<option value=""Enroll User Face Ex"">", objClient.Html)

        objClient = OpenPage("")
        Assert.Contains(TestDevice().SerialNumber, Serials(objClient))
        Assert.DoesNotContain(RootPagesDevice().SerialNumber, Serials(objClient))
        objClient.PostBack("drp_FilterLocation", "drp_FilterLocation", RootPagesDevice().DeviceLocation)
        Assert.Empty(Serials(objClient))

        objClient = OpenPage("?Type=MUAI")
        Assert.Contains("<option value=""Get All Users"">", objClient.Html)
        Assert.DoesNotContain("<option value=""Unlock Door"">", objClient.Html)
    End Sub

    <Fact>
    Public Sub Apply_AndAChangedType_ReopenTheListWithTheFilter()
        Dim objClient As SiteClient = OpenPage("")
        objClient.PostBack("", "ddlSortBy", "SerialNumber", "txtPageSize", "2", "btnUpdate", "Apply")
        Assert.Equal("?Location=All&Type=&SortBy=SerialNumber&PageSize=2", objClient.Url.Query)
        Assert.Equal("2", objClient.InputValue("txtPageSize"))
        Assert.True(Serials(objClient).Count <= 2)

        objClient.PostBack("drp_FilterDeviceType", "drp_FilterDeviceType", "FaceTMP")
        Assert.Equal("?Location=All&Type=FaceTMP&SortBy=SerialNumber&PageSize=2", objClient.Url.Query)
        Assert.Contains(RootPagesDevice().SerialNumber, Serials(objClient))
    End Sub

    <Fact>
    Public Sub Add_SavesTheFormAsANewDevice()
        Dim strSerial As String = UniqueName("NEW")
        Dim objClient As SiteClient = OpenPage("")
        Try
            Save(objClient, "0", strSerial, "Out Device")

            Assert.Equal("Device Added Successfully", GridMessage(objClient.Html))
            Dim drDevice As DataRow = Stored(strSerial)
            Assert.Equal({"Front door", strSerial, "out", "Tcp/IP", "10.0.0.9", "Lobby", "+330", "Canteen", "0", "1"},
                {"DeviceFName", "DeviceSName", "DeviceDirection", "ConnectionType", "IpAddress", "DeviceLocation", "TimeZone", "DeviceType", "CommKey", "RecordStatus"}.Select(Function(strColumn) drDevice(strColumn).ToString()))
            Assert.Contains(strSerial, Serials(objClient))
            Assert.Equal("Success.", LastAudit("Add Device " & strSerial))
        Finally
            Remove(strSerial)
        End Try
    End Sub

    ''' <summary>The row's Edit opens the form with the device's values: OpenDevice fills the device type and the Mobile time zone too (else the save writes Attendance and "+" over them).</summary>
    <Fact>
    Public Sub Edit_SavesTheFormOverTheDevice()
        Dim strSerial As String = UniqueName("EDIT")
        Dim intId As Integer = MakeDevice(strSerial)
        Try
            Dim objClient As SiteClient = OpenPage("")
            Dim strOpen As String = Regex.Match(objClient.Html, "function OpenDevice.*?Flyout1\.Open", RegexOptions.Singleline).Value
            Assert.All({"'rbtn_DeviceType'", "'drp_MobileTimeZone'", "'txt_MobileTimeZone'"}, Sub(strField) Assert.Contains(strField, strOpen))
            Save(objClient, intId.ToString(), strSerial, "Alternate In/Out Device")

            Assert.Equal("Device Updated Successfully", GridMessage(objClient.Html))
            Assert.Equal({"altinout", "Front door", "Lobby"}, {"DeviceDirection", "DeviceFName", "DeviceLocation"}.Select(Function(strColumn) Stored(strSerial)(strColumn).ToString()))
            Assert.Equal(1, DatabaseConnection.GetDataTable("SELECT DeviceId FROM Devices WHERE SerialNumber=@Serial", "@Serial", strSerial).Rows.Count)
        Finally
            Remove(strSerial)
        End Try
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheDeviceOfTheRow()
        Dim strSerial As String = UniqueName("DEL")
        Dim intId As Integer = MakeDevice(strSerial)
        Try
            Dim objClient As SiteClient = OpenPage("")
            objClient.PostBack(Grid, "__EVENTARGUMENT", "Delete:" & Row(objClient, strSerial), "Hdn_DeviceId", intId.ToString(), "Hdn_DeviceName", strSerial)

            Assert.Equal("Device deleted successfully.", GridMessage(objClient.Html))
            Assert.DoesNotContain(strSerial, Serials(objClient))
            Assert.Equal("0", Stored(strSerial)("RecordStatus").ToString())
            Assert.Equal("Success.", LastAudit("Delete Device " & strSerial))
        Finally
            Remove(strSerial)
        End Try
    End Sub

    ''' <summary>The export lists the devices shown, tab-separated, the latest ping first, each online when it pinged in the last 5 minutes.</summary>
    <Fact>
    Public Sub ExportToExcel_WritesTheListedDevicesWithTheirStatus()
        Dim objError As New ErrorObj
        DeviceManagement.UpdateDeviceLastPingBySerialNumber(RootPagesDevice().SerialNumber, Now.ToString("yyyy-MM-dd HH:mm:ss"), objError)
        Dim objClient As SiteClient = OpenPage("?Location=" & Uri.EscapeDataString(RootPagesDevice().DeviceLocation) & "&Type=FaceTMP")

        objClient.PostBack("", "btnExportToExcel", "Export to Excel")

        Assert.Equal("application/excel", objClient.ContentType)
        Dim arrLines As String() = Encoding.UTF8.GetString(objClient.Content).Split(CChar(vbLf))
        Assert.Equal("DeviceSName" & vbTab & "SerialNumber" & vbTab & "DeviceDirection" & vbTab & "TransactionStamp" & vbTab & "OPStamp" & vbTab & "TimeZone" & vbTab & "DeviceLocation" & vbTab & "LastPing" & vbTab & "Status", arrLines(0))
        Dim arrCells As String() = arrLines(1).Split(CChar(vbTab))
        Assert.Equal({RootPagesDevice().DeviceSName, RootPagesDevice().SerialNumber, RootPagesDevice().DeviceLocation, "online"}, {arrCells(0), arrCells(1), arrCells(6), arrCells(8)})
    End Sub

#End Region

#Region "Jobs: commands"

    ''' <summary>The common window's OK queues the chosen command for the selected device (and resets a stamp where it says so).</summary>
    <Theory>
    <InlineData("Clear Logs From Device", "Clear Logs", "C:UniqueId:CLEAR LOG\n", "")>
    <InlineData("Reset Transaction Stamp", "Reset Transaction Stamp", "C:UniqueId:CHECK\n", "TransactionStamp")>
    <InlineData("Reset OpStamp", "Reset OpStamp", "C:UniqueId:CHECK\n", "OPStamp")>
    <InlineData("Reset AttPhoto Stamp", "Reset AttPhoto Stamp", "C:UniqueId:CHECK\n", "PhotoStamp")>
    <InlineData("Restart Device", "REBOOT", "C:UniqueId:REBOOT\n", "")>
    <InlineData("Unlock Door", "Unlock Door", "C:UniqueId:AC_UNLOCK\n", "")>
    <InlineData("Get All Users", "GETALLUSERS", "", "")>
    <InlineData("Delete All Users", "DELETEALLUSERS", "", "")>
    <InlineData("Delete All Logs", "DELETEALLLOGS", "", "")>
    Public Sub Command_IsQueuedForTheSelectedDevice(ByVal strCommand As String, ByVal strType As String, ByVal strText As String, ByVal strStamp As String)
        If strStamp <> "" Then
            DatabaseConnection.ExecuteNonQuery("UPDATE Devices SET " & strStamp & "='9999' WHERE DeviceId=@Id", "@Id", TestDevice().DeviceId)
        End If
        Dim objClient As SiteClient = OpenPage("")
        Dim intLast As Integer = LastCommandId()

        objClient.PostBack("", Grid & "$sel", Row(objClient, TestDevice().SerialNumber).ToString(), "hidSelectedCommand", strCommand, "chkSelected", "on", "btnOk", "OK")

        Assert.Equal("Command Added Succesfully.", Alert(objClient))
        Assert.Equal({strType & "|" & strText.Replace("\n", vbLf)}, TakeCommands(intLast, TestDevice()))
        If strStamp <> "" Then
            Assert.Equal("0", Stored(TestDevice().SerialNumber)(strStamp).ToString())
        End If
    End Sub

    ''' <summary>The users' commands go to their pages with the selected devices' lists (each item followed by a comma).</summary>
    <Theory>
    <InlineData("Upload Users To Device", "/Manage/UploadUsersToDevice.aspx", "&DeviceFaceType=,&MasterId=0,")>
    <InlineData("Delete Users From Device", "/Manage/DeleteUsersFromDevice.aspx", "&MasterId=0,&DeviceFaceType=,")>
    <InlineData("Block Users From Device", "/Manage/BlockUnBlockUsersFromDevice.aspx", "&CommandType=Block&MasterId=0,")>
    <InlineData("UnBlock Users From Device", "/Manage/BlockUnBlockUsersFromDevice.aspx", "&CommandType=UnBlock&MasterId=0,")>
    Public Sub UsersCommand_OpensItsPageForTheSelectedDevices(ByVal strCommand As String, ByVal strPage As String, ByVal strQueryEnd As String)
        Dim objClient As SiteClient = OpenPage("")
        Dim objDevice As Device = TestDevice()

        objClient.PostBack("", Grid & "$sel", Row(objClient, objDevice.SerialNumber).ToString(), "hidSelectedCommand", strCommand, "chkSelected", "on", "btnOk", "OK")

        Assert.EndsWith(strPage, objClient.Url.AbsolutePath)
        Assert.Equal("?DeviceId=" & objDevice.DeviceId & ",&SerialNumber=" & objDevice.SerialNumber & ",&DeviceName=" & objDevice.DeviceSName & "," & strQueryEnd, WebUtility.UrlDecode(objClient.Url.Query))
    End Sub

    ''' <summary>The settings' window queues the new value of the setting for the selected device; a new IP address is also stored.</summary>
    <Theory>
    <InlineData("Ip Address", "Change IpAddress", "IPAddress=10.1.2.3")>
    <InlineData("SubnetMask", "Change SubNetMask", "NetMask=10.1.2.3")>
    <InlineData("GateWay", "Change GateWay", "GATEIPAddress=10.1.2.3")>
    <InlineData("Card Key", "Change CardKey", "CardKey=10.1.2.3")>
    <InlineData("WebServerIP", "Change WebServerIP", "ICLOCKSVRURL=10.1.2.3")>
    <InlineData("WebServerPort", "Change WebServerPort", "IclockSvrPort=10.1.2.3")>
    Public Sub ChangeSetting_IsQueuedForTheSelectedDevice(ByVal strSetting As String, ByVal strType As String, ByVal strOption As String)
        Dim objClient As SiteClient = OpenPage("")
        Dim intLast As Integer = LastCommandId()

        objClient.PostBack("", Grid & "$sel", Row(objClient, TestDevice().SerialNumber).ToString(), "hdn_DeviceComm", strSetting, "chkSelected1", "on",
            "txt_ChangeIpAddress", "10.1.2.3" & vbLf, "btn_SaveChange", "Save")

        Assert.Equal("Command Added Succesfully.", Alert(objClient))
        Assert.Equal({strType & "|C:UniqueId:SET OPTION " & strOption & vbLf}, TakeCommands(intLast, TestDevice()))
        If strSetting = "Ip Address" Then
            Assert.Equal("10.1.2.3", Stored(TestDevice().SerialNumber)("IpAddress").ToString())
        End If
    End Sub

    <Fact>
    Public Sub EnrollFingerprint_IsQueuedForTheOneSelectedDevice()
        Dim objClient As SiteClient = OpenPage("")
        Dim intLast As Integer = LastCommandId()

        objClient.PostBack("", Grid & "$sel", Row(objClient, TestDevice().SerialNumber).ToString(), "hidSelectedCommand", "Enroll User FP",
            "txtDeviceCode", "4711", "txtFingerId", "6", "chkOverwrite", "on", "btnEnrollOk", "OK")

        Assert.Equal("Command Added Succesfully.", Alert(objClient))
        Assert.Equal({"Enroll User|C:UniqueId:ENROLL_FP PIN=4711" & vbTab & "FID=6" & vbTab & "RETRY=2" & vbTab & "OVERWRITE=1" & vbLf}, TakeCommands(intLast, TestDevice()))
    End Sub

    <Theory>
    <InlineData("Enroll User Face", "C:UniqueId:ENROLL_FP PIN=4711\tFID=111\tRETRY=1\tOVERWRITE=0\n")>
    <InlineData("Enroll User Face Ex", "C:UniqueId:ENROLL_BIO\tTYPE=9\tNO=0\tPIN=4711\tRETRY=3\tOVERWRITE=1\n")>
    Public Sub EnrollFace_IsQueuedForTheOneSelectedDevice(ByVal strCommand As String, ByVal strText As String)
        Dim objClient As SiteClient = OpenPage("")
        Dim intLast As Integer = LastCommandId()

        objClient.PostBack("", Grid & "$sel", Row(objClient, TestDevice().SerialNumber).ToString(), "hidSelectedCommand", strCommand,
            "txtEnrollFaceDeviceCode", "4711", "btnEnrollUserFaceOK", "OK")

        Assert.Equal("Command Added Succesfully.", Alert(objClient))
        Assert.Equal({"Enroll User Face|" & strText.Replace("\t", vbTab).Replace("\n", vbLf)}, TakeCommands(intLast, TestDevice()))
    End Sub

    <Fact>
    Public Sub GetAttendanceLog_IsQueuedForTheTimeRange()
        Dim objClient As SiteClient = OpenPage("")
        Dim intLast As Integer = LastCommandId()

        objClient.PostBack("", Grid & "$sel", Row(objClient, TestDevice().SerialNumber).ToString(), "chkAttLogSelected", "on",
            "txt_FromDateTime", "2024-03-01", "txt_ToDateTime", "2024-03-02 18:30", "btn_GetAttLog", "OK")

        Assert.Equal("Command Added Succesfully.", Alert(objClient))
        Assert.Equal({"Get AttLog By Datetime|C:UniqueId:DATA QUERY ATTLOG StartTime=2024-03-01 00:00:00" & vbTab & "EndTime=2024-03-02 18:30:00" & vbLf}, TakeCommands(intLast, TestDevice()))
    End Sub

    <Fact>
    Public Sub ResetLog_QueuesTheLogStampFromTheDate()
        Dim objClient As SiteClient = OpenPage("")
        Dim intLast As Integer = LastCommandId()

        objClient.PostBack("", Grid & "$sel", Row(objClient, TestDevice().SerialNumber).ToString(), "chkSelected2", "on", "txt_Date", "2024-03-05", "btnResetLogOK", "OK")

        Assert.Equal("Command Added Succesfully.", Alert(objClient))
        Assert.Equal({"RESETLOGSTAMP|2024-03-05;"}, TakeCommands(intLast, TestDevice()))
    End Sub

    ''' <summary>The quick links act on the selected devices with the older handlers (Clear Admin Privilege: the first selected, no command text).</summary>
    <Theory>
    <InlineData("btn_ClearLogsFromDevice", "Clear Logs|C:UniqueId:CLEAR LOG\n")>
    <InlineData("btn_ResetTransactionStamp", "Reset Transaction Stamp|C:UniqueId:CHECK\n")>
    <InlineData("btn_ResetOpStamp", "Reset OpStamp|C:UniqueId:CHECK\n")>
    <InlineData("btn_RestartDevice", "REBOOT|C:UniqueId:REBOOT\n")>
    <InlineData("btn_ClearAdminPrivilege", "Clear Admin Privilege|")>
    Public Sub QuickLink_QueuesItsCommandForTheSelectedDevices(ByVal strLink As String, ByVal strCommand As String)
        Dim objClient As SiteClient = OpenPage("")
        Dim intLast As Integer = LastCommandId()

        objClient.PostBack(strLink, Grid & "$sel", Row(objClient, TestDevice().SerialNumber).ToString())

        Assert.Equal("Command Added Succesfully.", Alert(objClient))
        Assert.Equal({strCommand.Replace("\n", vbLf)}, TakeCommands(intLast, TestDevice()))
    End Sub

    ''' <summary>The Upload Users link goes the Command list's way (its script names the command and ticks "Selected devices"), with the device face types the upload page needs.</summary>
    <Fact>
    Public Sub UploadUsersLink_OpensTheUploadPageForTheSelectedDevices()
        Dim objClient As SiteClient = OpenPage("")
        objClient.PostBack("A1", Grid & "$sel", Row(objClient, TestDevice().SerialNumber).ToString(), "hidSelectedCommand", "Upload Users To Device", "chkSelected", "on")
        Assert.EndsWith("/Manage/UploadUsersToDevice.aspx", objClient.Url.AbsolutePath)
        Assert.Equal("?DeviceId=" & TestDevice().DeviceId & ",&SerialNumber=" & TestDevice().SerialNumber & ",&DeviceName=" & TestDevice().DeviceSName & ",&DeviceFaceType=,&MasterId=0,", WebUtility.UrlDecode(objClient.Url.Query))
        Assert.Contains("<h3>Upload Users To Device</h3>", objClient.Html)
    End Sub

    ''' <summary>Cancel clears the grid's selection (a selection otherwise stays ticked across postbacks).</summary>
    <Fact>
    Public Sub Cancel_ClearsTheSelection()
        Dim objClient As SiteClient = OpenPage("")
        Dim strRow As String = Row(objClient, TestDevice().SerialNumber).ToString()
        objClient.PostBack("", Grid & "$sel", strRow, "HiddenSelectedCommandWindow", "WndClearLogs", "hidSelectedCommand", "Unlock Door")
        Assert.Matches("name=""grid_Devices\$sel"" value=""" & strRow & """ checked", objClient.Html)

        objClient.PostBack("", Grid & "$sel", strRow, "HiddenSelectedCommandWindow", "WndClearLogs", "btnClearGridSelection", "Cancel")

        Assert.DoesNotContain("checked", Regex.Match(objClient.Html, "<table class=""ob_grid"".*?</table>", RegexOptions.Singleline).Value)
    End Sub

#End Region

#Region "Rules"

    ''' <summary>
    ''' "All devices" sends to every device listed: the temperature device alone at its location
    ''' gets the users' fetch (not a restart, as the page once sent).
    ''' </summary>
    <Fact>
    Public Sub AllDevices_SendsTheCommandToEveryListedDevice()
        Dim objClient As SiteClient = OpenPage("?Location=" & Uri.EscapeDataString(RootPagesDevice().DeviceLocation) & "&Type=FaceTMP")
        Dim intLast As Integer = LastCommandId()

        objClient.PostBack("", "hidSelectedCommand", "Get All Users", "chkAll", "on", "btnOk", "OK")

        Assert.Equal("Command Added Succesfully.", Alert(objClient))
        Assert.Equal({"GETALLUSERS|"}, TakeCommands(intLast, RootPagesDevice()))
        Assert.Empty(TakeCommands(intLast, TestDevice()))
    End Sub

    ''' <summary>The windows' checks: no box ticked, no device selected, one device for enrolling, a user code, dates.</summary>
    <Fact>
    Public Sub Commands_SayWhatIsMissingOrWrong_AndQueueNothing()
        Dim objClient As SiteClient = OpenPage("")
        Dim strRow As String = Row(objClient, TestDevice().SerialNumber).ToString()
        Dim intLast As Integer = LastCommandId()

        objClient.PostBack("", Grid & "$sel", strRow, "hidSelectedCommand", "Restart Device", "btnOk", "OK")
        Assert.Equal("Checkbox not selected", Alert(objClient))
        objClient.PostBack("", "hidSelectedCommand", "Restart Device", "chkSelected", "on", "btnOk", "OK")
        Assert.Equal("Please select atleast one device.", Alert(objClient))
        objClient.PostBack("", "hidSelectedCommand", "Enroll User FP", "txtDeviceCode", "1", "btnEnrollOk", "OK")
        Assert.Equal("Please select one device.", Alert(objClient))
        objClient.PostBack("", Grid & "$sel", strRow, "hidSelectedCommand", "Enroll User Face", "txtEnrollFaceDeviceCode", "1" & vbLf & "C:1:REBOOT", "btnEnrollUserFaceOK", "OK")
        Assert.Equal("Invalid user code.", Alert(objClient))
        objClient.PostBack("", Grid & "$sel", strRow, "chkAttLogSelected", "on", "txt_FromDateTime", "yesterday", "txt_ToDateTime", "2024-03-02", "btn_GetAttLog", "OK")
        Assert.Equal("Invalid FromDate or ToDate", Alert(objClient))
        objClient.PostBack("", Grid & "$sel", strRow, "chkAttLogSelected", "on", "txt_FromDateTime", "2024-03-03", "txt_ToDateTime", "2024-03-02", "btn_GetAttLog", "OK")
        Assert.Equal("From Date cannot be greater than To Date", Alert(objClient))
        objClient.PostBack("", Grid & "$sel", strRow, "chkSelected2", "on", "txt_Date", "someday", "btnResetLogOK", "OK")
        Assert.Equal("Invalid date!", Alert(objClient))

        Assert.Empty(TakeCommands(intLast, TestDevice()))
    End Sub

    <Fact>
    Public Sub Page_NeedsTheDeviceManagementPermission()
        Dim objClient As SiteClient = UserMain(75)
        objClient.Get(PagePath)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)
        objClient = UserMain(76)
        objClient.Get(PagePath)
        Assert.Contains(TestDevice().SerialNumber, Serials(objClient))
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>Main, then the device list as its menu opens it (or as its own filter reopens it).</summary>
    Private Function OpenPage(ByVal strQuery As String) As SiteClient
        Assert.NotNull(TestDevice())
        Assert.NotNull(RootPagesDevice())
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get(PagePath & strQuery)
        Assert.EndsWith(PagePath, objClient.Url.AbsolutePath)
        Return objClient
    End Function

    Private Function Serials(ByVal objClient As SiteClient) As List(Of String)
        Return GridRows(objClient.Html, Grid).Where(Function(arrCells) arrCells.Length > 3).Select(Function(arrCells) arrCells(3)).ToList()
    End Function

    ''' <summary>The row of the device with this serial number (its index on the page).</summary>
    Private Function Row(ByVal objClient As SiteClient, ByVal strSerial As String) As Integer
        Dim intRow As Integer = Serials(objClient).IndexOf(strSerial)
        Assert.True(intRow >= 0, strSerial & " is not listed")
        Return intRow
    End Function

    ''' <summary>The flyout's Save as its script posts it: the form and the grid's record fields it fills.</summary>
    Private Sub Save(ByVal objClient As SiteClient, ByVal strDeviceId As String, ByVal strSerial As String, ByVal strDirection As String)
        objClient.PostBack(Grid, "__EVENTARGUMENT", "Insert", "Hdn_DeviceId", strDeviceId, "txt_DeviceFName", "Front door", "txt_DeviceShortName", strSerial,
            "txt_SerialNo", strSerial, "drp_ConnectionType", "Tcp/IP", "txt_IpAddress", "10.0.0.9", "txt_TimeZone", "+330", "txt_TimeOut", "30",
            "drp_DeviceDiretion", strDirection, "drp_FaceDeviceType", "", "rbtn_DeviceType", "Canteen",
            Grid & "$Location", "Lobby", Grid & "$ShiftType", "Canteen", Grid & "$DeviceActivationCode", "")
    End Sub

    Private Function MakeDevice(ByVal strSerial As String) As Integer
        Dim objDevice As New Device With {.DeviceSName = strSerial, .DeviceFName = "Side door", .SerialNumber = strSerial}
        Dim objError As New ErrorObj
        DeviceManagement.AddDevice(objDevice.DeviceId, objDevice, objError)
        Assert.Equal("", objError.Message)
        Return objDevice.DeviceId
    End Function

    Private Function Stored(ByVal strSerial As String) As DataRow
        Return DatabaseConnection.GetDataTable("SELECT * FROM Devices WHERE SerialNumber=@Serial", "@Serial", strSerial).Rows(0)
    End Function

    ''' <summary>A device a test made leaves the trial's count again.</summary>
    Private Sub Remove(ByVal strSerial As String)
        DatabaseConnection.ExecuteNonQuery("UPDATE Devices SET RecordStatus=0 WHERE SerialNumber=@Serial", "@Serial", strSerial)
    End Sub

    Private Function LastAudit(ByVal strOperation As String) As String
        Return Convert.ToString(DatabaseConnection.ExecuteScalar("SELECT Description FROM AdminAuditLogs WHERE OperationType=@Op ORDER BY AuditLogId DESC LIMIT 1", "@Op", strOperation))
    End Function

    Private Function Alert(ByVal objClient As SiteClient) As String
        Return Regex.Match(objClient.Html, "alert\('(.*?)'\); </script>").Groups(1).Value
    End Function

    Private Function LastCommandId() As Integer
        Return CInt(DatabaseConnection.ExecuteScalar("SELECT COALESCE(MAX(DeviceCommandId), 0) FROM DeviceCommands"))
    End Function

    ''' <summary>The commands ("Type|command") queued for the device since intLastId, taken off the queue.</summary>
    Private Function TakeCommands(ByVal intLastId As Integer, ByVal objDevice As Device) As String()
        Dim dtCommands As DataTable = DatabaseConnection.GetDataTable("SELECT DeviceCommandId, Type, DeviceCommand FROM DeviceCommands WHERE SerialNumber=@Serial AND DeviceCommandId>@Last ORDER BY DeviceCommandId",
            "@Serial", objDevice.SerialNumber, "@Last", intLastId)
        DatabaseConnection.ExecuteNonQuery("DELETE FROM DeviceCommands WHERE SerialNumber=@Serial AND DeviceCommandId>@Last", "@Serial", objDevice.SerialNumber, "@Last", intLastId)
        Return dtCommands.Rows.Cast(Of DataRow)().Select(Function(drCommand) drCommand("Type").ToString() & "|" & drCommand("DeviceCommand").ToString()).ToArray()
    End Function

#End Region

End Class
