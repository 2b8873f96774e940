Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities

''' <summary>
''' A department's heads (005): their list with the removal of one (Manage/AddEditDepartmentHeads.aspx,
''' as the departments page opens it with the department's name and id), the employees made heads
''' (Manage/AssignDepartmentHeads.aspx), and an employee's login with the departments given to it
''' (Manage/LoginAndDepartmentAccessDetails.aspx).
''' </summary>
Public Class DepartmentHeadTests

#Region "Department heads"

    <Fact>
    Public Sub Heads_ListTheDepartmentsHeads()
        Dim strDepartment As String = UniqueName("Dept")
        Dim intDepartmentId As Integer = MakeDepartment(strDepartment)
        Dim objHead As Employee = MakeEmployee(UniqueName("hd"), "p", intDepartmentId)
        MakeEmployee(UniqueName("ho"), "p", MakeDepartment(UniqueName("Other")))

        Dim objClient As SiteClient = OpenHeads(strDepartment, intDepartmentId)

        Assert.Equal(strDepartment, objClient.Text("lbl_DepartmentName"))
        Assert.Equal({strDepartment, objHead.EmployeeCode, objHead.EmployeeName}, GridRows(objClient).Single().Take(3))
    End Sub

    <Fact>
    Public Sub Heads_DeleteRemovesTheHeadOfTheRow()
        Dim strDepartment As String = UniqueName("Dept")
        Dim intDepartmentId As Integer = MakeDepartment(strDepartment)
        Dim objHead As Employee = MakeEmployee(UniqueName("hd"), "p", intDepartmentId)
        Dim objKept As Employee = MakeEmployee(UniqueName("hk"), "p", intDepartmentId)
        Dim objClient As SiteClient = OpenHeads(strDepartment, intDepartmentId)
        Dim nRow As Integer = GridRows(objClient).FindIndex(Function(arrCells) arrCells(1) = objHead.EmployeeCode)

        objClient.PostBack("Dg_DepartmentHeads", "__EVENTARGUMENT", "Delete:" & nRow, "hdn_EmployeeId", objHead.EmployeeId.ToString())

        Assert.Equal("Department Head Deleted Successfully. ", GridMessage(objClient))
        Assert.Equal({objKept.EmployeeCode}, GridRows(objClient).Select(Function(arrCells) arrCells(1)))
    End Sub

#End Region

#Region "Assigning heads"

    <Fact>
    Public Sub Assign_ListsTheEmployeesToChooseFrom()
        Dim strDepartment As String = UniqueName("Dept")
        Dim intDepartmentId As Integer = MakeDepartment(strDepartment)
        Dim objEmployee As Employee = MakeEmployee(UniqueName("ae"), "p")

        Dim objClient As SiteClient = OpenAssign(strDepartment, intDepartmentId)

        Assert.Equal(strDepartment, objClient.Text("lbl_DepartmentName"))
        Assert.True(EmployeeRow(objClient, objEmployee) >= 0)
    End Sub

    <Fact>
    Public Sub Assign_MakesTheChosenEmployeesHeadsOfTheDepartment()
        Dim strDepartment As String = UniqueName("Dept")
        Dim intDepartmentId As Integer = MakeDepartment(strDepartment)
        Dim objEmployee As Employee = MakeEmployee(UniqueName("ae"), "p")
        Dim objClient As SiteClient = OpenAssign(strDepartment, intDepartmentId)

        objClient.PostBack("", "Dg_Employees$sel", EmployeeRow(objClient, objEmployee).ToString(), "btn_AssignHead", "Assign as Department Heads")

        Assert.Equal("Department head assigned successfully.", objClient.Text("lbl_Message"))
        objClient = OpenHeads(strDepartment, intDepartmentId)
        Assert.Equal({objEmployee.EmployeeCode}, GridRows(objClient).Select(Function(arrCells) arrCells(1)))
    End Sub

    <Fact>
    Public Sub Assign_NeedsOneEmployeeChosen()
        Dim objClient As SiteClient = OpenAssign("Sales", MakeDepartment(UniqueName("Dept")))
        objClient.PostBack("", "btn_AssignHead", "Assign as Department Heads")
        Assert.Equal("Please Select Atleast One Employee.", objClient.Text("lbl_Message"))
    End Sub

#End Region

