Imports System.Data
Imports System.Text
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The users on a device (010, Manage/DeviceUsers.aspx, opened from the device list with the
''' device's id, serial number, type and name): their list, deleting the selected ones from the
''' device and changing their privilege (both queued as device commands), and the CSV export.
''' </summary>
Public Class DeviceUsersTests

#Region "Jobs"

    <Fact>
    Public Sub List_ShowsTheUsersOnTheDevice_OrOnAMastersGroup()
        Dim objMine As Employee = Enrolled(TestDevice())
        Dim objOther As Employee = Enrolled(RootPagesDevice())

        Dim objClient As SiteClient = OpenPage(TestDevice(), "")
        Assert.Contains(objMine.EmployeeCode, Codes(objClient))
        Assert.DoesNotContain(objOther.EmployeeCode, Codes(objClient))
        Assert.Contains("btnExportToCsv", objClient.Html)

        ' A master device's page lists its slaves' users too.
        DatabaseConnection.ExecuteNonQuery("INSERT INTO SlaveDevices (MasterDeviceId, SlaveDeviceId) VALUES (@Master, @Slave)", "@Master", TestDevice().DeviceId, "@Slave", RootPagesDevice().DeviceId)
        Try
            objClient = OpenPage(TestDevice(), "", "1")
            Assert.Contains(objMine.EmployeeCode, Codes(objClient))
            Assert.Contains(objOther.EmployeeCode, Codes(objClient))
        Finally
            DatabaseConnection.ExecuteNonQuery("DELETE FROM SlaveDevices WHERE MasterDeviceId=@Master", "@Master", TestDevice().DeviceId)
        End Try
    End Sub

    <Fact>
    Public Sub Delete_QueuesTheDeletionOfTheSelectedUsers()
        Dim objFirst As Employee = Enrolled(TestDevice())
        Dim objSecond As Employee = Enrolled(TestDevice())
        Dim objClient As SiteClient = OpenPage(TestDevice(), "")

        objClient.PostBack("", "Dg_Employees$sel", RowIndex(objClient, objFirst).ToString(), "btn_DelYes", "Yes")

        Assert.Equal("Command Added Successfully. Please Restart the Device for Proper Update.", objClient.Text("lbl_DelError"))
        Assert.Equal({"Delete User|C:UniqueId:DATA DEL_USER PIN=" & objFirst.DeviceCode & vbLf}, Commands(objFirst))
        Assert.Empty(Commands(objSecond))
    End Sub

    <Fact>
    Public Sub ChangePrivilege_QueuesTheUsersNewPrivilege_WithTheirDevicePassword()
        Dim objEmployee As Employee = Enrolled(TestDevice())
        DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET EmployeeDevicePassword='4711' WHERE EmployeeId=@Id", "@Id", objEmployee.EmployeeId)
        Dim objClient As SiteClient = OpenPage(TestDevice(), "")

        objClient.PostBack("", "Dg_Employees$sel", RowIndex(objClient, objEmployee).ToString(), "drp_Privilage", "6", "btn_Save", "Save")

        Assert.Equal("Command Added Successfully", objClient.Text("lbl_Error"))
        Assert.Equal({"Add User|C:UniqueId:DATA USER PIN=" & objEmployee.DeviceCode & vbTab & "Pri=6" & vbTab & "Passwd=4711" & vbLf}, Commands(objEmployee))
    End Sub

    <Fact>
    Public Sub ExportToCsv_WritesTheUsersWithTheirPrivilegesByName()
        Dim objEmployee As Employee = Enrolled(TestDevice())
        DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET Privilege='14', Location='North' WHERE EmployeeId=@Id", "@Id", objEmployee.EmployeeId)
        Dim objClient As SiteClient = OpenPage(TestDevice(), "")

        objClient.PostBack("", "btnExportToCsv", "Export to CSV")

        Dim arrLines As String() = Encoding.UTF8.GetString(objClient.Content).Split({vbCrLf}, StringSplitOptions.None)
        Assert.Equal("EmployeeCode,DeviceCode,EmployeeName,CompanyName,DepartmentName,Location,CategoryName,EmployeesStatus,EmployementType,Privilege,", arrLines(0))
        Assert.Contains(String.Join(",", {objEmployee.EmployeeCode, objEmployee.DeviceCode, objEmployee.EmployeeName, "", "", "North", "", "Working", "", "Super Admin", ""}), arrLines)
    End Sub

#End Region

#Region "Rules"

    ''' <summary>On a face device (MUAI) the page offers no privilege change, and a deletion is queued in its own form.</summary>
    <Fact>
    Public Sub OnAFaceDevice_DeleteIsQueuedInItsForm_AndPrivilegesAreNotOffered()
        Dim objEmployee As Employee = Enrolled(TestDevice())
        Dim objClient As SiteClient = OpenPage(TestDevice(), "MUAI")
        Assert.DoesNotContain("Change Privilege", objClient.Html)

        objClient.PostBack("", "Dg_Employees$sel", RowIndex(objClient, objEmployee).ToString(), "btn_DelYes", "Yes")

        Assert.Equal({"DELUSER|" & Convert.ToBase64String(Encoding.UTF8.GetBytes(objEmployee.DeviceCode)) & ";"}, Commands(objEmployee))
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>An employee the device holds, as the device's user upload records it.</summary>
    Private Function Enrolled(ByVal objDevice As Device) As Employee
        Dim objEmployee As Employee = MakeEmployee(UniqueName("du"), "pass")
        Dim objError As New ErrorObj
        DeviceManagement.InsertIntoDeviceUsers(objDevice.DeviceId, objEmployee.EmployeeId, "1", objError)
        Assert.Equal("", objError.Message)
        Return objEmployee
    End Function

    ''' <summary>Main, then the device's users as the device list's link opens them.</summary>
    Private Function OpenPage(ByVal objDevice As Device, ByVal strFaceDeviceType As String, Optional ByVal strMasterId As String = "0") As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Manage/DeviceUsers.aspx?DeviceId=" & objDevice.DeviceId & "&MasterId=" & strMasterId & "&SerialNumber=" & objDevice.SerialNumber &
            "&FaceDeviceType=" & strFaceDeviceType & "&DeviceSName=" & objDevice.DeviceSName)
        Assert.EndsWith("/DeviceUsers.aspx", objClient.Url.AbsolutePath)
        Return objClient
    End Function

    Private Function Codes(ByVal objClient As SiteClient) As List(Of String)
        Return GridRows(objClient.Html, "Dg_Employees").Select(Function(arrCells) arrCells(1)).ToList()
    End Function

    Private Function RowIndex(ByVal objClient As SiteClient, ByVal objEmployee As Employee) As Integer
        Return Codes(objClient).IndexOf(objEmployee.EmployeeCode)
    End Function

    ''' <summary>
    ''' The commands ("Type|command") queued for the test device about the employee, taken off the queue,
    ''' so the device endpoints' tests find it as they left it.
    ''' </summary>
    Private Function Commands(ByVal objEmployee As Employee) As String()
        Dim arrParameters As Object() = {"@SerialNumber", TestDevice().SerialNumber, "@Title", "% " & objEmployee.DeviceCode}
        Dim dtCommands As DataTable = DatabaseConnection.GetDataTable("SELECT Type, DeviceCommand FROM DeviceCommands WHERE SerialNumber=@SerialNumber AND Title LIKE @Title ORDER BY DeviceCommandId", arrParameters)
        DatabaseConnection.ExecuteNonQuery("DELETE FROM DeviceCommands WHERE SerialNumber=@SerialNumber AND Title LIKE @Title", arrParameters)
        Return dtCommands.Rows.Cast(Of DataRow)().Select(Function(drCommand) drCommand(0).ToString() & "|" & drCommand(1).ToString()).ToArray()
    End Function

#End Region

End Class
