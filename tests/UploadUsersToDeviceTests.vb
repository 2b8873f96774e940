Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' Uploading employees to devices (018, Manage/UploadUsersToDevice.aspx, opened by the device list
''' with the chosen devices in its address): the employees with their templates counted, their
''' export, and the commands queued for the devices.
''' </summary>
Public Class UploadUsersToDeviceTests

    <Fact>
    Public Sub List_CountsEachEmployeesTemplates_AndFiltersByStatusAndBioDetails()
        Dim objEnrolled As Employee = MakeEmployee(UniqueName("bio"), "pass")
        AddTemplate(objEnrolled, "Fingerprint", 0)
        AddTemplate(objEnrolled, "Fingerprint", 1)
        AddTemplate(objEnrolled, "Palm", 0)
        Dim objPlain As Employee = MakeEmployee(UniqueName("plain"), "pass")
        Dim objClient As SiteClient = OpenPage(UniqueName("SN"), "0")

        Assert.Equal({objEnrolled.DeviceCode, objEnrolled.EmployeeCode, objEnrolled.EmployeeName, "2", "1", "0", "0"}, Counts(GridRow(objClient, objEnrolled.DeviceCode)))
        Assert.NotNull(GridRow(objClient, objPlain.DeviceCode))

        objClient.PostBack("Chk_ListEmpWithBioDetails", "Chk_ListEmpWithBioDetails", "on")
        Assert.NotNull(GridRow(objClient, objEnrolled.DeviceCode))
        Assert.Null(GridRow(objClient, objPlain.DeviceCode))

        objClient.PostBack("drp_FilterStatus", "drp_FilterStatus", "Resigned")
        Assert.Null(GridRow(objClient, objEnrolled.DeviceCode))
    End Sub

    <Fact>
    Public Sub Export_SendsTheEmployeesAsATabSeparatedSheet()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("xls"), "pass")
        AddTemplate(objEmployee, "Palm", 0)
        Dim objClient As SiteClient = OpenPage(UniqueName("SN"), "0")

        objClient.PostBack("", "btnExportToExcel", "Export To Excel")

        Assert.Equal("application/excel", objClient.ContentType)
        Dim arrLines As String() = Encoding.UTF8.GetString(objClient.Content).Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal(String.Join(vbTab, {"EmployeeCodeInDevice", "EmployeeCode", "EmployeeName", "CompanySName", "DepartmentSName", "Location", "EmployeeDeviceGroup", "EmployeeRFIDNumber",
            "EmployeeDevicePassword", "FPCount", "PalmCount", "FaceCount", "AIFaceCount"}), arrLines(0))
        Assert.Contains(String.Join(vbTab, {objEmployee.DeviceCode, objEmployee.EmployeeCode, objEmployee.EmployeeName, "", "", "", "", "", "No", "0", "1", "0", "0"}), arrLines)
    End Sub

    ''' <summary>
    ''' Upload queues each checked employee, with its card and the templates chosen, for the
    ''' address's devices, and for a master device's slaves too.
    ''' </summary>
    <Fact>
    Public Sub Upload_QueuesTheCheckedEmployeesForTheDevicesAndTheMastersSlaves()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("up"), "pass")
        AddTemplate(objEmployee, "Fingerprint", 3)
        AddTemplate(objEmployee, "Palm", 0)
        Dim strPin As String = objEmployee.DeviceCode
        Dim intMasterId As Integer = 900000 + New Random().Next(99999)
        DatabaseConnection.ExecuteNonQuery("INSERT INTO SlaveDevices (MasterDeviceId, SlaveDeviceId) VALUES (@MasterId, @SlaveId)", "@MasterId", intMasterId, "@SlaveId", TestDevice().DeviceId)
        Dim strSerial As String = UniqueName("SN")
        Dim objClient As SiteClient = OpenPage(strSerial, "1", intMasterId.ToString())

        objClient.PostBack("", "Dg_Employees$sel", RowIndex(objClient, strPin).ToString(), "chk_FingerPrints", "on", "drp_ToGroup", "2", "btn_Upload", "Upload")

        Assert.Contains("alert('Command Added Successfully.')", objClient.Html)
        Dim arrExpected As String() = {"Add User " & strPin & ": C:UniqueId:DATA USER PIN=" & strPin & vbTab & "Name=" & objEmployee.EmployeeName & vbTab & "Pri=" & vbTab & "Passwd=" & vbTab & "Card=" & vbTab & "Grp=2" & vbTab & "Verify=" & vbTab & "Expires=0" & vbLf,
            "Add User " & strPin & " Fingerprint 3: C:UniqueId:DATA FP PIN=" & strPin & vbTab & "FID=3" & vbTab & "Valid=1" & vbTab & "Size=20" & vbTab & "TMP=Fingerprint3TEMPLATE" & vbLf}
        Assert.Equal(arrExpected, QueuedCommands(strSerial))
        Assert.Equal(arrExpected, QueuedCommands(TestDevice().SerialNumber).Where(Function(strCommand) strCommand.Contains("PIN=" & strPin & vbTab)).ToArray())
        DeleteQueuedCommands(strPin)
    End Sub

    <Fact>
    Public Sub Upload_ToTwoFaceDevices_TitlesEachCommandWithThePinOnce()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("mai"), "pass")
        Dim arrSerials As String() = {UniqueName("SN"), UniqueName("SN")}
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Manage/UploadUsersToDevice.aspx?DeviceId=0,0,&SerialNumber=" & String.Join(",", arrSerials) & ",&DeviceName=A,B,&DeviceFaceType=MUAI,MUAI,&MasterId=0,0,")

        objClient.PostBack("", "Dg_Employees$sel", RowIndex(objClient, objEmployee.DeviceCode).ToString(), "btn_Upload", "Upload")

        For Each strSerial As String In arrSerials
            Assert.StartsWith("Add User " & objEmployee.DeviceCode & ": ", QueuedCommands(strSerial).Single())
        Next
    End Sub

#Region "Helpers"

    ''' <summary>The page as the device list opens it for the chosen devices (comma lists, each entry followed by a comma).</summary>
    Private Function OpenPage(ByVal strSerialNumber As String, ByVal strMasterId As String, Optional ByVal strDeviceId As String = "0") As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Manage/UploadUsersToDevice.aspx?DeviceId=" & strDeviceId & ",&SerialNumber=" & strSerialNumber & ",&DeviceName=Door,&DeviceFaceType=,&MasterId=" & strMasterId & ",")
        Assert.EndsWith("/Manage/UploadUsersToDevice.aspx", objClient.Url.AbsolutePath)
        Return objClient
    End Function

    ''' <summary>A template of the employee as a device enrolled it (no page of these tests stores one).</summary>
    Private Sub AddTemplate(ByVal objEmployee As Employee, ByVal strBioType As String, ByVal intBioId As Integer)
        DatabaseConnection.ExecuteNonQuery("INSERT INTO EmployeesBio (EmployeeId, BioType, BioId, Bio, BioVersion) VALUES (@EmployeeId, @BioType, @BioId, @Bio, '10.0')",
            "@EmployeeId", objEmployee.EmployeeId, "@BioType", strBioType, "@BioId", intBioId, "@Bio", strBioType & intBioId & "TEMPLATE")
    End Sub

    Private Function GridRows(ByVal objClient As SiteClient) As List(Of String())
        Dim strTable As String = Regex.Match(objClient.Html, "<table class=""ob_grid"".*?</table>", RegexOptions.Singleline).Value
        Return Regex.Matches(strTable, "<tr[^>]*>(.*?)</tr>", RegexOptions.Singleline).Cast(Of Match)().Skip(1).Select(Function(objRow) Regex.Matches(objRow.Groups(1).Value, "<td[^>]*>(.*?)</td>", RegexOptions.Singleline).Cast(Of Match)().Skip(1).Select(Function(m) WebUtility.HtmlDecode(Regex.Replace(m.Groups(1).Value, "<[^>]+>", "")).Trim()).ToArray()).ToList()
    End Function

    ''' <summary>The row of the employee: code in device, code, name, company, department, location, group, card, password, then the four counts.</summary>
    Private Function GridRow(ByVal objClient As SiteClient, ByVal strDeviceCode As String) As String()
        Return GridRows(objClient).FirstOrDefault(Function(arrCells) arrCells.Length > 0 AndAlso arrCells(0) = strDeviceCode)
    End Function

    Private Function RowIndex(ByVal objClient As SiteClient, ByVal strDeviceCode As String) As Integer
        Dim intRow As Integer = GridRows(objClient).FindIndex(Function(arrCells) arrCells.Length > 0 AndAlso arrCells(0) = strDeviceCode)
        Assert.True(intRow >= 0)
        Return intRow
    End Function

    Private Function Counts(ByVal arrRow As String()) As String()
        Return arrRow.Take(3).Concat(arrRow.Skip(9)).ToArray()
    End Function

#End Region

End Class
