Imports eTimeTrackLiteLibrary.Data.Master

''' <summary>
''' A department's heads (005): their list with the removal of one (Manage/AddEditDepartmentHeads.aspx,
''' as the departments page opens it with the department's name and id), and the employees made heads
''' (Manage/AssignDepartmentHeads.aspx).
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

#Region "Helpers"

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
