Imports System.Net
Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities

''' <summary>
''' The system users (006): the users page's list, its add form with the permission tree, the delete,
''' and the page that edits a user's account, companies and permissions.
''' </summary>
Public Class UsersTests

    Private Const StrongPassword As String = "Str0ng!pass"
    Private Const DeleteLink As String = "__doPostBack\('grid_SystemUsers','Delete:\d+'\)"

#Region "Helpers"

    ''' <summary>Signs the administrator in and opens System Users from Main, as its menu does.</summary>
    Private Shared Sub OpenUsers(ByVal objClient As SiteClient)
        AdminMain(objClient)
        objClient.Get("/Admin/Users2.aspx")
    End Sub

    ''' <summary>The name (permission id) of the tree's check box with this label.</summary>
    Private Shared Function PermissionId(ByVal strHtml As String, ByVal strLabel As String) As String
        Dim objMatch As Match = Regex.Match(strHtml, "<input class='c' type='checkbox'[^>]*\bname='(\d+)'[^>]*>" & Regex.Escape(strLabel) & "<")
        Assert.True(objMatch.Success, "no permission box " & strLabel)
        Return objMatch.Groups(1).Value
    End Function

    ''' <summary>
    ''' Fills the add form and saves it as the page's script does: the ticked tree boxes post as the
    ''' browser sends them, their names go in Hdn_PermissionsId, the chosen companies in
    ''' Hdn_CompaniesId, and the grid's Insert command posts the form.
    ''' </summary>
    Private Shared Function AddUser(ByVal objClient As SiteClient, ByVal strLogin As String, ByVal strPassword As String, ByVal strEmail As String,
                                    ByVal arrCompanyIds As Integer(), ByVal arrPermissions As String(), ByVal ParamArray arrFields As String()) As String
        Dim arrIds As String() = arrPermissions.Select(Function(strLabel) PermissionId(objClient.Html, strLabel)).ToArray()
        Dim arrPost As New List(Of String) From {"__EVENTARGUMENT", "Insert", "txt_Login", strLogin, "txt_Password", strPassword,
            "txt_RoleName", "Clerk", "txt_Email", strEmail, "Hdn_UserId", "0",
            "Hdn_PermissionsId", String.Join(",", arrIds), "Hdn_CompaniesId", String.Join(",", arrCompanyIds)}
        For Each strId As String In arrIds
            arrPost.AddRange({strId, "on"})
        Next
        arrPost.AddRange(arrFields)
        objClient.PostBack("grid_SystemUsers", arrPost.ToArray())
        Return GridMessage(objClient.Html)
    End Function

    Private Shared Function GridMessage(ByVal strHtml As String) As String
        Return WebUtility.HtmlDecode(Regex.Match(strHtml, "<div class=""ob_gridMessage"">(.*?)</div>").Groups(1).Value)
    End Function

    ''' <summary>The grid's row index of the login, from the data its Edit link carries; -1 when absent.</summary>
    Private Shared Function UserRow(ByVal strHtml As String, ByVal strLogin As String) As Integer
        Dim objMatch As Match = Regex.Match(strHtml, "id=""user_(\d+)"" data-id=""\d+"" data-name=""" & Regex.Escape(strLogin) & """")
        Return If(objMatch.Success, CInt(objMatch.Groups(1).Value), -1)
    End Function

    Private Shared Function UserId(ByVal strHtml As String, ByVal strLogin As String) As String
        Return Regex.Match(strHtml, "data-id=""(\d+)"" data-name=""" & Regex.Escape(strLogin) & """").Groups(1).Value
    End Function

    ''' <summary>A data- attribute of the login's row, which the page's script copies into the form.</summary>
    Private Shared Function RowData(ByVal strHtml As String, ByVal strLogin As String, ByVal strName As String) As String
        Return WebUtility.HtmlDecode(Regex.Match(strHtml, "data-name=""" & Regex.Escape(strLogin) & """[^>]*\bdata-" & strName & "=""([^""]*)""").Groups(1).Value)
    End Function

    ''' <summary>Signs the login in, through the evaluation notice, into Main.</summary>
    Private Shared Function SignIn(ByVal strLogin As String, ByVal strPassword As String) As SiteClient
        Dim objClient As New SiteClient
        AdminLogin(objClient, strLogin, strPassword)
        objClient.PostBack("", "btn_EvalutionOk", "OK")
        Assert.EndsWith("/Main.aspx", objClient.Url.AbsolutePath)
        Return objClient
    End Function

#End Region

#Region "Jobs"

    <Fact>
    Public Sub AddUser_WithPermissionsTickedInTheTree_SignsInWithExactlyThose()
        Dim intCompanyId As Integer = MakeCompany(True)
        Dim strLogin As String = UniqueName("clerk")
        Dim objAdmin As New SiteClient
        OpenUsers(objAdmin)
        Assert.NotEqual(-1, UserRow(objAdmin.Html, "admin"))
        Assert.Contains("<option value=""" & intCompanyId & """>", objAdmin.Html)

        ' Without access to invisible items, the user sees only the companies given.
        Assert.Equal("User Added Successfully.", AddUser(objAdmin, strLogin, StrongPassword, "", {intCompanyId}, {"View Users", "Generate Reports"}, "chkAccessInvisible", ""))
        Assert.NotEqual(-1, UserRow(objAdmin.Html, strLogin))

        ' Reports open (GenerateReports) and payroll does not; the users page opens (ViewUsers) with
        ' the user's one company and without the delete links (no DeleteUsers).
        Dim objUser As SiteClient = SignIn(strLogin, StrongPassword)
        Assert.Equal({"PayRoll"}, DisabledMenuItems(objUser.Html).ToArray())
        objUser.Get("/Admin/Users2.aspx")
        Assert.EndsWith("/Admin/Users2.aspx", objUser.Url.AbsolutePath)
        Assert.NotEqual(-1, UserRow(objUser.Html, strLogin))
        Assert.Equal({intCompanyId.ToString()}, Regex.Matches(objUser.Html, "<option value=""(\d+)"">").Cast(Of Match)().Select(Function(m) m.Groups(1).Value))
        Assert.DoesNotMatch(DeleteLink, objUser.Html)
    End Sub

    <Fact>
    Public Sub EditUserPermissions_ShowsTheUsersTicks_AndSavesTheNewOnes()
        Dim intCompanyId As Integer = MakeCompany(True)
        Dim strLogin As String = UniqueName("clerk")
        Dim objAdmin As New SiteClient
        OpenUsers(objAdmin)
        Assert.Equal("User Added Successfully.", AddUser(objAdmin, strLogin, StrongPassword, strLogin & "@example.com", {intCompanyId}, {"View Users"}))

        ' The grid's Edit link opens the user with its companies.
        Dim strEdit As String = WebUtility.HtmlDecode(Regex.Match(objAdmin.Html, "data-name=""" & strLogin & """\s+href=""([^""]*)""").Groups(1).Value)
        Assert.StartsWith("../Manage/EditUserPermissions.aspx?Id=" & UserId(objAdmin.Html, strLogin) & "&CompanyIds=" & intCompanyId & ",", strEdit)
        objAdmin.Get(New Uri(objAdmin.Url, strEdit).ToString())
        Assert.Equal(strLogin, objAdmin.InputValue("txt_EditLogin"))
        Assert.Equal(strLogin & "@example.com", objAdmin.InputValue("txt_Email"))
        Assert.Equal("", objAdmin.InputValue("Hdn_EditLoginPassword"))
        Assert.Contains("<option selected=""selected"" value=""" & intCompanyId & """>", objAdmin.Html)
        Assert.Equal(PermissionId(objAdmin.Html, "View Users"), objAdmin.InputValue("Hdn_EditPermissionsId"))
        Assert.Contains("SelectPermissions();", objAdmin.Html)

        ' Saved as the page's script sends it: the ticked boxes' names and the chosen companies.
        Dim strIds As String = String.Join(",", {"View Users", "Delete Users", "Generate Reports", "PayrollManagement"}.Select(Function(s) PermissionId(objAdmin.Html, s)))
        objAdmin.PostBack("", "Hdn_EditPermissionsId", strIds, "Hdn_EditCompaniesId", intCompanyId.ToString(), "txt_EditRoleName", "Supervisor", "btnSave", "Save")
        Assert.Equal("User Updated Successfully.", objAdmin.Text("Label1"))
        Assert.Equal("Supervisor", objAdmin.InputValue("txt_EditRoleName"))
        Assert.Equal(strIds, objAdmin.InputValue("Hdn_EditPermissionsId"))

        ' The password is kept; the login now has the reports, payroll and the delete links.
        Dim objUser As SiteClient = SignIn(strLogin, StrongPassword)
        Assert.Empty(DisabledMenuItems(objUser.Html))
        objUser.Get("/Admin/Users2.aspx")
        Assert.Matches(DeleteLink, objUser.Html)
    End Sub

    <Fact>
    Public Sub QuickEditUser_SavesTheFormOverTheRowsUser_ButNotYourself()
        Dim intCompanyId As Integer = MakeCompany(True)
        Dim strLogin As String = UniqueName("clerk")
        Dim objAdmin As New SiteClient
        OpenUsers(objAdmin)
        AddUser(objAdmin, strLogin, StrongPassword, strLogin & "@example.com", {intCompanyId}, {"View Users"})
        Dim strReports As String = PermissionId(objAdmin.Html, "Generate Reports")
        Assert.Equal("", RowData(objAdmin.Html, strLogin, "password"))

        ' The row's Quick Edit fills the form from the row (EditUser), and Save posts the grid's Update.
        Dim arrForm As String() = {"txt_Password", "", "txt_RoleName", "Supervisor", "txt_Email", RowData(objAdmin.Html, strLogin, "email"), "Hdn_PermissionsId", strReports, strReports, "on",
            "Hdn_CompaniesId", intCompanyId.ToString(), "chkAccessInvisible", If(RowData(objAdmin.Html, strLogin, "access") = "-1", "on", "")}
        objAdmin.PostBack("grid_SystemUsers", arrForm.Concat({"__EVENTARGUMENT", "Update:" & UserRow(objAdmin.Html, "admin"), "Hdn_UserId", UserId(objAdmin.Html, "admin"), "txt_Login", "admin"}).ToArray())
        Assert.Equal("You can't edit yourself.", GridMessage(objAdmin.Html))

        Dim strNewLogin As String = UniqueName("clerk")
        objAdmin.PostBack("grid_SystemUsers", arrForm.Concat({"__EVENTARGUMENT", "Update:" & UserRow(objAdmin.Html, strLogin), "Hdn_UserId", UserId(objAdmin.Html, strLogin),
            "Hdn_LoginPassword", RowData(objAdmin.Html, strLogin, "password"), "txt_Login", strNewLogin}).ToArray())
        Assert.Equal("User Updated Successfully.", GridMessage(objAdmin.Html).Trim())
        Assert.Equal(-1, UserRow(objAdmin.Html, strLogin))
        Assert.Equal({"Supervisor", strLogin & "@example.com"}, {RowData(objAdmin.Html, strNewLogin, "role"), RowData(objAdmin.Html, strNewLogin, "email")})

        ' The password is kept; the login now has the reports and no longer the users page.
        Dim objUser As SiteClient = SignIn(strNewLogin, StrongPassword)
        Assert.DoesNotContain("Reports", DisabledMenuItems(objUser.Html))
        objUser.Get("/Admin/Users2.aspx")
        Assert.EndsWith("/UserPermissions.aspx", objUser.Url.AbsolutePath)
    End Sub

    <Fact>
    Public Sub DeleteUser_RemovesTheUserAndItsLogin_ButNotYourself()
        Dim intCompanyId As Integer = MakeCompany(True)
        Dim strLogin As String = UniqueName("clerk")
        Dim objAdmin As New SiteClient
        OpenUsers(objAdmin)
        AddUser(objAdmin, strLogin, StrongPassword, "", {intCompanyId}, {"View Users"})

        ' The page's script puts the row's user in the hidden fields before the grid's Delete posts.
        Dim intRow As Integer = UserRow(objAdmin.Html, "admin")
        objAdmin.PostBack("grid_SystemUsers", "__EVENTARGUMENT", "Delete:" & intRow, "Hdn_UserId", UserId(objAdmin.Html, "admin"), "Hdn_UserName", "admin")
        Assert.Equal("You can't Delete yourself.", GridMessage(objAdmin.Html))

        intRow = UserRow(objAdmin.Html, strLogin)
        objAdmin.PostBack("grid_SystemUsers", "__EVENTARGUMENT", "Delete:" & intRow, "Hdn_UserId", UserId(objAdmin.Html, strLogin), "Hdn_UserName", strLogin)
        Assert.Equal("User Deleted Successfully.", GridMessage(objAdmin.Html).Trim())
        Assert.Equal(-1, UserRow(objAdmin.Html, strLogin))

        Dim objUser As New SiteClient
        AdminLogin(objUser, strLogin, StrongPassword)
        Assert.Equal("Can't Login, Invalid UserName or Password.", objUser.Text("lbl_InValidError"))
    End Sub

#End Region

#Region "Rules"

    <Fact>
    Public Sub AddUser_RefusesAWeakPasswordABadOrTakenEMailAndInvisibleCompanies()
        Dim intVisibleId As Integer = MakeCompany(True)
        Dim intInvisibleId As Integer = MakeCompany(False)
        Dim strTaken As String = UniqueName("taken") & "@example.com"
        Dim objAdmin As New SiteClient
        OpenUsers(objAdmin)
        Assert.Equal("User Added Successfully.", AddUser(objAdmin, UniqueName("clerk"), StrongPassword, strTaken, {intVisibleId}, {}))

        Dim strLogin As String = UniqueName("clerk")
        Assert.StartsWith("Password must have at least 8 characters", AddUser(objAdmin, strLogin, "weakpass", "", {intVisibleId}, {}))
        Assert.Equal("Please enter Valid eMail Address.", AddUser(objAdmin, strLogin, StrongPassword, "not-an-address", {intVisibleId}, {}))
        Assert.Equal("eMail Address already exists for another user.", AddUser(objAdmin, strLogin, StrongPassword, strTaken, {intVisibleId}, {}))
        ' An invisible company only for a user who may access invisible items (the box the
        ' administrator sees ticked, here cleared).
        Assert.Equal("You can't give permission Of Invisible Companies to user until user have permission to Access Invisible Items",
                     AddUser(objAdmin, strLogin, StrongPassword, "", {intVisibleId, intInvisibleId}, {}, "chkAccessInvisible", ""))
        Assert.Equal(-1, UserRow(objAdmin.Html, strLogin))

        Assert.Equal("User Added Successfully.", AddUser(objAdmin, strLogin, StrongPassword, "", {intVisibleId, intInvisibleId}, {}, "chkAccessInvisible", "on"))
    End Sub

    <Fact>
    Public Sub EditUserPermissions_OfYourself_IsRefused()
        Dim objAdmin As New SiteClient
        OpenUsers(objAdmin)
        objAdmin.Get("/Manage/EditUserPermissions.aspx?Id=" & UserId(objAdmin.Html, "admin") & "&CompanyIds=")
        Assert.Equal("admin", objAdmin.InputValue("txt_EditLogin"))
        objAdmin.PostBack("", "txt_EditRoleName", "Changed", "btnSave", "Save")
        Assert.Equal("You can't edit yourself.", objAdmin.Text("Label1"))
    End Sub

    <Fact>
    Public Sub Users_WithoutViewUsers_SendsToThePermissionNotice()
        Dim intCompanyId As Integer = MakeCompany(True)
        Dim strLogin As String = UniqueName("clerk")
        Dim objAdmin As New SiteClient
        OpenUsers(objAdmin)
        AddUser(objAdmin, strLogin, StrongPassword, "", {intCompanyId}, {"View Employees"})

        Dim objUser As SiteClient = SignIn(strLogin, StrongPassword)
        objUser.Get("/Admin/Users2.aspx")
        Assert.EndsWith("/UserPermissions.aspx", objUser.Url.AbsolutePath)
    End Sub

    <Fact>
    Public Sub UpdateUser_KeepsTheCompaniesTheEditorWasNotShown()
        Dim intVisibleId As Integer = MakeCompany(True)
        Dim intInvisibleId As Integer = MakeCompany(False)
        Dim intOtherId As Integer = MakeCompany(True)
        Dim objUser As New User With {.Login = UniqueName("clerk"), .Password = EncryptPassword.getEncryptedPassword(StrongPassword)}
        objUser.CompanyList.AddRange({intVisibleId, intInvisibleId})
        Dim objError As New ErrorObj
        UserManagement.AddUser(objUser, objError)
        Assert.Equal("", objError.Message)

        ' An editor who sees only the visible companies moves the user from one to the other.
        Dim objEditor As New User
        objEditor.CompanyList.AddRange({New RecordList With {.Id = intVisibleId}, New RecordList With {.Id = intOtherId}})
        objUser.CompanyList = New ArrayList From {intOtherId}
        UserManagement.UpdateUserWithoutPassword(objUser, objEditor, objError)
        Assert.Equal("", objError.Message)

        Dim objLogin As New User With {.Login = objUser.Login, .Password = objUser.Password}
        UserManagement.GetLoginDetails(objLogin, objError)
        Assert.Equal({intInvisibleId, intOtherId}.OrderBy(Function(i) i).Select(Function(i) i.ToString()), objLogin.CompanyIdList.Split(","c).OrderBy(Function(s) CInt(s)))
    End Sub

#End Region

End Class
