''' <summary>The header control of the administrator pages (013 header.ascx).</summary>
Public Class HeaderTests

    ''' <summary>
    ''' An employee signed in on the employee login holds the sign-in token but is no administrator:
    ''' a page with the header then also sends its frame's parent to Main, which signs in, and none
    ''' of the page itself.
    ''' </summary>
    <Fact>
    Public Sub Header_WithoutAnAdministratorSignedIn_SendsTheParentWindowToMain()
        Dim objEmployee As eTimeTrackLiteLibrary.Data.Master.Employee = MakeEmployee(UniqueName("hdr"), "hdr-pass")
        Dim objClient As New SiteClient
        objClient.Get("/EmployeeLogin.aspx")
        EmployeeSignIn(objClient, objEmployee.LoginName, "hdr-pass")

        objClient.Get("/Manage/WorkCode.aspx")
        Assert.Contains("<script type='text/javascript'>window.parent.location.href='../Main.aspx'</script>", objClient.Html)
        Assert.DoesNotContain("<form", objClient.Html)

        Dim objAdmin As New SiteClient
        AdminMain(objAdmin)
        objAdmin.Get("/Manage/WorkCode.aspx")
        Assert.DoesNotContain("../Main.aspx", objAdmin.Html)
    End Sub

End Class
