''' <summary>
''' Two pages without server logic (005): the empty employee details page, and the map of a mobile
''' punch's place (Manage/ViewMobileLocationInMaps.aspx, drawn by its script from the query string).
''' </summary>
Public Class EmployeeDetailsAndMapTests

    <Fact>
    Public Sub EmployeeDetails_RendersItsEmptyForm()
        Dim objClient As New SiteClient
        objClient.Get("/Manage/EmployeeDetails.aspx")
        Assert.EndsWith("/Manage/EmployeeDetails.aspx", objClient.Url.AbsolutePath)
        Assert.Matches("<form [^>]*id=""form1""", objClient.Html)
    End Sub

    <Fact>
    Public Sub Map_ShowsThePunchsPlace_ToTheSignedInAdministratorOnly()
        Dim strPath As String = "/Manage/ViewMobileLocationInMaps.aspx?Latitude=12.9716&Longitude=77.5946"
        Dim objClient As SiteClient = AdminPage(strPath)
        Assert.EndsWith("/Manage/ViewMobileLocationInMaps.aspx", objClient.Url.AbsolutePath)
        Assert.Contains("<iframe id=""map""", objClient.Html)

        ' Opened without the site's sign-in, the page signs the browser out.
        Dim objStranger As New SiteClient
        objStranger.Get("/Default.aspx")
        objStranger.Get(strPath)
        Assert.EndsWith("/LogOut.aspx", objStranger.Url.AbsolutePath)
    End Sub

End Class
