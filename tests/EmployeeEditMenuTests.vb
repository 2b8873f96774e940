Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' An employee's edit form (009 Manage/EmployeeEditMenu.aspx?EmployeeId=&amp;EmployeeCode=&amp;EmployeeName=):
''' the official details (saved, or a new employee added), sending the employee to all devices or
''' deleting it from them (queued commands, removed after), the personal details, and the self-service
''' login with the departments it may see.
''' </summary>
Public Class EmployeeEditMenuTests
    Implements IDisposable

    Private Const PagePath As String = "/Manage/EmployeeEditMenu.aspx"
    Private ReadOnly arrPins As New List(Of String)

    ''' <summary>The form shows the employee's official and personal details, login and departments.</summary>
    <Fact>
    Public Sub Form_ShowsTheEmployee()
        Dim objEmployee As Employee = NewEmployee()
        Dim intDepartmentId As Integer = MakeDepartment(UniqueName("Dep"))
        Dim objError As New ErrorObj
        EmployeeManagement.UpdateEmployeeotherDetailsById(New Employee With {.EmployeeId = objEmployee.EmployeeId, .FatherName = "Ravi", .Email = "e@x.org", .DOB = #6/15/1990#}, objError)
        objEmployee.EmployeeDepartmentList = New ArrayList From {intDepartmentId}
        EmployeeManagement.UpdateEmployeeLoginDetailsByEmployeeId(objEmployee, objError)
        Assert.Equal("", objError.Message)

        Dim objClient As SiteClient = Open(objEmployee)
        Assert.Equal({objEmployee.EmployeeName, objEmployee.EmployeeCode, "Ravi", "e@x.org", objEmployee.LoginName}, {"txt_employeeName", "txt_Employeecode", "txt_fatherName", "txt_EmailId", "txt_LoginName"}.Select(Function(strId) objClient.InputValue(strId)))
        Assert.Equal({"15", "06", "1990", "Working"}, {"drp_DOBDay", "drp_DOBMonth", "drp_DOBYear", "drp_Status"}.Select(Function(strId) SelectedOption(objClient, strId)))
        Assert.Contains("<option value=""" & intDepartmentId & """>", Text.RegularExpressions.Regex.Match(objClient.Html, "<select[^>]*id=""lst_exportToCsv"".*?</select>", Text.RegularExpressions.RegexOptions.Singleline).Value)
    End Sub

    ''' <summary>Save stores the official details (the shift group as it was loaded), or adds the employee of id 0.</summary>
    <Fact>
    Public Sub Save_StoresTheOfficialDetails_OrAddsTheEmployee()
        Dim objEmployee As Employee = NewEmployee()
        Dim objGroup As New ShiftGroup With {.ShiftGroupFName = UniqueName("Rot"), .ShiftGroupSName = "R"}
        ShiftGroupManagement.AddShiftGroup(objGroup, New ErrorObj)
        Dim objStored As Employee = Stored(objEmployee.EmployeeId)
        objStored.ShiftGroupId = objGroup.ShiftGroupId
        EmployeeManagement.UpdateEmployeeById(objStored, New ErrorObj)

        Dim objClient As SiteClient = Open(objEmployee)
        Dim strName As String = UniqueName("Renamed ")
        objClient.PostBack("", "txt_employeeName", strName, "drp_Designation", "Foreman", "drp_DOJYear", "2021", "drp_DOJmonth", "04", "drp_DOJday", "12", "btn_Save", "Save")
        Assert.Equal("Employee Updated Successfully.", objClient.Text("Lbl_InvalidError"))
        objStored = Stored(objEmployee.EmployeeId)
        Assert.Equal({strName, "Foreman", "2021-04-12", objGroup.ShiftGroupId.ToString()}, {objStored.EmployeeName, objStored.Designation, objStored.DOJ.ToString("yyyy-MM-dd"), objStored.ShiftGroupId.ToString()})

        Dim strCode As String = New Random().Next(100000000, 999999999).ToString()
        arrPins.Add(strCode)
        objClient = AdminPage(PagePath & "?EmployeeId=0&EmployeeCode=&EmployeeName=")
        objClient.PostBack("", "txt_employeeName", "New " & strCode, "txt_Employeecode", strCode, "btn_Save", "Save")
        Assert.Equal("Employee Added Successfully.", objClient.Text("Lbl_InvalidError"))
        Dim objNew As New Employee With {.EmployeeCode = strCode}
        EmployeeManagement.getEmployeeIdbyEmployeeCode(objNew, New ErrorObj)
        Assert.Equal({"New " & strCode, strCode}, {Stored(objNew.EmployeeId).EmployeeName, Stored(objNew.EmployeeId).DeviceCode})
    End Sub

    <Fact>
    Public Sub Save_ChecksTheDates()
        Dim objEmployee As Employee = NewEmployee()
        Dim objClient As SiteClient = Open(objEmployee)
        objClient.PostBack("", "drp_DOJYear", "2021", "drp_DOJmonth", "02", "drp_DOJday", "30", "btn_Save", "Save")

        Assert.Equal("Please enter valid Date of joining", objClient.Text("Lbl_InvalidError"))
        objClient.PostBack("", "drp_DOJday", "01", "drp_Status", "Resigned", "drp_DORYear", "2024", "drp_DORmonth", "04", "drp_DORday", "31", "btn_Save", "Save")
        Assert.Equal("Please enter valid Date of resigining", objClient.Text("Lbl_InvalidError"))
        Assert.Equal("Working", Stored(objEmployee.EmployeeId).Status)
    End Sub

    ''' <summary>Each device gets the user, its fingerprints and its faces.</summary>
    <Fact>
    Public Sub AddToDevices_QueuesTheUserAndItsTemplatesForEachDevice()
        Dim objEmployee As Employee = NewEmployee()
        DeviceManagement.SaveEmployeeBioSensorFromWeb(objEmployee.EmployeeId, "", "", 0, New ArrayList From {"FPDATA"}, "", "10.0", New ErrorObj, 3)
        MakeFace(objEmployee.EmployeeId, 50, "FACEDATA")
        Dim strSerial As String = TestDevice().SerialNumber
        Dim objClient As SiteClient = Open(objEmployee)
        objClient.PostBack("", "btn_AddToDevice", "Add To All Devices")
        Assert.Equal("Employee added to all devices.Check status in DeviceCommands", objClient.Text("Lbl_InvalidError"))
        Dim strPin As String = objEmployee.DeviceCode
        Assert.Equal({"Add User " & strPin & ": C:UniqueId:DATA USER PIN=" & strPin & vbTab & "Name=" & objEmployee.EmployeeName & vbTab & "Pri=" & vbTab & "Passwd=" & vbTab & "Card=" & vbTab & "Grp=" & vbLf,
            "Add User " & strPin & " Fingerprint 3: C:UniqueId:DATA FP PIN=" & strPin & vbTab & "FID=3" & vbTab & "Valid=1" & vbTab & "Size=6" & vbTab & "TMP=FPDATA" & vbLf,
            "Add User " & strPin & " Face 50: C:UniqueId:DATA UPDATE FACE PIN=" & strPin & vbTab & "FID=50" & vbTab & "SIZE=1648" & vbTab & "Valid=1" & vbTab & "TMP=FACEDATA" & vbLf},
            QueuedCommands(strSerial).Where(Function(s) s.Contains("PIN=" & strPin & vbTab)))
    End Sub

    <Fact>
    Public Sub DeleteFromDevices_QueuesTheDeletionForEachDevice()
        Dim objEmployee As Employee = NewEmployee()
        Dim strSerial As String = TestDevice().SerialNumber
        Dim objClient As SiteClient = Open(objEmployee)
        objClient.PostBack("", "btn_DeleteFromDevice", "Delete From All Devices")
        Assert.Equal("Employee deleted from all devices.Check status in DeviceCommands", objClient.Text("Lbl_InvalidError"))
        Assert.Equal({"Delete User " & objEmployee.DeviceCode & ": C:UniqueId:DATA DEL_USER PIN=" & objEmployee.DeviceCode & vbLf},
            QueuedCommands(strSerial).Where(Function(s) s.Contains("PIN=" & objEmployee.DeviceCode & vbLf)))
    End Sub

    ''' <summary>OK stores the login and the departments chosen; a blank password keeps the one stored.</summary>
    <Fact>
    Public Sub LoginAndAccess_AreStored()
        Dim objEmployee As Employee = NewEmployee()
        Dim intDepartmentId As Integer = MakeDepartment(UniqueName("Dep"))
        Dim objClient As SiteClient = Open(objEmployee)
        Dim strLogin As String = UniqueName("login")
        objClient.PostBack("", "txt_LoginName", strLogin, "txt_Password", "", "chk_ReceiveNotification", "on", "Hdn_ExportValueName", intDepartmentId & ",", "Hdn_ExportName", "Dep,", "btn_OK", "OK")
        Assert.Equal("Employee Login And Department Access Details Updated Successfully.", objClient.Text("lbl_LoginAndAccessError"))
        Dim objStored As Employee = Stored(objEmployee.EmployeeId)
        Assert.Equal({strLogin, objEmployee.LoginPassword, "-1"}, {objStored.LoginName, objStored.LoginPassword, objStored.IsRecieveNotification.ToString()})
        EmployeeManagement.GetEmployeeDepartmentsList(objStored, New ErrorObj)
        Assert.Equal({intDepartmentId}, objStored.EmployeeDepartmentList.Cast(Of Integer)())
    End Sub

    <Fact>
    Public Sub PersonalDetails_AreStored_WithAValidBirthDate()
        Dim objEmployee As Employee = NewEmployee()
        Dim objClient As SiteClient = Open(objEmployee)
        objClient.PostBack("", "txt_MotherName", "Sita", "txt_ContactNo", "5550123", "drp_DOBYear", "1988", "drp_DOBMonth", "02", "drp_DOBDay", "30", "btn_OtherUpdate", "Update")
        Assert.Equal("'Please enter valid Date of birth'", objClient.Text("lbl_InvalidError1"))
        objClient.PostBack("", "drp_DOBDay", "29", "btn_OtherUpdate", "Update")
        Assert.Equal("Employee Other Details Updated successfully.", objClient.Text("lbl_InvalidError1"))
        Dim objStored As Employee = Stored(objEmployee.EmployeeId)
        Assert.Equal({"Sita", "5550123", "1988-02-29"}, {objStored.MotherName, objStored.ContactNo, objStored.DOB.ToString("yyyy-MM-dd")})
    End Sub

    ''' <summary>
    ''' An employee with a numeric code (the form's check asks for one unless codes may be
    ''' alphanumeric), of a new company and department (the form's lists need one of each).
    ''' </summary>
    Private Function NewEmployee() As Employee
        Dim objEmployee As Employee = MakeEmployee(New Random().Next(100000000, 999999999).ToString(), "pass")
        arrPins.Add(objEmployee.DeviceCode)
        Dim objCompany As New Company With {.CompanyFName = UniqueName("Company "), .CompanySName = UniqueName("Co"), .IsVisible = True}
        CompanyManagement.AddCompany(objCompany, 1, New ErrorObj)
        Dim objStored As Employee = Stored(objEmployee.EmployeeId)
        objStored.CompanyId = objCompany.CompanyId
        objStored.DepartmentId = MakeDepartment(UniqueName("Dep"))
        EmployeeManagement.UpdateEmployeeById(objStored, New ErrorObj)
        Return objEmployee
    End Function

    Private Function Open(ByVal objEmployee As Employee) As SiteClient
        Return AdminPage(PagePath & "?EmployeeId=" & objEmployee.EmployeeId & "&EmployeeCode=" & objEmployee.EmployeeCode & "&EmployeeName=" & Uri.EscapeDataString(objEmployee.EmployeeName))
    End Function

    Private Function Stored(ByVal intEmployeeId As Integer) As Employee
        Dim objEmployee As New Employee With {.EmployeeId = intEmployeeId}
        EmployeeManagement.GetEmployeeotherDetailsById(objEmployee, New ErrorObj)
        Return objEmployee
    End Function

    ''' <summary>The commands queued about the tests' employees are removed, as other tests read the devices' queues.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        arrPins.ForEach(AddressOf DeleteQueuedCommands)
    End Sub

End Class
