Imports System.Data
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' Master and slave devices (005): the master devices (Manage/MasterSlaveDeviceList.aspx: list,
''' delete), a master's slaves chosen on Manage/AddSlaveDevices.aspx (the master's users are queued to
''' them), and the upload of employees to several devices (Manage/UploadUsersToMultipleDevice.aspx).
''' The slave is the tests' shared device; a master a test makes is deleted through the list's page.
''' </summary>
Public Class MasterSlaveDeviceTests

    Private Const ListPage As String = "/Manage/MasterSlaveDeviceList.aspx"
    Private Const UploadPage As String = "/Manage/UploadUsersToMultipleDevice.aspx"

#Region "Master devices"

    <Fact>
    Public Sub List_ShowsTheMasterDevices()
        Dim objMaster As Device = MakeMaster()
        Try
            Dim objClient As SiteClient = AdminPage(ListPage)
            Dim arrRow As String() = MasterRow(objClient, objMaster)
            Assert.Equal({objMaster.DeviceSName, objMaster.SerialNumber}, arrRow.Take(2))
            Assert.Null(MasterRow(objClient, TestDevice()))
        Finally
            DeleteMaster(objMaster)
        End Try
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheMasterDevice_AndFreesItsSlaves()
        Dim objMaster As Device = MakeMaster()

        Dim objClient As SiteClient = DeleteMaster(objMaster)

        Assert.Equal("Master device deleted successfully. ", GridMessage(objClient))
        Assert.Null(MasterRow(objClient, objMaster))
        Assert.Equal(0, Devices(" DeviceId=" & objMaster.DeviceId).Count)
        Assert.Equal(0, Slaves(objMaster).Count)
    End Sub

    <Fact>
    Public Sub List_NeedsTheDeviceManagementPermission()
        Dim objClient As SiteClient = UserMain(75)
        objClient.Get(ListPage)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)

        objClient = UserMain(76)
        objClient.Get(ListPage)
        Assert.EndsWith(ListPage, objClient.Url.AbsolutePath)
    End Sub

#End Region

#Region "Slave devices"

    ''' <summary>The devices a master of the same family (face devices, MUAI, or the others) may take as slaves.</summary>
    <Fact>
    Public Sub Slaves_ListTheDevicesOfTheMastersFamily()
        Dim objClient As SiteClient = AdminPage(ListPage)
        Dim strSerialNumber As String = TestDevice().SerialNumber

        objClient.Get("/Manage/AddSlaveDevices.aspx?DeviceSName=Gate&DeviceId=0&FaceDeviceType=")
        Assert.Equal("Gate", objClient.Text("lbl_DeviceName"))
        Assert.Contains(strSerialNumber, GridRows(objClient).Select(Function(arrCells) arrCells(4)))

        objClient.Get("/Manage/AddSlaveDevices.aspx?DeviceSName=Face&DeviceId=0&FaceDeviceType=MUAI")
        Assert.DoesNotContain(strSerialNumber, GridRows(objClient).Select(Function(arrCells) arrCells(4)))
    End Sub

    ''' <summary>The master's users (with their fingers) are queued to the slave as device commands.</summary>
    <Fact>
    Public Sub Slaves_AreAttached_AndGetTheMastersUsers()
        Dim objSlave As Device = TestDevice()
        Dim objMaster As Device = MakeDevice("Master")
        Try
            Dim objEmployee As Employee = EnrolledEmployee(objMaster)
            Dim objClient As SiteClient = AdminPage(ListPage)
            objClient.Get("/Manage/AddSlaveDevices.aspx?DeviceSName=" & objMaster.DeviceSName & "&DeviceId=" & objMaster.DeviceId & "&FaceDeviceType=")
            Dim nRow As Integer = GridRows(objClient).FindIndex(Function(arrCells) arrCells(4) = objSlave.SerialNumber)

            objClient.PostBack("", "Dg_Employees$sel", nRow.ToString(), "btn_AddDevice", "Add as Slave Devices")

            Assert.Equal("Slave device added successfully.", objClient.Text("lbl_Message"))
            Assert.Equal({objSlave.DeviceId}, Slaves(objMaster).Cast(Of DataRowView)().Select(Function(drv) CInt(drv("DeviceId"))))
            Assert.Equal({"Add User " & objEmployee.DeviceCode, "Add User " & objEmployee.DeviceCode & " Fingerprint 6"}, Commands(objSlave, objEmployee).Keys)
            Assert.StartsWith("C:UniqueId:DATA USER PIN=" & objEmployee.DeviceCode & vbTab & "Name=" & objEmployee.EmployeeName, Commands(objSlave, objEmployee)("Add User " & objEmployee.DeviceCode))
        Finally
            DeleteMaster(objMaster)
        End Try
    End Sub

    <Fact>
    Public Sub Slaves_NeedOneDeviceChosen()
        Dim objClient As SiteClient = AdminPage(ListPage)
        objClient.Get("/Manage/AddSlaveDevices.aspx?DeviceSName=Gate&DeviceId=0&FaceDeviceType=")

        objClient.PostBack("", "btn_AddDevice", "Add as Slave Devices")

        Assert.Equal("Please Select Atleast One Device.", objClient.Text("lbl_Message"))
    End Sub

