Imports System.Text.RegularExpressions
Imports System.Data
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The pages that queue commands about the selected employees for devices (009): block or unblock
''' them (Manage/BlockUnBlockUsersFromDevice.aspx) or delete them (Manage/DeleteUsersFromDevice.aspx)
''' on the devices the device list sends, and delete them from the devices chosen on the page
''' (Manage/DeleteUsersFromMultipleDevice.aspx, from the menu). The commands are removed after.
''' </summary>
Public Class DeviceUserCommandsTests
    Implements IDisposable

    Private ReadOnly arrPins As New List(Of String)

#Region "Block and unblock"

    <Fact>
    Public Sub Block_ListsTheEmployees_ByStatus()
        Dim objEmployee As Employee = NewEmployee()
        Dim objClient As SiteClient = AdminPage(BlockPath("Block"))
        Assert.Equal({objEmployee.DeviceCode, objEmployee.EmployeeCode, objEmployee.EmployeeName, "", "Working", "0"}, Cells(RowWith(objClient, objEmployee.EmployeeName)).Take(6))
        Assert.Equal("Block", objClient.InputValue("btn_BlockUnblock"))
        objClient.PostBack("drp_FilterStatus", "drp_FilterStatus", "Resigned")
        Assert.Null(RowWith(objClient, objEmployee.EmployeeName))
    End Sub

    ''' <summary>Block puts the user in group 100 on each device of the query; unblock back in group 1.</summary>
    <Theory>
    <InlineData("Block", "Block User", "100")>
    <InlineData("UnBlock", "Un Block User", "1")>
    Public Sub BlockOrUnblock_QueuesTheUsersGroupForEachDevice(ByVal strCommandType As String, ByVal strType As String, ByVal strGroup As String)
        Dim objEmployee As Employee = NewEmployee()
        Dim objClient As SiteClient = AdminPage(BlockPath(strCommandType))
        objClient.PostBack("", "Dg_Employees$sel", RowIndex(objClient, "Dg_Employees", objEmployee.EmployeeName), "btn_BlockUnblock", strCommandType)
        Assert.Contains("alert('Command Added Successfully.')", objClient.Html)
        Assert.Equal({strType & " | " & strType & " " & objEmployee.DeviceCode & ": C:UniqueId:DATA UPDATE USERINFO PIN=" & objEmployee.DeviceCode & vbTab & "Name=" & objEmployee.EmployeeName & vbTab & "Grp=" & strGroup & vbLf},
            Commands(TestDevice(), objEmployee))
    End Sub

#End Region

#Region "Delete from the device"

    <Fact>
    Public Sub Delete_ListsTheEmployeesWithTheirTemplates_ByStatus()
        Dim objEmployee As Employee = NewEmployee()
        Dim objClient As SiteClient = AdminPage(DeletePath(""))
        Assert.Equal({objEmployee.DeviceCode, objEmployee.EmployeeCode, objEmployee.EmployeeName, "", "Working", "0", "0", "0"}, Cells(RowWith(objClient, objEmployee.EmployeeName)).Take(8))
        objClient.PostBack("drp_FilterStatus", "drp_FilterStatus", "Working")
        Assert.NotNull(RowWith(objClient, objEmployee.EmployeeName))
        objClient.PostBack("drp_FilterStatus", "drp_FilterStatus", "Resigned")
        Assert.Null(RowWith(objClient, objEmployee.EmployeeName))
    End Sub

    ''' <summary>A push device gets DEL_USER; a MUAI device the pin in Base64.</summary>
    <Theory>
    <InlineData("", "Delete User", "C:UniqueId:DATA DEL_USER PIN={0}" & vbLf)>
    <InlineData("MUAI", "DELUSER", "{1};")>
    Public Sub Delete_QueuesTheDeletionForTheDevice(ByVal strFaceType As String, ByVal strType As String, ByVal strCommand As String)
        Dim objEmployee As Employee = NewEmployee()
        Dim objClient As SiteClient = AdminPage(DeletePath(strFaceType))
        objClient.PostBack("", "Dg_Employees$sel", RowIndex(objClient, "Dg_Employees", objEmployee.EmployeeName), "btn_Delete", "Delete From Device")
        Assert.Contains("alert('Command Added Successfully.')", objClient.Html)
        Assert.Equal({strType & " | Delete User " & objEmployee.DeviceCode & ": " & String.Format(strCommand, objEmployee.DeviceCode, Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(objEmployee.DeviceCode)))},
            Commands(TestDevice(), objEmployee))
    End Sub

#End Region

