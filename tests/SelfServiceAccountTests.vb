Imports System.Net
Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities

''' <summary>
''' The self-service login's links (the e-mailed auto-login with its deep link, the forgot-password
''' popup), the portal's deep link and log off, and the employee's passwords: change, and reset
''' through the e-mailed link (001).
''' </summary>
Public Class SelfServiceAccountTests

#Region "Jobs"

    <Fact>
    Public Sub MailedLink_SignsInAndOpensThePageItNames()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("head"), "pass1")
        Dim objClient As New SiteClient
        objClient.Get("/ESS/Default.aspx")

        objClient.Get("/ESS/Default.aspx?Page=DepartmentEntries/LeaveRecords.aspx&LoginName=" & objEmployee.LoginName & "&LoginPassword=" & WebUtility.UrlEncode(objEmployee.LoginPassword))

        Assert.EndsWith("/ESS/Main.aspx", objClient.Url.AbsolutePath)
        Assert.Contains("window.parent.splMain.loadPage('RightContent', 'DepartmentEntries/LeaveRecords.aspx' );", objClient.Html)
    End Sub

    <Fact>
    Public Sub OpeningTheLoginPage_SignsTheSessionOut()
        Dim strLogin As String = UniqueName("emp")
        MakeEmployee(strLogin, "pass2")
        Dim objClient As New SiteClient
        EssLogin(objClient, strLogin, "pass2")

        objClient.Get("/ESS/Default.aspx")
        Assert.True(String.IsNullOrEmpty(objClient.Cookie("AuthToken")))
        Assert.Contains("DisableHistory()", objClient.Html)
        objClient.Get("/ESS/ChangePassword.aspx")
        Assert.EndsWith("/ESS/LogOut.aspx", objClient.Url.AbsolutePath)
    End Sub

    <Fact>
    Public Sub ForgotPasswordLink_OpensThePopup()
        Dim objClient As New SiteClient
        objClient.Get("/ESS/Default.aspx")
        objClient.PostBack("lnkForgotPasswprd")
        Assert.Contains("<script>OpenPopUpWindow()</script>", objClient.Html)

        objClient.Get("/ESS/ForgotPassword.aspx")
        Assert.EndsWith("/ESS/ForgotPassword.aspx", objClient.Url.AbsolutePath)
        Assert.Contains("txt_EmailId", objClient.Html)
    End Sub

    <Fact>
    Public Sub LogOff_EndsTheSession()
        Dim strLogin As String = UniqueName("emp")
        MakeEmployee(strLogin, "pass3")
        Dim objClient As New SiteClient
        EssLogin(objClient, strLogin, "pass3")

        objClient.PostBack("lnk_LogOff")
        Assert.EndsWith("/ESS/Default.aspx", objClient.Url.AbsolutePath)
        objClient.Get("/ESS/Main.aspx")
        Assert.EndsWith("/ESS/Default.aspx", objClient.Url.AbsolutePath)
    End Sub

    <Fact>
    Public Sub ChangePassword_SetsTheNewPassword()
        Dim strLogin As String = UniqueName("emp")
        MakeEmployee(strLogin, "old-pass")
        Dim objClient As New SiteClient
        EssLogin(objClient, strLogin, "old-pass")
        objClient.Get("/ESS/ChangePassword.aspx")

        objClient.PostBack("", "txt_NewPassword", "new-pass", "txt_ConfirmPassword", "new-pass", "Btn_Save", "Save")
        Assert.Equal("Password Changed Successfully", objClient.Text("Lbl_Error"))

        EssLogin(New SiteClient, strLogin, "old-pass")
        EssLogin(objClient, strLogin, "new-pass")
        Assert.EndsWith("/ESS/Main.aspx", objClient.Url.AbsolutePath)
    End Sub

    <Fact>
    Public Sub ForgotPassword_MailsALinkThatOpensTheResetForm()
        Using objSmtp As Listener = Listener.Smtp()
            SendMailTo(objSmtp)
            Dim objEmployee As Employee = MakeStaff(0, 0)
            Dim objClient As New SiteClient
            objClient.Get("/ESS/Default.aspx")
            objClient.Get("/ESS/ForgotPassword.aspx")

            objClient.PostBack("", "txt_EmailId", objEmployee.Email, "btnSave", "Send")

            Assert.Equal("eMail Sent successfully.", objClient.Text("lblError"))
            Dim strMail As String = objSmtp.WaitFor().Single()
            Assert.StartsWith("To: " & objEmployee.Email & vbLf & "Subject: (eTimeTrackLite) Forgot Password", strMail)
            Assert.Contains("Your LoginName is: " & objEmployee.LoginName, strMail)
            objClient.Get(ResetLink(strMail))
            Assert.Equal("", objClient.Text("lblError"))
            Assert.Contains("txt_NewPassword", objClient.Html)
        End Using
    End Sub

    <Fact>
    Public Sub ResetLink_SetsTheNewPassword_AndThenNoLongerWorks()
        Using objSmtp As Listener = Listener.Smtp()
            SendMailTo(objSmtp)
            Dim objEmployee As Employee = MakeStaff(0, 0)
            Dim objClient As New SiteClient
            objClient.Get("/ESS/Default.aspx")
            objClient.Get("/ESS/ForgotPassword.aspx")
            objClient.PostBack("", "txt_EmailId", objEmployee.Email, "btnSave", "Send")
            Dim strLink As String = ResetLink(objSmtp.WaitFor().Single())

            objClient.Get(strLink)
            objClient.PostBack("", "txt_NewPassword", "reset-pass", "txt_ConfirmPassword", "reset-pass", "Btn_Save", "Save")
            Assert.Equal("Password Changed Successfully", objClient.Text("Lbl_Error"))

            EssLogin(objClient, objEmployee.LoginName, "reset-pass")
            Assert.EndsWith("/ESS/Main.aspx", objClient.Url.AbsolutePath)
            objClient = New SiteClient
            objClient.Get(strLink)
            Assert.Equal("This link has expired or is invalid. Please contact admin for further detail or click below.", objClient.Text("lblError"))
            Assert.DoesNotContain("txt_NewPassword", objClient.Html)
        End Using
    End Sub

    <Fact>
    Public Sub ForgotPassword_LinksToTheSiteAddress_NotToTheHostTheRequestNamed()
        Using objSmtp As Listener = Listener.Smtp()
            SendMailTo(objSmtp)
            Dim objEmployee As Employee = MakeStaff(0, 0)
            Dim strOtherHost As String = SiteClient.BaseUrl.Replace("127.0.0.1", "localhost")
            Dim objClient As New SiteClient
            objClient.Get(strOtherHost & "/ESS/Default.aspx")
            objClient.Get(strOtherHost & "/ESS/ForgotPassword.aspx")

            objClient.PostBack("", "txt_EmailId", objEmployee.Email, "btnSave", "Send")
            Assert.StartsWith(SiteClient.BaseUrl & "/ESS/ResetPassword.aspx?", ResetLink(objSmtp.WaitFor().Single()))
        End Using
    End Sub

#End Region

#Region "Rules"

    <Fact>
    Public Sub ChangePassword_RefusesAnEmptyOrUnconfirmedPassword()
        Dim strLogin As String = UniqueName("emp")
        MakeEmployee(strLogin, "pass4")
        Dim objClient As New SiteClient
        EssLogin(objClient, strLogin, "pass4")
        objClient.Get("/ESS/ChangePassword.aspx")

        objClient.PostBack("", "txt_NewPassword", "", "txt_ConfirmPassword", "", "Btn_Save", "Save")
        Assert.Equal("Please enter New Password Password.", objClient.Text("Lbl_Error"))
        objClient.PostBack("", "txt_NewPassword", "one", "txt_ConfirmPassword", "two", "Btn_Save", "Save")
        Assert.Equal("New Password and Confirm Password doesnot match.", objClient.Text("Lbl_Error"))
        EssLogin(objClient, strLogin, "pass4")
        Assert.EndsWith("/ESS/Main.aspx", objClient.Url.AbsolutePath)
    End Sub

    <Fact>
    Public Sub ResetLink_ThatWasTamperedWith_IsRefused()
        Dim objClient As New SiteClient
        objClient.Get("/ESS/ResetPassword.aspx?EmployeeId=abc&Email=def&UCode=ghi")
        Assert.Equal("Invalid Link. Please contact admin for further detail or click below.", objClient.Text("lblError"))
        Assert.Contains("href=""http://127.0.0.1", objClient.Html.Substring(objClient.Html.IndexOf("id=""hprLink""") - 60))

        ' A link that lost its query is refused the same way.
        objClient.Get("/ESS/ResetPassword.aspx")
        Assert.Equal("Invalid Link. Please contact admin for further detail or click below.", objClient.Text("lblError"))
    End Sub

    <Fact>
    Public Sub ForgotPassword_NeedsAKnownAddress_AndIsOpenedFromTheLoginPage()
        Dim objClient As New SiteClient
        objClient.Get("/ESS/ForgotPassword.aspx")
        Assert.EndsWith("/ESS/Default.aspx", objClient.Url.AbsolutePath)

        objClient.Get("/ESS/ForgotPassword.aspx")
        objClient.PostBack("", "txt_EmailId", "", "btnSave", "Send")
        Assert.Equal("Please enter email id", objClient.Text("lblError"))
        objClient.PostBack("", "txt_EmailId", UniqueName("nobody") & "@example.com", "btnSave", "Send")
        Assert.Equal("Invalid Email Id.", objClient.Text("lblError"))
    End Sub

#End Region

#Region "Helpers"

    ''' <summary>The reset link in the mail ForgotPassword sends.</summary>
    Private Function ResetLink(ByVal strMail As String) As String
        Return Regex.Match(strMail, "http://\S*/ResetPassword\.aspx\?EmployeeId=[^<\s]*").Value
    End Function

#End Region

End Class