#End Region

#Region "Upload to several devices"

    <Fact>
    Public Sub Upload_ListsTheEmployeesWithTheirTemplates_ByStatus()
        Dim objEmployee As Employee = EnrolledEmployee(Nothing)
        Dim objClient As SiteClient = AdminPage(UploadPage)
        Dim arrRow As String() = UploadRow(objClient, objEmployee)
        ' Device code, code, name ... fingers.
        Assert.Equal({objEmployee.DeviceCode, objEmployee.EmployeeCode, objEmployee.EmployeeName}, arrRow.Skip(2).Take(3))
        Assert.Equal("1", arrRow(11))

        objClient.PostBack("drp_FilterStatus", "drp_FilterStatus", "Resigned")
        Assert.Null(UploadRow(objClient, objEmployee))
    End Sub

    <Fact>
    Public Sub Upload_ListsTheDevicesOfTheTypeAndLocation_AndAdaptsItsOptionsToFaceDevices()
        Dim objClient As SiteClient = AdminPage(UploadPage)
        Dim strSerialNumber As String = TestDevice().SerialNumber
        objClient.Get(UploadPage)
        Assert.Contains(strSerialNumber, DeviceSerialNumbers(objClient))
        Assert.NotNull(objClient.InputValue("chk_FingerPrints"))

        objClient.PostBack("drp_FilterDeviceType", "drp_FilterDeviceType", "MUAI")
        Assert.DoesNotContain(strSerialNumber, DeviceSerialNumbers(objClient))
        Assert.Null(objClient.InputValue("chk_FingerPrints"))
        Assert.Null(objClient.InputValue("chk_Password"))
    End Sub

    ''' <summary>A master device's commands go to its slaves too.</summary>
    <Fact>
    Public Sub Upload_QueuesTheChosenEmployeesToTheChosenDevices_AndTheirSlaves()
        Dim objMaster As Device = MakeMaster()
        Try
            Dim objEmployee As Employee = EnrolledEmployee(Nothing)
            Dim objClient As SiteClient = AdminPage(UploadPage)

            objClient.PostBack("", "Dg_Employees$sel", EmployeeUploadRow(objClient, objEmployee).ToString(), "grid_Devices$sel", DeviceSerialNumbers(objClient).IndexOf(objMaster.SerialNumber).ToString(),
                "chk_FingerPrints", "on", "btn_Upload", "Upload")

            Assert.Contains("alert('Command Added Successfully.')", objClient.Html)
            For Each objDevice As Device In {objMaster, TestDevice()}
                Assert.Equal({"Add User " & objEmployee.DeviceCode, "Add User " & objEmployee.DeviceCode & " Fingerprint 6"}, Commands(objDevice, objEmployee).Keys)
            Next
        Finally
            DeleteMaster(objMaster)
        End Try
    End Sub

    <Fact>
    Public Sub Upload_NeedsAnEmployeeAndADeviceChosen()
        Dim objEmployee As Employee = EnrolledEmployee(Nothing)
        Dim objClient As SiteClient = AdminPage(UploadPage)

        objClient.PostBack("", "btn_Upload", "Upload")
        Assert.Contains("alert('Please select any employee to upload')", objClient.Html)
        objClient.PostBack("", "Dg_Employees$sel", EmployeeUploadRow(objClient, objEmployee).ToString(), "btn_Upload", "Upload")
        Assert.Contains("alert('Please select any device to upload')", objClient.Html)
    End Sub

    <Fact>
    Public Sub Upload_ExportsTheEmployeeList()
        Dim objEmployee As Employee = EnrolledEmployee(Nothing)
        Dim objClient As SiteClient = AdminPage(UploadPage)

        objClient.PostBack("", "btnExportToExcel", "Export to Excel")

        Assert.Equal("application/excel", objClient.ContentType)
        Dim arrLines As String() = Text.Encoding.UTF8.GetString(objClient.Content).Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal("EmployeeCodeInDevice" & vbTab & "EmployeeCode" & vbTab & "EmployeeName", String.Join(vbTab, arrLines(0).Split(vbTab(0)).Take(3)))
        Assert.Contains(arrLines, Function(strLine) strLine.StartsWith(objEmployee.DeviceCode & vbTab & objEmployee.EmployeeCode & vbTab & objEmployee.EmployeeName & vbTab))
    End Sub

    <Fact>
    Public Sub Upload_NeedsTheDeviceManagementPermission()
        Dim objClient As SiteClient = UserMain(75)
        objClient.Get(UploadPage)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>An employee with a finger (6) on record, and enrolled on the device unless it is Nothing.</summary>
    Private Shared Function EnrolledEmployee(ByVal objDevice As Device) As Employee
        Dim objEmployee As Employee = MakeEmployee(UniqueName("du"), "p")
        Dim objError As New ErrorObj
        DeviceManagement.SaveEmployeeBioSensorFromWeb(objEmployee.EmployeeId, "", "", 0, New ArrayList From {"FINGER6"}, "", "10", objError, 6)
        If objDevice IsNot Nothing Then
            DeviceManagement.InsertIntoDeviceUsers(objDevice.DeviceId, objEmployee.EmployeeId, "1", objError)
        End If
        Assert.Equal("", objError.Message)
        Return objEmployee
    End Function

    ''' <summary>The commands queued to the device for the employee, by title.</summary>
    Private Shared Function Commands(ByVal objDevice As Device, ByVal objEmployee As Employee) As Dictionary(Of String, String)
        Dim dvCommands As New DataView, objError As New ErrorObj
        DeviceManagement.GetDeviceCommands(dvCommands, " SerialNumber='" & objDevice.SerialNumber & "' AND Title LIKE 'Add User " & objEmployee.DeviceCode & "%' ", objError)
        Assert.Equal("", objError.Message)
        Return dvCommands.Cast(Of DataRowView)().OrderBy(Function(drv) CInt(drv("DeviceCommandId"))).ToDictionary(Function(drv) drv("Title").ToString(), Function(drv) drv("DeviceCommand").ToString())
    End Function

    Private Shared Function UploadRow(ByVal objClient As SiteClient, ByVal objEmployee As Employee) As String()
        Return GridRows(objClient).FirstOrDefault(Function(arrCells) arrCells.Length > 3 AndAlso arrCells(3) = objEmployee.EmployeeCode)
    End Function

    Private Shared Function EmployeeUploadRow(ByVal objClient As SiteClient, ByVal objEmployee As Employee) As Integer
        Return GridRows(objClient.Html, "Dg_Employees").FindIndex(Function(arrCells) arrCells(3) = objEmployee.EmployeeCode)
    End Function

    ''' <summary>The serial numbers of the devices list's rows, in order.</summary>
    Private Shared Function DeviceSerialNumbers(ByVal objClient As SiteClient) As List(Of String)
        Return GridRows(objClient.Html, "grid_Devices").Select(Function(arrCells) If(arrCells.Length > 3, arrCells(3), "")).ToList()
    End Function


    Private Shared Function MakeDevice(ByVal strKind As String) As Device
        Dim objDevice As New Device With {.DeviceSName = UniqueName(strKind), .DeviceFName = UniqueName(strKind & " "), .SerialNumber = UniqueName("SN")}
        Dim objError As New ErrorObj
        DeviceManagement.AddDevice(objDevice.DeviceId, objDevice, objError)
        Assert.Equal("", objError.Message)
        Return objDevice
    End Function

    ''' <summary>A device with the class's slave device as its slave.</summary>
    Private Shared Function MakeMaster() As Device
        Dim objMaster As Device = MakeDevice("Master")
        Dim objError As New ErrorObj
        DeviceManagement.AddSlaveDevices(TestDevice().DeviceId.ToString(), objMaster.DeviceId.ToString(), objError)
        Assert.Equal("", objError.Message)
        Return objMaster
    End Function

    ''' <summary>Deletes the master through the list's Delete link (its script puts the device in hdn_DeviceId).</summary>
    Private Shared Function DeleteMaster(ByVal objMaster As Device) As SiteClient
        Dim objClient As SiteClient = AdminPage(ListPage)
        Dim nRow As Integer = GridRows(objClient).FindIndex(Function(arrCells) arrCells(0) = objMaster.DeviceSName)
        objClient.PostBack("grid_Devices", "__EVENTARGUMENT", "Delete:" & nRow, "hdn_DeviceId", objMaster.DeviceId.ToString())
        Return objClient
    End Function

    Private Shared Function MasterRow(ByVal objClient As SiteClient, ByVal objDevice As Device) As String()
        Return GridRows(objClient).FirstOrDefault(Function(arrCells) arrCells(0) = objDevice.DeviceSName)
    End Function

    Private Shared Function Devices(ByVal strFilter As String) As DataView
        Dim dvDevices As New DataView, objError As New ErrorObj
        DeviceManagement.GetDeviceDetails(dvDevices, objError, "", strFilter)
        Assert.Equal("", objError.Message)
        Return dvDevices
    End Function

    Private Shared Function Slaves(ByVal objMaster As Device) As DataView
        Dim dvSlaves As New DataView, objError As New ErrorObj
        DeviceManagement.GetSlaveDeviceListByMaster(dvSlaves, objMaster.DeviceId.ToString(), objError)
        Assert.Equal("", objError.Message)
        Return dvSlaves
    End Function

#End Region

End Class
