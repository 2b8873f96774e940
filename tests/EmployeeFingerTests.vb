Imports System.Data
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The fingerprint registration page (005 Manage/RegisterEmployeeFinger.aspx): it gives the reader's
''' script the employee's registered fingers, and saves (replaces) or clears them. The client runs no
''' script, so the tests post what the reader's script writes.
''' </summary>
Public Class EmployeeFingerTests

    <Fact>
    Public Sub Page_GivesTheRegisteredFingersToTheReadersScript()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("fin"), "p")
        Dim objError As New ErrorObj
        DeviceManagement.SaveEmployeeBioSensorFromWeb(objEmployee.EmployeeId, "", "", 0, New ArrayList From {"TPL3"}, "", "10", objError, 3)
        DeviceManagement.SaveEmployeeBioSensorFromWeb(objEmployee.EmployeeId, "", "", 0, New ArrayList From {"TPL6"}, "", "10", objError, 6)
        Assert.Equal("", objError.Message)

        Dim objClient As SiteClient = OpenPage(objEmployee)

        Assert.Equal(objEmployee.EmployeeName, objClient.Text("lbl_EmpName"))
        Assert.Equal("TPL3,TPL6", objClient.InputValue("fingerTemplate10DB"))
        Assert.Equal("3,6", objClient.InputValue("fingerIdDB"))
    End Sub

    <Fact>
    Public Sub Save_ReplacesTheFingersWithTheCapturedOnes_OrClearsThem()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("fis"), "p")
        Dim objError As New ErrorObj
        DeviceManagement.SaveEmployeeBioSensorFromWeb(objEmployee.EmployeeId, "", "", 0, New ArrayList From {"OLD"}, "", "10", objError, 9)
        Dim objClient As SiteClient = OpenPage(objEmployee)

        objClient.PostBack("", "fingerTemplate10", "[NEW1,NEW2]", "fingerId", "[1,2]", "btn_Save", "Save")
        Assert.Equal("Finger templates saved successfully.", objClient.Text("lblResult"))
        Assert.Equal("NEW1,NEW2", objClient.InputValue("fingerTemplate10DB"))
        Assert.Equal("1,2", objClient.InputValue("fingerIdDB"))

        objClient.PostBack("", "fingerTemplate10", "", "fingerId", "", "btn_Save", "Save")
        Assert.Equal("Finger templates got cleared from DB.", objClient.Text("lblResult"))
        Dim dvBio As New DataView
        DeviceManagement.GetEmployeeBioWithFilterExperession(dvBio, " EmployeesBio.EmployeeId=" & objEmployee.EmployeeId & " ", objError)
        Assert.Equal(0, dvBio.Count)
    End Sub

    <Fact>
    Public Sub Page_NeedsTheDeviceManagementPermission()
        Dim strPath As String = "/Manage/RegisterEmployeeFinger.aspx?EmployeeName=x&EmployeeId=0"
        Dim objClient As SiteClient = UserMain(75)
        objClient.Get(strPath)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)

        objClient = UserMain(76)
        objClient.Get(strPath)
        Assert.EndsWith("/Manage/RegisterEmployeeFinger.aspx", objClient.Url.AbsolutePath)
    End Sub

    ''' <summary>The page as the employees list opens it for an employee.</summary>
    Private Shared Function OpenPage(ByVal objEmployee As Employee) As SiteClient
        Return AdminPage("/Manage/RegisterEmployeeFinger.aspx?EmployeeName=" & Uri.EscapeDataString(objEmployee.EmployeeName) & "&EmployeeId=" & objEmployee.EmployeeId)
    End Function

End Class