#Region "Login and department access"

    <Fact>
    Public Sub Access_ShowsTheEmployeesLogin_AndTicksTheDepartmentsGiven()
        Dim intDepartmentId As Integer = MakeDepartment(UniqueName("Dept"))
        Dim objEmployee As Employee = MakeEmployee(UniqueName("la"), "old-pass", intDepartmentId)

        Dim objClient As SiteClient = OpenAccess(objEmployee)

        Assert.Equal("Employee Name:-" & objEmployee.EmployeeName & ":" & objEmployee.EmployeeCode, objClient.Text("lbl_EmployeeDetails"))
        Assert.Equal(objEmployee.LoginName, objClient.InputValue("txt_LoginName"))
        Assert.Equal("", objClient.InputValue("hdn_EmployeePasword"))
        Assert.Contains("document.forms[0]['chk_grid_" & intDepartmentId & "'].click();", objClient.Html)
    End Sub

    ''' <summary>An empty password keeps the one on record.</summary>
    <Fact>
    Public Sub Access_SavesTheLoginAndTheDepartmentsChosen()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("la"), "old-pass", MakeDepartment(UniqueName("Dept")))
        Dim strDepartment As String = UniqueName("Dept")
        Dim intDepartmentId As Integer = MakeDepartment(strDepartment)
        Dim objClient As SiteClient = OpenAccess(objEmployee)
        Dim nRow As Integer = GridRows(objClient).FindIndex(Function(arrCells) arrCells(2) = strDepartment)

        objClient.PostBack("", "txt_LoginName", objEmployee.LoginName & "x", "txt_Password", "new-pass", "Dg_Department$sel", nRow.ToString(), "btn_Update", "Update")
        Assert.Equal("Employee Login And Department Access Details Updated Successfully.", objClient.Text("lbl_Error"))
        Assert.Equal({objEmployee.LoginName & "x", EncryptPassword.getEncryptedPassword("new-pass"), intDepartmentId.ToString()}, Login(objEmployee))

        objClient = OpenAccess(objEmployee)
        objClient.PostBack("", "txt_LoginName", objEmployee.LoginName, "txt_Password", "", "Dg_Department$sel", nRow.ToString(), "btn_Update", "Update")
        Assert.Equal({objEmployee.LoginName, EncryptPassword.getEncryptedPassword("new-pass"), intDepartmentId.ToString()}, Login(objEmployee))
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>The employee's login and department access, as the employees list opens it.</summary>
    Private Shared Function OpenAccess(ByVal objEmployee As Employee) As SiteClient
        Return AdminPage("/Manage/LoginAndDepartmentAccessDetails.aspx?EmployeeId=" & objEmployee.EmployeeId & "&EmployeeName=" & Uri.EscapeDataString(objEmployee.EmployeeName) &
            "&EmployeeCode=" & Uri.EscapeDataString(objEmployee.EmployeeCode))
    End Function

    ''' <summary>The employee's login name, password and departments (ids joined by commas) on record.</summary>
    Private Shared Function Login(ByVal objEmployee As Employee) As String()
        Dim objRecord As New Employee With {.EmployeeId = objEmployee.EmployeeId}
        Dim objError As New ErrorObj
        EmployeeManagement.GetEmployeeDetailsById(objRecord, objError)
        EmployeeManagement.GetEmployeeDepartmentsList(objRecord, objError)
        Assert.Equal("", objError.Message)
        Return {objRecord.LoginName, objRecord.LoginPassword, String.Join(",", objRecord.EmployeeDepartmentList.ToArray())}
    End Function

    ''' <summary>The employees to choose from, as the heads' page's Add New link opens them.</summary>
    Private Shared Function OpenAssign(ByVal strDepartment As String, ByVal intDepartmentId As Integer) As SiteClient
        Dim objClient As SiteClient = OpenHeads(strDepartment, intDepartmentId)
        Assert.Contains("AddHeads()", objClient.Html)
        objClient.Get("/Manage/AssignDepartmentHeads.aspx?DeptName=" & Uri.EscapeDataString(strDepartment) & "&DeptId=" & intDepartmentId)
        Return objClient
    End Function

    Private Shared Function EmployeeRow(ByVal objClient As SiteClient, ByVal objEmployee As Employee) As Integer
        Return GridRows(objClient).FindIndex(Function(arrCells) arrCells(2) = objEmployee.EmployeeCode)
    End Function

    Private Shared Function OpenHeads(ByVal strDepartment As String, ByVal intDepartmentId As Integer) As SiteClient
        Return AdminPage("/Manage/AddEditDepartmentHeads.aspx?Name=" & Uri.EscapeDataString(strDepartment) & "&Code=" & intDepartmentId)
    End Function

#End Region

End Class
