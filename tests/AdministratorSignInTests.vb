
''' <summary>The administrator site's sign-in, evaluation notice, main frame and sign-out (013).</summary>
Public Class AdministratorSignInTests

    <Fact>
    Public Sub Login_OnTheTrial_ShowsTheEvaluationPeriod()
        Dim objClient As New SiteClient
        AdminLogin(objClient)

        Assert.EndsWith("/EvalutionPeriod.aspx", objClient.Url.AbsolutePath)
        Assert.Matches("Evaluation period will be expired in [1-7] days\.", objClient.Text("lbl_Evalution"))
        Assert.False(String.IsNullOrEmpty(objClient.Cookie("AuthToken")))
    End Sub

    <Fact>
    Public Sub Login_WithAWrongPasswordOrNoNameOrPassword_IsRefused()
        Dim objClient As New SiteClient
        AdminLogin(objClient, "admin", "not-the-password")
        Assert.Equal("Can't Login, Invalid UserName or Password.", objClient.Text("lbl_InValidError"))
        Assert.EndsWith("/Default.aspx", objClient.Url.AbsolutePath)

        AdminLogin(objClient, " ", "admin")
        Assert.Equal("Error:-Please Enter Login Name.", objClient.Text("lbl_InValidError"))

        AdminLogin(objClient, "admin", "")
        Assert.Equal("Error:-Please Enter Password.", objClient.Text("lbl_InValidError"))

        ' A browser without script posts the password as typed, not encrypted.
        objClient.Get("/Default.aspx")
        objClient.PostBack("", "txt_LoginName", "admin", "Txt_Password", "admin", "Btn_Ok", "Sign In")
        Assert.Equal("Error:-Please Enter Password.", objClient.Text("lbl_InValidError"))
    End Sub

    <Fact>
    Public Sub EvaluationOk_OpensMainWithTheMenu()
        Dim objClient As New SiteClient
        AdminMain(objClient)

        Assert.EndsWith("/Main.aspx", objClient.Url.AbsolutePath)
        Assert.Equal("admin", objClient.Text("lblLogin"))
        Assert.Contains("Manage/Employees.aspx", objClient.Html)
        ' On the trial, with no devices or employees, an administrator has every menu.
        Assert.Empty(DisabledMenuItems(objClient.Html))
    End Sub

    <Fact>
    Public Sub Main_WithoutTheReportAndPayrollPermissions_DisablesThoseMenus()
        Dim objClient As SiteClient = UserMain(39)

        Assert.EndsWith("/Main.aspx", objClient.Url.AbsolutePath)
        Assert.Equal({"PayRoll", "Reports"}, DisabledMenuItems(objClient.Html).OrderBy(Function(s) s).ToArray())
    End Sub

    <Fact>
    Public Sub Main_WithoutASignIn_SendsTheBrowserToSignIn()
        Dim objClient As New SiteClient
        objClient.Get("/Default.aspx")
        objClient.Get("/Main.aspx")
        Assert.EndsWith("/Default.aspx", objClient.Url.AbsolutePath)
    End Sub

    <Fact>
    Public Sub UserPermissionsAndLicenceNotices_AreShown()
        Dim objClient As New SiteClient
        AdminMain(objClient)

        objClient.Get("/UserPermissions.aspx")
        Assert.Contains("You don't have permission", objClient.Text("lblPermission"))
        objClient.Get("/LicenseKeyViolation.aspx")
        Assert.Contains("exceeds what your license allows", objClient.Text("lblPermission"))
    End Sub

    <Fact>
    Public Sub UserPermissions_WithoutTheSignInToken_LogsOut()
        Dim objClient As New SiteClient
        objClient.Get("/Default.aspx")
        objClient.Get("/UserPermissions.aspx")
        Assert.EndsWith("/LogOut.aspx", objClient.Url.AbsolutePath)
    End Sub

    <Fact>
    Public Sub LogOut_ClearsTheSession_SoMainSendsBackToSignIn()
        Dim objClient As New SiteClient
        AdminMain(objClient)
        Assert.EndsWith("/Main.aspx", objClient.Url.AbsolutePath)

        objClient.Get("/LogOut.aspx")
        Assert.True(String.IsNullOrEmpty(objClient.Cookie("AuthToken")))
        objClient.Get("/Main.aspx")
        Assert.EndsWith("/Default.aspx", objClient.Url.AbsolutePath)
    End Sub

End Class
