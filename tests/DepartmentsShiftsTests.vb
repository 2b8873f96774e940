Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The department shifts (009 Manage/DepartmentsShifts.aspx): the shift or shift calendar a department
''' of a company works between two dates; the flyout adds and edits one (the grid's Insert, with the
''' shift type and shift as the record's fields), the grid's Delete removes one.
''' </summary>
Public Class DepartmentsShiftsTests

    Private Const PagePath As String = "/Manage/DepartmentsShifts.aspx"
    Private Const Grid As String = "Dg_DepartmentShift"

#Region "Jobs"

    <Fact>
    Public Sub List_ShowsTheAssignments_AndTheFormOffersTheShifts()
        Dim objAssignment As CompanyDepartmentShift = MakeAssignment()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Assert.Equal({"Shift", "GS", "01/03/2024", "31/03/2024"}, Cells(Row(objClient, objAssignment.DepartmentId)).Skip(2).Take(4))
        Assert.Contains("1,2,", objClient.InputValue("hdn_ShifttsIds"))
        Assert.Contains("<option value=""" & objAssignment.DepartmentId & """>", objClient.Html)
    End Sub

    <Fact>
    Public Sub Add_SavesTheFormsAssignment()
        Dim intCompanyId As Integer = MakeCompany()
        Dim intDepartmentId As Integer = MakeDepartment(UniqueName("Dep"))
        Dim objClient As SiteClient = AdminPage(PagePath)
        Save(objClient, "0", intCompanyId, intDepartmentId, "1", "2024-04-01", "2024-04-30")
        Assert.Equal("Department Shift Added Successfully. ", GridMessage(objClient))
        Assert.Equal({"Shift", "WO", "01/04/2024", "30/04/2024"}, Cells(Row(objClient, intDepartmentId)).Skip(2).Take(4))
    End Sub

    <Fact>
    Public Sub Edit_SavesTheFormOverTheAssignment()
        Dim objAssignment As CompanyDepartmentShift = MakeAssignment()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Save(objClient, objAssignment.CompanyDepartmentShiftId.ToString(), objAssignment.CompanyId, objAssignment.DepartmentId, "1", "2024-05-02", "2024-06-09")
        Assert.Equal("Department Shift Updated Successfully. ", GridMessage(objClient))
        Assert.Equal({"Shift", "WO", "02/05/2024", "09/06/2024"}, Cells(Row(objClient, objAssignment.DepartmentId)).Skip(2).Take(4))
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheAssignmentOfTheRow()
        Dim objAssignment As CompanyDepartmentShift = MakeAssignment()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Dim strRow As String = Regex.Match(Row(objClient, objAssignment.DepartmentId), "id=""deptshift_(\d+)""").Groups(1).Value
        objClient.PostBack(Grid, "__EVENTARGUMENT", "Delete:" & strRow, "Hdn_CompanyDepartmentShiftId", objAssignment.CompanyDepartmentShiftId.ToString())
        Assert.Equal("Company Department Shift Deleted Successfully. ", GridMessage(objClient))
        Assert.Null(Row(objClient, objAssignment.DepartmentId))
    End Sub

#End Region

#Region "Rules"

    <Fact>
    Public Sub InvalidDates_AreRefused()
        Dim objAssignment As CompanyDepartmentShift = MakeAssignment()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Save(objClient, objAssignment.CompanyDepartmentShiftId.ToString(), objAssignment.CompanyId, objAssignment.DepartmentId, "1", "2024-02-30", "2024-04-30")
        Assert.Equal("Please enter valid From Date. ", GridMessage(objClient))
        Save(objClient, objAssignment.CompanyDepartmentShiftId.ToString(), objAssignment.CompanyId, objAssignment.DepartmentId, "1", "2024-04-01", "2024-04-31")
        Assert.Equal("Please enter valid To Date. ", GridMessage(objClient))
        Assert.Equal({"Shift", "GS", "01/03/2024", "31/03/2024"}, Cells(Row(objClient, objAssignment.DepartmentId)).Skip(2).Take(4))
    End Sub

    <Fact>
    Public Sub Page_NeedsViewDepartmentShifts_AndDeleteNeedsDeleteDepartmentShifts()
        Dim objAssignment As CompanyDepartmentShift = MakeAssignment()
        Dim objClient As SiteClient = UserMain(52)
        objClient.Get(PagePath)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)

        objClient = UserMain(49)
        objClient.Get(PagePath)
        Assert.DoesNotContain(">Delete</a>", Row(objClient, objAssignment.DepartmentId))
        objClient = UserMain(49, 52)
        objClient.Get(PagePath)
        Assert.Contains(">Delete</a>", Row(objClient, objAssignment.DepartmentId))
    End Sub

#End Region

#Region "Helpers"

    Private Function MakeCompany() As Integer
        Dim objCompany As New Company With {.CompanyFName = UniqueName("Company "), .CompanySName = UniqueName("Co"), .IsVisible = True}
        Dim objError As New ErrorObj
        CompanyManagement.AddCompany(objCompany, 1, objError)
        Assert.Equal("", objError.Message)
        Return objCompany.CompanyId
    End Function

    ''' <summary>The General shift (2) for a new department of a new company in March 2024.</summary>
    Private Function MakeAssignment() As CompanyDepartmentShift
        Dim objAssignment As New CompanyDepartmentShift With {.CompanyId = MakeCompany(), .DepartmentId = MakeDepartment(UniqueName("Dep")), .ShiftId = 2, .ShiftType = "Shift",
            .FromDate = #3/1/2024#, .ToDate = #3/31/2024#}
        Dim objError As New ErrorObj
        CompanyDepartmentShiftManagement.AddCompanyDepartmentShift(objAssignment, objError)
        Assert.Equal("", objError.Message)
        Return objAssignment
    End Function

    ''' <summary>The row of the department's assignment (its Edit link names the department).</summary>
    Private Function Row(ByVal objClient As SiteClient, ByVal intDepartmentId As Integer) As String
        Return RowWith(objClient, "data-department=""" & intDepartmentId & """")
    End Function

    ''' <summary>The flyout's Save as its script posts it: the shift type and shift as the grid record's fields.</summary>
    Private Sub Save(ByVal objClient As SiteClient, ByVal strId As String, ByVal intCompanyId As Integer, ByVal intDepartmentId As Integer, ByVal strShiftId As String, ByVal strFrom As String, ByVal strTo As String)
        Dim arrFrom As String() = strFrom.Split("-"c), arrTo As String() = strTo.Split("-"c)
        objClient.PostBack(Grid, "__EVENTARGUMENT", "Insert", "Hdn_CompanyDepartmentShiftId", strId, "drp_company", intCompanyId.ToString(), "drp_Department", intDepartmentId.ToString(),
            Grid & "$ShiftType", "Shift", Grid & "$ShiftId", strShiftId, "drp_FromYYYYDate", arrFrom(0), "drp_FromMMDate", arrFrom(1), "drp_FromddDate", arrFrom(2),
            "drp_ToYYYYDate", arrTo(0), "drp_ToMMDate", arrTo(1), "drp_ToddDate", arrTo(2))
    End Sub

#End Region

End Class
