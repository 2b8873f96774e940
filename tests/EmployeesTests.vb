Imports System.Data
Imports System.Net
Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities

''' <summary>
''' The employee master (018, Manage/Employees.aspx): the grid of employees with its filters, the
''' form that adds and edits one (the grid's InsertCommand), its personal details, its login and
''' department access, and the updates and deletion of the employees checked in the grid.
''' </summary>
Public Class EmployeesTests

    Private Const PagePath As String = "/Manage/Employees.aspx"
    Private Const Grid As String = "Dg_Employee"

    ''' <summary>The company, department and category the employees of these tests belong to.</summary>
    Private Shared ReadOnly objPlace As New Lazy(Of Integer())(Function() {MakeCompany(UniqueName("Co")), MakeDepartment(UniqueName("Dept")),
        DatabaseConnection.ExecuteInsert("INSERT INTO Categories (CategoryFName, CategorySName) VALUES ('General', 'GEN')")})

#Region "Jobs"

    <Fact>
    Public Sub List_ShowsTheEmployees_AndTheCompanyFilterKeepsThoseOfTheCompany()
        Dim objOwn As Employee = NewEmployee()
        Dim intOtherCompanyId As Integer = MakeCompany(UniqueName("Other"))
        Dim objOther As Employee = NewEmployee(intOtherCompanyId)
        Dim objClient As SiteClient = OpenPage()
        Assert.Equal(objOwn.EmployeeName, GridRow(objClient, objOwn.EmployeeCode)(1))
        Assert.Null(GridRow(objClient, objOther.EmployeeCode))

        objClient.PostBack("", "drp_FilterCompany", intOtherCompanyId.ToString(), "btnUpdate", "Show")

        Assert.Equal(PagePath & "?Company=" & intOtherCompanyId & "&Designation=All&Status=All&Type=All", objClient.Url.PathAndQuery)
        Assert.Equal(objOther.EmployeeName, GridRow(objClient, objOther.EmployeeCode)(1))
        Assert.Null(GridRow(objClient, objOwn.EmployeeCode))
    End Sub

    ''' <summary>A new employee is saved with the form's details (the department and geofence chosen, not the lists' first) and audited; with the employee code and the device code the same (master settings), the code goes to the devices as it is.</summary>
    <Fact>
    Public Sub Add_SavesTheFormAsANewEmployee_AndAuditsIt()
        SetMasterSettings(False, True)
        Dim strDepartment As String = UniqueName("Production")
        Dim intDepartmentId As Integer = MakeDepartment(strDepartment)
        Dim intGeofenceId As Integer = DatabaseConnection.ExecuteInsert("INSERT INTO Geofences (GeofenceName) VALUES (@Name)", "@Name", UniqueName("Yard"))
        Dim objClient As SiteClient = OpenPage()
        Dim strCode As String = NumericCode()

        Save(objClient, "0", strCode, "New Hire", "Dg_Employee$Designation", "Welder", "txt_DeviceCode", "777", "drp_department", intDepartmentId.ToString(), "drp_Geofence", intGeofenceId.ToString())

        Assert.Equal("Employee Added Successfully.", GridMessage(objClient))
        Dim arrRow As String() = GridRow(objClient, strCode)
        Assert.Equal({strCode, "New Hire", strCode}, arrRow.Take(3).ToArray())
        Assert.Equal({strDepartment, "Welder"}, {arrRow(4), arrRow(6)})
        Assert.Equal(intGeofenceId, CInt(DatabaseConnection.ExecuteScalar("SELECT GeofenceId FROM Employees WHERE EmployeeCode=@Code", "@Code", strCode)))
        Assert.Equal("Success.", AuditDescription("Add Employee " & strCode))
    End Sub

    ''' <summary>An edit saves the form over the employee, audits it and gives it the shifts of its roster's days.</summary>
    <Fact>
    Public Sub Edit_SavesTheFormOverTheEmployee_AndGivesItTheRostersShifts()
        Dim objEmployee As Employee = NewEmployee()
        Dim intRosterId As Integer = DatabaseConnection.ExecuteInsert("INSERT INTO ShiftRotationMasters (ShiftRotationMasterName) VALUES (@Name)", "@Name", UniqueName("Roster"))
        DatabaseConnection.ExecuteNonQuery("INSERT INTO ShiftRotationMasterShifts (ShiftRotationMasterId, ShiftId, ShiftDay) VALUES (@Id, 7, '2024-05-01'), (@Id, 0, '2024-05-02'), (@Id, 8, '2024-05-03')", "@Id", intRosterId)
        Dim strDepartment As String = UniqueName("Production")
        Dim intDepartmentId As Integer = MakeDepartment(strDepartment)
        Dim objClient As SiteClient = OpenPage()

        Save(objClient, objEmployee.EmployeeId.ToString(), objEmployee.EmployeeCode, "Renamed", "drp_ShiftRoster", intRosterId.ToString(), "drp_Status", "Resigned",
             "drp_DORday", "15", "drp_DORmonth", "03", "drp_DORYear", "2024", "drp_department", intDepartmentId.ToString())

        Assert.Equal("Employee Updated Successfully.", GridMessage(objClient))
        Dim arrRow As String() = GridRow(objClient, objEmployee.EmployeeCode)
        Assert.Equal({"Renamed", strDepartment, "Resigned", "15/03/2024"}, {arrRow(1), arrRow(4), arrRow(10), arrRow(13)})
        Assert.Equal("Success.", AuditDescription("Update Employee " & objEmployee.EmployeeCode))
        Dim dtShifts As DataTable = DatabaseConnection.GetDataTable("SELECT ShiftId, FromDate FROM EmployeeShifts WHERE EmployeeId=@Id ORDER BY FromDate", "@Id", objEmployee.EmployeeId)
        Assert.Equal({"7 2024-05-01", "8 2024-05-03"}, dtShifts.Rows.Cast(Of DataRow)().Select(Function(dr) dr("ShiftId").ToString() & " " & CDate(dr("FromDate")).ToString("yyyy-MM-dd")).ToArray())
    End Sub

    <Fact>
    Public Sub OtherDetails_SavesThePersonalDetails()
        Dim objEmployee As Employee = NewEmployee()
        Dim objClient As SiteClient = OpenPage()

        objClient.PostBack(Grid, "__EVENTARGUMENT", "Insert", "hidSourceID", SourceID(objClient), "hdn_TypeOfSaveOperation", "Save", "hdn_WhichDetails", "OtherDetails", "Hdn_EmployeeId", objEmployee.EmployeeId.ToString(),
            "txt_fatherName", "Ravi", "txt_Nationality", "Indian", "drp_DOBDay", "09", "drp_DOBMonth", "08", "drp_DOBYear", "1990")

        Assert.Equal("Employee Other Details Updated successfully.", GridMessage(objClient))
        Dim objSaved As Employee = Reload(objEmployee)
        Assert.Equal({"Ravi", "Indian", "1990-08-09", objEmployee.EmployeeName}, {objSaved.FatherName, objSaved.Nationality, objSaved.DOB.ToString("yyyy-MM-dd"), objSaved.EmployeeName})
    End Sub

    ''' <summary>Add To Devices queues the employee and its templates for each device (not a face device); Delete From Devices queues its removal.</summary>
    <Fact>
    Public Sub AddToDevices_AndDeleteFromDevices_QueueTheEmployeesCommands()
        Dim strSerial As String = TestDevice().SerialNumber
        Dim objEmployee As Employee = NewEmployee()
        Dim strPin As String = objEmployee.DeviceCode
        DatabaseConnection.ExecuteNonQuery("INSERT INTO EmployeesBio (EmployeeId, BioType, BioId, Bio, BioVersion) VALUES (@Id, 'Fingerprint', 6, 'FPDATA', '10.0')", "@Id", objEmployee.EmployeeId)
        MakeFace(objEmployee.EmployeeId, 50, "FACEDATA")
        Dim objClient As SiteClient = OpenPage()

        objClient.PostBack(Grid, "__EVENTARGUMENT", "Insert", "hidSourceID", SourceID(objClient), "hdn_TypeOfSaveOperation", "AddToDevice", "Hdn_EmployeeId", objEmployee.EmployeeId.ToString())
        Assert.Equal("Employee added to all devices.Check status in DeviceCommands", GridMessage(objClient))
        Assert.Equal({"Add User " & strPin & ": C:UniqueId:DATA USER PIN=" & strPin & vbTab & "Name=" & objEmployee.EmployeeName & vbTab & "Pri=" & vbTab & "Passwd=" & vbTab & "Card=" & vbTab & "Grp=" & vbTab & "Verify=" & vbTab & "Expires=0" & vbLf,
            "Add User " & strPin & " Fingerprint 6: C:UniqueId:DATA FP PIN=" & strPin & vbTab & "FID=6" & vbTab & "Valid=1" & vbTab & "Size=6" & vbTab & "TMP=FPDATA" & vbLf,
            "Add User " & strPin & " Face 50: C:UniqueId:DATA UPDATE FACE PIN=" & strPin & vbTab & "FID=50" & vbTab & "SIZE=1648" & vbTab & "Valid=1" & vbTab & "TMP=FACEDATA" & vbLf}, Commands(strSerial, strPin))

        objClient.PostBack(Grid, "__EVENTARGUMENT", "Insert", "hidSourceID", SourceID(objClient), "hdn_TypeOfSaveOperation", "DeleteFromDevice", "Hdn_EmployeeId", objEmployee.EmployeeId.ToString())
        Assert.Equal("Employee deleted from all devices.Check status in DeviceCommands", GridMessage(objClient))
        Assert.Equal("Delete User " & strPin & ": C:UniqueId:DATA DEL_USER PIN=" & strPin & vbLf, Commands(strSerial, strPin).Last())
        DeleteQueuedCommands(strPin)
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheEmployeeOfTheRow_AndAuditsIt()
        Dim objEmployee As Employee = NewEmployee()
        Dim objClient As SiteClient = OpenPage()
        Dim intRow As Integer = RowIndex(objClient, objEmployee.EmployeeCode)

        objClient.PostBack(Grid, "__EVENTARGUMENT", "Delete:" & intRow, "Hdn_EmployeeId", objEmployee.EmployeeId.ToString(), "Hdn_EmployeeCode", objEmployee.EmployeeCode)

        Assert.Equal("Employee Deleted Successfully. ", GridMessage(objClient))
        Assert.Null(GridRow(objClient, objEmployee.EmployeeCode))
        Assert.Equal("Success.", AuditDescription("Delete Employee " & objEmployee.EmployeeCode))
    End Sub

    ''' <summary>The window shows the employee's login and the departments it may see; OK saves them (with a new password, or the stored one).</summary>
    <Fact>
    Public Sub LoginAndDepartmentAccess_ShowsAndSavesTheLoginAndItsDepartments()
        Dim objEmployee As Employee = NewEmployee()
        Dim strDepartment As String = UniqueName("Head")
        Dim intDepartmentId As Integer = MakeDepartment(strDepartment)
        Dim objClient As SiteClient = OpenPage()

        objClient.PostBack("lnk_EmpDepartmentAndLoginAccessDetails", "Hdn_EmployeeId", objEmployee.EmployeeId.ToString())
        Assert.Equal("Employee:- " & objEmployee.EmployeeCode & ":" & objEmployee.EmployeeName, objClient.Text("lbl_EmpDetails"))
        Assert.DoesNotMatch("id=""wnd_LoginAndDepartmentAccesDeatils""[^>]*display:none", objClient.Html)

        Dim strLogin As String = UniqueName("ess")
        objClient.PostBack("", "txt_LoginName", strLogin, "txt_Password", "Secret#1", "chk_ReceiveNotification", "on", "Hdn_ExportValueName", intDepartmentId & ",",
            "Hdn_ExportName", strDepartment & ",", "btn_OK", "OK")
        Assert.Equal("Employee Login And Department Access Details Updated Successfully.", objClient.Text("lbl_LoginAndAccessError"))
        Dim objSaved As Employee = Reload(objEmployee)
        EmployeeManagement.GetEmployeeDepartmentsList(objSaved, New ErrorObj)
        Assert.Equal({strLogin, EncryptPassword.getEncryptedPassword("Secret#1")}, {objSaved.LoginName, objSaved.LoginPassword})
        Assert.Equal(-1, objSaved.IsRecieveNotification)
        Assert.Equal({intDepartmentId}, objSaved.EmployeeDepartmentList.Cast(Of Integer)().ToArray())
        ' The employee signs in to the self-service site with it.
        Dim objEss As New SiteClient
        EssLogin(objEss, strLogin, "Secret#1")
        Assert.EndsWith("/ESS/Main.aspx", objEss.Url.AbsolutePath)

        objClient.PostBack("lnk_EmpDepartmentAndLoginAccessDetails", "Hdn_EmployeeId", objEmployee.EmployeeId.ToString())
        Assert.Contains(">" & strDepartment & "</option>", Regex.Match(objClient.Html, "<select[^>]*id=""lst_exportToCsv"".*?</select>", RegexOptions.Singleline).Value)
        objClient.PostBack("", "txt_Password", "", "Hdn_ExportValueName", "", "Hdn_ExportName", "", "btn_OK", "OK")
        Assert.Equal(EncryptPassword.getEncryptedPassword("Secret#1"), Reload(objEmployee).LoginPassword)
    End Sub

    <Fact>
    Public Sub UpdateSelected_SetsTheDepartmentOfTheCheckedEmployees()
        Dim objEmployee As Employee = NewEmployee()
        Dim intDepartmentId As Integer = MakeDepartment(UniqueName("Moved"))
        GeofenceManagement.AddGeofence(New Geofence With {.GeofenceName = UniqueName("Site"), .Locations = "12.9,77.6,150"}, New ErrorObj)
        Dim objClient As SiteClient = OpenPage()
        ' The bulk lists name each department and geofence once, after any other post too.
        Dim arrIds As String() = {"hdn_DepartmentsIds", "hdn_Departments", "hdn_GeofencesIds", "hdn_Geofences"}
        Dim fnLists As Func(Of String()) = Function() arrIds.Select(Function(strId) objClient.InputValue(strId)).ToArray()
        Dim arrLists As String() = fnLists()
        Assert.StartsWith("0,", arrLists(2))
        objClient.PostBack("lnk_EmpDepartmentAndLoginAccessDetails", "Hdn_EmployeeId", objEmployee.EmployeeId.ToString())
        Assert.Equal(arrLists, fnLists())

        objClient.PostBack("", Grid & "$sel", RowIndex(objClient, objEmployee.EmployeeCode).ToString(), "Hdn_Action", "Update Department", "Hdn_ActionValue", intDepartmentId.ToString(), "btn_UpdateSave1", "Update")

        Assert.Contains("alert('1 Employees Department Updated Successfully')", objClient.Html)
        Assert.Equal(intDepartmentId, Reload(objEmployee).DepartmentId)
    End Sub

    <Fact>
    Public Sub UpdateSelected_SetsATextDetailOfTheCheckedEmployees()
        Dim objEmployee As Employee = NewEmployee()
        Dim objClient As SiteClient = OpenPage()

        objClient.PostBack("", Grid & "$sel", RowIndex(objClient, objEmployee.EmployeeCode).ToString(), "Hdn_Action", "Update EmploymentType", "Hdn_ActionValue", "Contract", "btn_UpdateSaveCombo", "Update")

        Assert.Contains("alert('1 Employees EmploymentType Updated Successfully')", objClient.Html)
        Assert.Equal("Contract", GridRow(objClient, objEmployee.EmployeeCode)(7))
    End Sub

    <Fact>
    Public Sub DeleteSelected_DeletesTheCheckedEmployees_OrAsksForOne()
        Dim objEmployee As Employee = NewEmployee()
        Dim objClient As SiteClient = OpenPage()

        objClient.PostBack("", "btn_DeleteEmployees", "Delete")
        Assert.Contains("alert(' Select employee to delete.')", objClient.Html)

        ' The window closes after a deletion; the page opens again with it.
        objClient.Get(objClient.Url.PathAndQuery)
        objClient.PostBack("", Grid & "$sel", RowIndex(objClient, objEmployee.EmployeeCode).ToString(), "btn_DeleteEmployees", "Delete")
        Assert.Contains("alert('1 Employees Deleted Successfully')", objClient.Html)
        Assert.Null(GridRow(objClient, objEmployee.EmployeeCode))
    End Sub

