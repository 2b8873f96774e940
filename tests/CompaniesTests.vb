Imports System.Net
Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>The companies page (018, Manage/Companies.aspx): its grid, the flyout's form (the grid's InsertCommand) and the grid's Delete.</summary>
Public Class CompaniesTests

    Private Const PagePath As String = "/Manage/Companies.aspx"
    Private Const Grid As String = "Dg_Company"

#Region "Jobs"

    <Fact>
    Public Sub List_ShowsTheCompanies_MarkingTheInvisibleOnes()
        Dim strVisible As String = MakeCompany(UniqueName("Shown"), True).CompanyFName
        Dim strInvisible As String = MakeCompany(UniqueName("Hidden"), False).CompanyFName
        Dim objClient As SiteClient = OpenPage()
        Assert.NotNull(GridRow(objClient, strVisible))
        Assert.NotNull(GridRow(objClient, strInvisible & " (InVisible)"))
    End Sub

    ''' <summary>The new company is saved, and this sign-in may use it at once (the employees' company filter offers it).</summary>
    <Fact>
    Public Sub Add_SavesTheFormAsANewCompany_ForThisSignIn()
        Dim objClient As SiteClient = OpenPage()
        Dim strName As String = UniqueName("Acme")

        Save(objClient, "0", strName, "ACME", "1 Main Road")

        Assert.Equal("Company Added Successfully. ", GridMessage(objClient))
        Assert.Equal({strName, "ACME", "1 Main Road", "info@acme.test", "acme.test"}, GridRow(objClient, strName))
        objClient.Get("/Manage/Employees.aspx")
        Assert.Contains(">" & strName & "</option>", Regex.Match(objClient.Html, "<select[^>]*id=""drp_FilterCompany"".*?</select>", RegexOptions.Singleline).Value)
    End Sub

    <Fact>
    Public Sub Edit_SavesTheFormOverTheCompany()
        Dim objCompany As Company = MakeCompany(UniqueName("Old"), True)
        Dim objClient As SiteClient = OpenPage()
        Dim strName As String = UniqueName("New")

        Save(objClient, objCompany.CompanyId.ToString(), strName, "NEW", "2 Side Street")

        Assert.Equal("Company updated Successfully. ", GridMessage(objClient))
        Assert.Null(GridRow(objClient, objCompany.CompanyFName))
        Assert.Equal({strName, "NEW", "2 Side Street"}, GridRow(objClient, strName).Take(3).ToArray())
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheCompanyOfTheRow()
        Dim objCompany As Company = MakeCompany(UniqueName("Gone"), True)
        Dim objClient As SiteClient = OpenPage()
        Dim intRow As Integer = GridRows(objClient).FindIndex(Function(arrCells) arrCells(0) = objCompany.CompanyFName)

        objClient.PostBack(Grid, "__EVENTARGUMENT", "Delete:" & intRow, "Hdn_CompanyId", objCompany.CompanyId.ToString())

        Assert.Equal("Company Deleted Successfully. ", GridMessage(objClient))
        Assert.Null(GridRow(objClient, objCompany.CompanyFName))
    End Sub

#End Region

#Region "Rules"

    <Fact>
    Public Sub TheDefaultCompany_KeepsItsName()
        Dim objClient As SiteClient = OpenPage()
        Save(objClient, "1", UniqueName("Renamed"), "REN", "")
        Assert.Equal("Cannot alter Default company   ", GridMessage(objClient))
        Assert.Equal({"Default", "Default"}, GridRow(objClient, "Default").Take(2))
    End Sub

    <Fact>
    Public Sub TheDefaultCompany_IsNotDeleted()
        Dim objClient As SiteClient = OpenPage()
        Dim intRow As Integer = GridRows(objClient).FindIndex(Function(arrCells) arrCells(0) = "Default")

        objClient.PostBack(Grid, "__EVENTARGUMENT", "Delete:" & intRow, "Hdn_CompanyId", "1")

        Assert.Equal("Cannot delete Default company   ", GridMessage(objClient))
        Assert.NotNull(GridRow(objClient, "Default"))
    End Sub

    <Fact>
    Public Sub Page_NeedsViewCompanies_AndDeleteLinksNeedDeleteCompanies()
        MakeCompany(UniqueName("Perm"), True)
        Dim objClient As SiteClient = UserMain()
        objClient.Get(PagePath)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)

        objClient = UserMain(9)
        objClient.Get(PagePath)
        Assert.EndsWith(PagePath, objClient.Url.AbsolutePath)
        Assert.DoesNotContain("'Delete:", objClient.Html)

        objClient = UserMain(9, 12)
        objClient.Get(PagePath)
        Assert.Contains("'Delete:", objClient.Html)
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

    ''' <summary>The flyout's Save, as its script posts it: Hdn_CompanyId is 0 for a new company.</summary>
    Private Sub Save(ByVal objClient As SiteClient, ByVal strCompanyId As String, ByVal strName As String, ByVal strShortName As String, ByVal strAddress As String)
        objClient.PostBack(Grid, "__EVENTARGUMENT", "Insert", "Hdn_CompanyId", strCompanyId, "txt_companyFName", strName, "txt_companySName", strShortName,
            "txt_addess", strAddress, "txt_eMail", "info@acme.test", "txt_Website", "acme.test", "chk_IsVisible", "on")
    End Sub

    Private Function MakeCompany(ByVal strName As String, ByVal blnVisible As Boolean) As Company
        Dim objCompany As New Company With {.CompanyFName = strName, .CompanySName = strName.Substring(0, 5), .IsVisible = blnVisible}
        Dim objError As New ErrorObj
        CompanyManagement.AddCompany(objCompany, 1, objError)
        Assert.Equal("", objError.Message)
        Return objCompany
    End Function

    ''' <summary>The text of the visible data cells of each row (name, short name, address, e-mail, website).</summary>
    Private Function GridRows(ByVal objClient As SiteClient) As List(Of String())
        Dim strTable As String = Regex.Match(objClient.Html, "<table class=""ob_grid"".*?</table>", RegexOptions.Singleline).Value
        Return Regex.Matches(strTable, "<tr[^>]*>(.*?)</tr>", RegexOptions.Singleline).Cast(Of Match)().Skip(1).Select(Function(objRow) Regex.Matches(objRow.Groups(1).Value, "<td[^>]*>(.*?)</td>", RegexOptions.Singleline).Cast(Of Match)().Take(5).Select(Function(m) WebUtility.HtmlDecode(Regex.Replace(m.Groups(1).Value, "<[^>]+>", "")).Trim()).ToArray()).ToList()
    End Function

    Private Function GridRow(ByVal objClient As SiteClient, ByVal strName As String) As String()
        Return GridRows(objClient).FirstOrDefault(Function(arrCells) arrCells(0) = strName)
    End Function

    Private Function GridMessage(ByVal objClient As SiteClient) As String
        Return WebUtility.HtmlDecode(Regex.Match(objClient.Html, "<div class=""ob_gridMessage"">(.*?)</div>", RegexOptions.Singleline).Groups(1).Value)
    End Function

#End Region

End Class
