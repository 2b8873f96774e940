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

    <Fact>
    Public Sub Slaves_NeedOneDeviceChosen()
        Dim objClient As SiteClient = AdminPage(ListPage)
        objClient.Get("/Manage/AddSlaveDevices.aspx?DeviceSName=Gate&DeviceId=0&FaceDeviceType=")

        objClient.PostBack("", "btn_AddDevice", "Add as Slave Devices")

        Assert.Equal("Please Select Atleast One Device.", objClient.Text("lbl_Message"))
    End Sub

#End Region

#Region "Helpers"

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