#End Region

#Region "Rules"

    ''' <summary>The form's checks, each with its message, before anything is saved.</summary>
    <Fact>
    Public Sub Save_RefusesInvalidDates_AndALetterInTheCode()
        SetMasterSettings(False, True)
        Dim objClient As SiteClient = OpenPage()
        Dim strCode As String = NumericCode()

        Save(objClient, "0", strCode & "A", "Bad Code")
        Assert.Equal("Employee Code Should be Numeric only.", GridMessage(objClient))
        Save(objClient, "0", strCode, "Bad Dates", "drp_DOJday", "31", "drp_DOJmonth", "02")
        Assert.Equal("'Please enter valid Date of joining'", GridMessage(objClient))
        Save(objClient, "0", strCode, "Bad Dates", "drp_DOJday", "01", "drp_DOCday", "30", "drp_DOCmonth", "02")
        Assert.Equal("'Please enter valid Date of confirmation'", GridMessage(objClient))
        Save(objClient, "0", strCode, "Bad Dates", "drp_DOCday", "01", "drp_Status", "Resigned", "drp_DORday", "31", "drp_DORmonth", "04")
        Assert.Equal("'Please enter valid Date of resigining'", GridMessage(objClient))
        Save(objClient, "0", strCode, "Bad Dates", "drp_Status", "Working", "chk_DeviceExpiryRule", "on", "drp_Endday", "31", "drp_EndMonth", "06")
        Assert.Equal("Please select valid date. ", GridMessage(objClient))
        Assert.Null(GridRow(objClient, strCode))
        Assert.Null(GridRow(objClient, strCode & "A"))
    End Sub

    ''' <summary>Without DeleteEmployees the grid has no Delete links, also after a save (whose post skips Page_Load).</summary>
    <Fact>
    Public Sub Page_NeedsViewEmployees_AndDeleteLinksNeedDeleteEmployees()
        NewEmployee()
        Dim objClient As SiteClient = UserMain()
        objClient.Get(PagePath)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)

        objClient = UserMain(39)
        objClient.Get(PagePath)
        Assert.EndsWith(PagePath, objClient.Url.AbsolutePath)
        Assert.DoesNotContain("'Delete:", objClient.Html)
        Save(objClient, "0", NumericCode(), "Clerk Hire")
        Assert.Equal("Employee Added Successfully.", GridMessage(objClient))
        Assert.DoesNotContain("'Delete:", objClient.Html)

        objClient = UserMain(39, 42)
        objClient.Get(PagePath)
        Assert.Contains("'Delete:", objClient.Html)
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>The page with its company filter on the tests' company, as its Show button opens it.</summary>
    Private Function OpenPage() As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get(PagePath & "?Company=" & objPlace.Value(0) & "&Designation=All&Status=All&Type=All")
        Assert.EndsWith(PagePath, objClient.Url.AbsolutePath)
        Return objClient
    End Function

    ''' <summary>
    ''' The form's Save, as its script posts it: the grid's Insert with its hidSourceID and the form's
    ''' fields (those given over the form's defaults: the company, department and category of these tests).
    ''' </summary>
    Private Sub Save(ByVal objClient As SiteClient, ByVal strEmployeeId As String, ByVal strCode As String, ByVal strName As String, ByVal ParamArray arrFields As String())
        Dim arrAll As New List(Of String) From {"__EVENTARGUMENT", "Insert", "hidSourceID", SourceID(objClient), "hdn_TypeOfSaveOperation", "Save", "hdn_WhichDetails", "", "Hdn_EmployeeId", strEmployeeId,
            "txt_employeeName", strName, "txt_Employeecode", strCode, "drp_company", objPlace.Value(0).ToString(), "drp_department", objPlace.Value(1).ToString(),
            "drp_category", objPlace.Value(2).ToString(), "Dg_Employee$Gender", "Male"}
        arrAll.AddRange(arrFields)
        objClient.PostBack(Grid, arrAll.ToArray())
    End Sub

    ''' <summary>The hidSourceID the page's script puts in the grid's posts (the form's saves).</summary>
    Private Function SourceID(ByVal objClient As SiteClient) As String
        Return Regex.Match(objClient.Html, "\$id\('hidSourceID'\)\.value = '(\w+)'").Groups(1).Value
    End Function

    ''' <summary>An employee of the tests' company, made through the library.</summary>
    Private Function NewEmployee(Optional ByVal intCompanyId As Integer = 0) As Employee
        Dim strCode As String = NumericCode()
        Dim objEmployee As New Employee With {.EmployeeName = "Employee " & strCode, .EmployeeCode = strCode, .DeviceCode = strCode, .Status = "Working",
            .CompanyId = If(intCompanyId = 0, objPlace.Value(0), intCompanyId), .DepartmentId = objPlace.Value(1), .CategoryId = objPlace.Value(2)}
        Dim objError As New ErrorObj
        EmployeeManagement.AddEmployee(objEmployee, objError)
        Assert.Equal("", objError.Message)
        Return objEmployee
    End Function

    Private Shared Function MakeCompany(ByVal strName As String) As Integer
        Dim objCompany As New Company With {.CompanyFName = strName, .CompanySName = strName, .IsVisible = True}
        Dim objError As New ErrorObj
        CompanyManagement.AddCompany(objCompany, 1, objError)
        Assert.Equal("", objError.Message)
        Return objCompany.CompanyId
    End Function

    Private Shared Function NumericCode() As String
        Return New Random().Next(100000000, 999999999).ToString()
    End Function

    Private Function Reload(ByVal objEmployee As Employee) As Employee
        Dim objSaved As New Employee With {.EmployeeId = objEmployee.EmployeeId}
        Dim objError As New ErrorObj
        EmployeeManagement.GetEmployeeDetailsById(objSaved, objError)
        Assert.Equal("", objError.Message)
        Return objSaved
    End Function

    ''' <summary>The two master settings the form follows, as the next sign-in reads them.</summary>
    Private Sub SetMasterSettings(ByVal blnAlphaNumericCode As Boolean, ByVal blnCodeInDeviceIsSame As Boolean)
        Dim objSettings As New MasterSettings
        Dim objError As New ErrorObj
        MasterSettingsManagement.GetMasterSettingsDetails(objSettings, objError, False)
        objSettings.IsAlphaNumericEmployeeCode = blnAlphaNumericCode
        objSettings.IsEmpCodeAndEmpCodeInDeviceIsSame = blnCodeInDeviceIsSame
        MasterSettingsManagement.UpdateMasterDetails(objSettings, objError)
        Assert.Equal("", objError.Message)
    End Sub

    Private Function AuditDescription(ByVal strOperation As String) As String
        Return Convert.ToString(DatabaseConnection.ExecuteScalar("SELECT Description FROM AdminAuditLogs WHERE OperationType=@Operation AND UserName='admin'", "@Operation", strOperation))
    End Function

    ''' <summary>The text of the visible data cells of each row of the grid.</summary>
    Private Function GridRows(ByVal objClient As SiteClient) As List(Of String())
        Dim strTable As String = Regex.Match(objClient.Html, "<table class=""ob_grid"".*?</table>", RegexOptions.Singleline).Value
        Return Regex.Matches(strTable, "<tr[^>]*>(.*?)</tr>", RegexOptions.Singleline).Cast(Of Match)().Skip(1).Select(Function(objRow) Regex.Matches(objRow.Groups(1).Value, "<td[^>]*>(.*?)</td>", RegexOptions.Singleline).Cast(Of Match)().Skip(1).Select(Function(m) WebUtility.HtmlDecode(Regex.Replace(m.Groups(1).Value, "<[^>]+>", "")).Trim()).ToArray()).ToList()
    End Function

    Private Function GridRow(ByVal objClient As SiteClient, ByVal strCode As String) As String()
        Return GridRows(objClient).FirstOrDefault(Function(arrCells) arrCells.Length > 0 AndAlso arrCells(0) = strCode)
    End Function

    Private Function RowIndex(ByVal objClient As SiteClient, ByVal strCode As String) As Integer
        Dim intRow As Integer = GridRows(objClient).FindIndex(Function(arrCells) arrCells.Length > 0 AndAlso arrCells(0) = strCode)
        Assert.True(intRow >= 0)
        Return intRow
    End Function

    ''' <summary>The commands queued for the device about the employee of the pin.</summary>
    Private Function Commands(ByVal strSerial As String, ByVal strPin As String) As List(Of String)
        Return QueuedCommands(strSerial).Where(Function(strCommand) strCommand.Contains("PIN=" & strPin & vbTab) OrElse strCommand.EndsWith("PIN=" & strPin & vbLf)).ToList()
    End Function

    Private Function GridMessage(ByVal objClient As SiteClient) As String
        Return WebUtility.HtmlDecode(Regex.Match(objClient.Html, "<div class=""ob_gridMessage"">(.*?)</div>", RegexOptions.Singleline).Groups(1).Value)
    End Function

#End Region

End Class
