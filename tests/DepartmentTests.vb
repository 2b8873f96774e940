Imports System.Data
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The departments page (010, Manage/Departments.aspx): its grid lists the departments, the form in
''' its flyout adds and edits one (the grid's Insert), the grid's Delete removes one; each is audited.
''' </summary>
Public Class DepartmentTests

    Private Const PagePath As String = "/Manage/Departments.aspx"
    Private Const Grid As String = "Dg_Department"

#Region "Jobs"

    <Fact>
    Public Sub List_ShowsTheDepartments()
        Dim strName As String = UniqueName("D")
        MakeDepartment(strName)
        Dim objClient As SiteClient = OpenPage()
        Assert.Equal({strName, strName, "", "Heads", "Edit", "Delete"}, Row(objClient, strName))
    End Sub

    <Fact>
    Public Sub Add_SavesTheFormAsANewDepartment_AndAuditsIt()
        Dim objClient As SiteClient = OpenPage()
        Dim strName As String = UniqueName("Sales")

        Save(objClient, "0", " Sales dept ", " " & strName & " ", "Selling")

        Assert.Equal("Department Added Successfully. ", GridMessage(objClient.Html))
        Assert.Equal({"Sales dept", strName, "Selling"}, Row(objClient, strName).Take(3).ToArray())
        Assert.Equal("Success.", LastAudit("Add Department " & strName))
    End Sub

    <Fact>
    Public Sub Edit_SavesTheFormOverTheDepartment()
        Dim intId As Integer = MakeDepartment(UniqueName("Old"))
        Dim objClient As SiteClient = OpenPage()
        Dim strName As String = UniqueName("New")

        Save(objClient, intId.ToString(), "Renamed", strName, "Changed")

        Assert.Equal("Department Updated Successfully. ", GridMessage(objClient.Html))
        Assert.Equal({"Renamed", strName, "Changed"}, Row(objClient, strName).Take(3).ToArray())
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheDepartmentOfTheRow()
        Dim strName As String = UniqueName("Gone")
        Dim intId As Integer = MakeDepartment(strName)
        Dim objClient As SiteClient = OpenPage()
        Dim nRow As Integer = GridRows(objClient.Html, Grid).FindIndex(Function(arrCells) arrCells(1) = strName)

        objClient.PostBack(Grid, "__EVENTARGUMENT", "Delete:" & nRow, "Hdn_DepartmentId", intId.ToString(), "Hdn_DepartmentName", strName)

        Assert.Equal("Department Deleted Successfully. ", GridMessage(objClient.Html))
        Assert.Null(Row(objClient, strName))
        Assert.Equal("Success.", LastAudit("Delete Department " & strName))
    End Sub

#End Region

#Region "Rules"

    ''' <summary>The default department (id 1) keeps its name: an edit that renames it is refused.</summary>
    <Fact>
    Public Sub EditOfTheDefaultDepartment_IsRefused()
        Dim objClient As SiteClient = OpenPage()
        Save(objClient, "1", "Default", UniqueName("X"), "")
        Assert.Equal("Cannot alter Default department   ", GridMessage(objClient.Html))
        Assert.Equal({"Default", "Default"}, Row(objClient, "Default").Take(2))
    End Sub

    ''' <summary>The page needs ViewDepartments; without DeleteDepartments the grid offers no Delete and deletes nothing.</summary>
    <Fact>
    Public Sub Page_NeedsViewDepartments_AndDeleteNeedsDeleteDepartments()
        Dim objClient As SiteClient = UserMain(17)
        objClient.Get(PagePath)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)

        Dim strName As String = UniqueName("D")
        Dim intId As Integer = MakeDepartment(strName)
        objClient = UserMain(14)
        objClient.Get(PagePath)
        Assert.Equal("", Row(objClient, strName)(5))
        ' The grid's Delete posted without DeleteDepartments deletes nothing.
        Dim nRow As Integer = GridRows(objClient.Html, Grid).FindIndex(Function(arrCells) arrCells.Length > 1 AndAlso arrCells(1) = strName)
        objClient.PostBack(Grid, "__EVENTARGUMENT", "Delete:" & nRow, "Hdn_DepartmentId", intId.ToString(), "Hdn_DepartmentName", strName)
        objClient.Get(PagePath)
        Assert.NotNull(Row(objClient, strName))
        objClient = UserMain(14, 17)
        objClient.Get(PagePath)
        Assert.Equal("Delete", Row(objClient, strName)(5))
    End Sub

#End Region

#Region "Helpers"

    Private Function OpenPage() As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get(PagePath)
        Assert.EndsWith(PagePath, objClient.Url.AbsolutePath)
        Return objClient
    End Function

    ''' <summary>The flyout's Save as its script posts it: the form, and the id of the edited department (0 adds).</summary>
    Private Sub Save(ByVal objClient As SiteClient, ByVal strId As String, ByVal strFullName As String, ByVal strShortName As String, ByVal strDescription As String)
        objClient.PostBack(Grid, "__EVENTARGUMENT", "Insert", "Hdn_DepartmentId", strId, "txt_DepartmentFullName", strFullName,
            "txt_DepartmentShortName", strShortName, "txt_Description", strDescription)
    End Sub

    ''' <summary>The cells (full name, short name, description, heads, edit, delete) of the department with this short name.</summary>
    Private Function Row(ByVal objClient As SiteClient, ByVal strShortName As String) As String()
        Return GridRows(objClient.Html, Grid).FirstOrDefault(Function(arrCells) arrCells.Length > 1 AndAlso arrCells(1) = strShortName)
    End Function

    Private Function LastAudit(ByVal strOperation As String) As String
        Return Convert.ToString(eTimeTrackLiteLibrary.DatabaseConnection.ExecuteScalar("SELECT Description FROM AdminAuditLogs WHERE OperationType=@Op ORDER BY AuditLogId DESC LIMIT 1", "@Op", strOperation))
    End Function

#End Region

End Class
