Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The employee categories (009 Manage/EmployeeCategories.aspx): the grid lists their attendance
''' rules, the flyout adds and edits one (the grid's Insert), the grid's Delete removes one.
''' </summary>
Public Class EmployeeCategoriesTests

    Private Const PagePath As String = "/Manage/EmployeeCategories.aspx"

#Region "Jobs"

    <Fact>
    Public Sub List_ShowsTheCategoriesRules()
        Dim objCategory As Category = MakeCategory()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Assert.Equal({objCategory.CategoryFName, "Cat", "Total Duration - Shift Hours", "30", "240", "10", "5", "0", "6", "2,4,"}, Cells(RowWith(objClient, objCategory.CategoryFName)).Take(10))
    End Sub

    ''' <summary>The second weekly off keeps the weeks checked; an unchecked maximum OT is saved as 0.</summary>
    <Fact>
    Public Sub Add_SavesTheFormsRules()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Dim strName As String = UniqueName("Staff")
        Save(objClient, "0", strName, "chk_WeeklyOff2", "on", "chk_Is1WeeklyOff2", "on", "chk_Is3WeeklyOff2", "on", "txt_MaxOT", "500")
        Assert.Equal("Category Added Successfully. ", GridMessage(objClient))
        Assert.Equal({strName, "Stf", "Out Punch - Shift End Time", "15", "0", "7", "0", "0", "6", "1,3,"}, Cells(RowWith(objClient, strName)).Take(10))
    End Sub

    <Fact>
    Public Sub Edit_SavesTheFormOverTheCategory()
        Dim objCategory As Category = MakeCategory()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Dim strName As String = UniqueName("Workers")
        Save(objClient, objCategory.CategoryId.ToString(), strName, "chk_MaxOT", "on", "txt_MaxOT", "120")
        Assert.Equal("Category Updated Successfully. ", GridMessage(objClient))
        Assert.Null(RowWith(objClient, objCategory.CategoryFName))
        Assert.Equal({strName, "Stf", "Out Punch - Shift End Time", "15", "120", "7", "0", "0", "6", ""}, Cells(RowWith(objClient, strName)).Take(10))
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheCategoryOfTheRow()
        Dim objCategory As Category = MakeCategory()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Dim strRow As String = Text.RegularExpressions.Regex.Match(RowWith(objClient, objCategory.CategoryFName), "id=""category_(\d+)""").Groups(1).Value
        objClient.PostBack("Dg_Category", "__EVENTARGUMENT", "Delete:" & strRow, "Hdn_CategoryId", DataOf(objClient, "category_" & strRow, "id"), "Hdn_CategoryName", "Cat")
        Assert.Equal("Category Deleted Successfully. ", GridMessage(objClient))
        Assert.Null(RowWith(objClient, objCategory.CategoryFName))
    End Sub

#End Region

#Region "Rules"

    <Fact>
    Public Sub TheDefaultCategory_KeepsItsName()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Save(objClient, "1", "Renamed")
        Assert.Equal("Cannot alter Default category   ", GridMessage(objClient))
        Assert.Equal("Default", Cells(RowWith(objClient, "data-id=""1""")).First())
    End Sub

    <Fact>
    Public Sub Page_NeedsViewEmpCategories_AndDeleteNeedsDeleteEmpCategories()
        Dim objCategory As Category = MakeCategory()
        Dim objClient As SiteClient = UserMain(22)
        objClient.Get(PagePath)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)

        objClient = UserMain(19)
        objClient.Get(PagePath)
        Assert.DoesNotContain(">Delete</a>", RowWith(objClient, objCategory.CategoryFName))
        objClient = UserMain(19, 22)
        objClient.Get(PagePath)
        Assert.Contains(">Delete</a>", RowWith(objClient, objCategory.CategoryFName))
    End Sub

#End Region

#Region "Helpers"

    Private Function MakeCategory() As Category
        Dim objCategory As New Category With {.CategoryFName = UniqueName("Office"), .CategorySName = "Cat", .OvertimeFormula = "Total Duration - Shift Hours", .MinOT = 30, .MaxOT = 240,
            .GraceTime = 10, .EarlyGoingGraceTime = 5, .WeeklyOff1 = 0, .WeeklyOff2 = 6, .SaturdayWeeklyOff = -1, .WhichSaturday = "2,4,"}
        Dim objError As New ErrorObj
        CategoryManagement.AddCategory(objCategory, objError)
        Assert.Equal("", objError.Message)
        Return objCategory
    End Function

    ''' <summary>The flyout's Save with these rules (and the fields given), as its script posts it.</summary>
    Private Sub Save(ByVal objClient As SiteClient, ByVal strId As String, ByVal strName As String, ByVal ParamArray arrFields As String())
        Dim arrPosted As New List(Of String) From {"__EVENTARGUMENT", "Insert", "Hdn_CategoryId", strId, "txt_CategoryFName", strName, "txt_CategorySName", "Stf",
            "drp_OTFormula", "Out Punch - Shift End Time", "txt_MinOT", "15", "txt_graceTime", "7", "txt_graceTimeEarlyGoing", "", "drp_WeeklyOff1", "0", "drp_weeklyOff2", "6"}
        arrPosted.AddRange(arrFields)
        objClient.PostBack("Dg_Category", arrPosted.ToArray())
    End Sub

#End Region

End Class