#Region "Delete from several devices"

    ''' <summary>The devices of the type (Push first) and location chosen.</summary>
    <Fact>
    Public Sub Multiple_ListsTheEmployees_AndTheDevicesByTypeAndLocation()
        Dim objEmployee As Employee = NewEmployee()
        Dim objOther As Device = RootPagesDevice()
        Dim objClient As SiteClient = AdminPage(MultiplePath)
        Assert.NotNull(RowWith(objClient, objEmployee.EmployeeName))
        Assert.NotNull(RowWith(objClient, TestDevice().SerialNumber))
        Assert.Null(RowWith(objClient, objOther.SerialNumber))
        objClient.PostBack("drp_FilterDeviceType", "drp_FilterDeviceType", "FaceTMP")
        Assert.Equal({objOther.SerialNumber, objOther.DeviceSName, objOther.DeviceFName, objOther.DeviceLocation, "FaceTMP"}, Cells(RowWith(objClient, objOther.SerialNumber)).Take(5))
        objClient.PostBack("drp_FilterLocation", "drp_FilterLocation", "All", "drp_FilterDeviceType", "")
        Assert.Null(RowWith(objClient, objOther.SerialNumber))
        objClient.PostBack("drp_FilterStatus", "drp_FilterStatus", "Resigned")
        Assert.Null(RowWith(objClient, objEmployee.EmployeeName))
    End Sub

    <Fact>
    Public Sub Multiple_QueuesTheDeletionForEachEmployeeAndDevice()
        Dim objFirst As Employee = NewEmployee()
        Dim objSecond As Employee = NewEmployee()
        Dim objClient As SiteClient = AdminPage(MultiplePath)
        objClient.PostBack("", "Dg_Employees$sel", RowIndex(objClient, "Dg_Employees", objFirst.EmployeeName), "grid_Devices$sel", RowIndex(objClient, "grid_Devices", TestDevice().SerialNumber), "btn_Delete", "Delete")
        Assert.Contains("alert('Command Added Successfully.')", objClient.Html)
        Assert.Equal({"Delete User | Delete User " & objFirst.DeviceCode & ": C:UniqueId:DATA DEL_USER PIN=" & objFirst.DeviceCode & vbLf}, Commands(TestDevice(), objFirst))
        Assert.Empty(Commands(TestDevice(), objSecond))
    End Sub

    <Fact>
    Public Sub Multiple_AsksForAnEmployee_AndADevice()
        Dim objEmployee As Employee = NewEmployee()
        Dim objClient As SiteClient = AdminPage(MultiplePath)
        objClient.PostBack("", "btn_Delete", "Delete")
        Assert.Contains("alert('Please select any employee to delete')", objClient.Html)
        objClient.PostBack("", "Dg_Employees$sel", RowIndex(objClient, "Dg_Employees", objEmployee.EmployeeName), "btn_Delete", "Delete")
        Assert.Contains("alert('Please select any device to delete')", objClient.Html)
        Assert.Empty(Commands(TestDevice(), objEmployee))
    End Sub

    <Fact>
    Public Sub Multiple_NeedsTheDeviceManagementPermission()
        Dim objClient As SiteClient = UserMain(75)
        objClient.Get(MultiplePath)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)
        objClient = UserMain(76)
        objClient.Get(MultiplePath)
        Assert.EndsWith(MultiplePath, objClient.Url.AbsolutePath)
    End Sub

#End Region

#Region "Helpers"

    Private Const MultiplePath As String = "/Manage/DeleteUsersFromMultipleDevice.aspx"

    ''' <summary>The page as the device list's Block / UnBlock opens it for the test device.</summary>
    Private Function BlockPath(ByVal strCommandType As String) As String
        Return "/Manage/BlockUnBlockUsersFromDevice.aspx?DeviceId=" & TestDevice().DeviceId & ",&SerialNumber=" & TestDevice().SerialNumber & ",&DeviceName=x,&CommandType=" & strCommandType & "&MasterId=0,"
    End Function

    Private Function DeletePath(ByVal strFaceType As String) As String
        Return "/Manage/DeleteUsersFromDevice.aspx?DeviceId=" & TestDevice().DeviceId & ",&SerialNumber=" & TestDevice().SerialNumber & ",&DeviceName=x,&MasterId=0,&DeviceFaceType=" & strFaceType & ","
    End Function

    Private Function NewEmployee() As Employee
        Dim objEmployee As Employee = MakeEmployee(UniqueName("du"), "pass")
        arrPins.Add(objEmployee.DeviceCode)
        Return objEmployee
    End Function

    Private Function RowIndex(ByVal objClient As SiteClient, ByVal strGrid As String, ByVal strText As String) As String
        Return Regex.Match(RowWith(objClient, strText), "name=""" & strGrid & "\$sel"" value=""(\d+)""").Groups(1).Value
    End Function

    ''' <summary>The device's queued commands about the employee's pin (or its Base64), as "type | title: command".</summary>
    Private Function Commands(ByVal objDevice As Device, ByVal objEmployee As Employee) As List(Of String)
        Return CommandRows(objDevice.SerialNumber, objEmployee.DeviceCode).Select(Function(drv) drv("Type").ToString() & " | " & drv("Title").ToString() & ": " & drv("DeviceCommand").ToString()).ToList()
    End Function

    Private Function CommandRows(ByVal strSerialNumber As String, ByVal strPin As String) As List(Of DataRowView)
        Dim dvCommands As New DataView
        Dim objError As New ErrorObj
        DeviceManagement.GetDeviceCommands(dvCommands, "SerialNumber='" & strSerialNumber & "' AND (DeviceCommand LIKE '%PIN=" & strPin & "%' OR DeviceCommand='" & Convert.ToBase64String(Text.Encoding.UTF8.GetBytes(strPin)) & ";')", objError)
        Assert.Equal("", objError.Message)
        Return dvCommands.Cast(Of DataRowView)().OrderBy(Function(drv) CInt(drv("DeviceCommandId"))).ToList()
    End Function

    ''' <summary>The commands queued about the tests' employees are removed, as other tests read the shared device's queue.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each strPin As String In arrPins
            For Each drvCommand As DataRowView In CommandRows(TestDevice().SerialNumber, strPin)
                DeviceManagement.DeleteDeviceCommandById(CInt(drvCommand("DeviceCommandId")), New ErrorObj)
            Next
        Next
    End Sub

#End Region

End Class
