Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities

''' <summary>The administrator sign-in's forgot-password popup and its reset-link mail (013 Default, ForgotPassword).</summary>
Public Class ForgotPasswordTests

    <Fact>
    Public Sub ForgotPasswordLink_OpensThePopup()
        Dim objClient As New SiteClient
        objClient.Get("/Default.aspx")
        objClient.PostBack("lnkForgotPasswprd")
        Assert.Contains("<script>OpenPopUpWindow()</script>", objClient.Html)
        Assert.Contains("window.open(""ForgotPassword.aspx""", objClient.Get("/scripts/Common.js"))
    End Sub

    <Fact>
    Public Sub Send_MailsTheUserAResetLink_ThroughTheMailSettings()
        Dim objUser As User = MakeUser()
        Using objSmtp As Listener = Listener.Smtp()
            SetMailServer(objSmtp.Port)
            Dim objClient As SiteClient = OpenForgotPassword()
            objClient.PostBack("", "txt_EmailId", objUser.C1Email, "btnSave", "Send")
            Assert.Equal("eMail Sent successfully.", objClient.Text("lblError"))

            Dim strMail As String = objSmtp.WaitFor().Single()
            Assert.StartsWith("To: " & objUser.C1Email & vbLf & "Subject: (eTimeTrackLite) Forgot Password" & vbLf, strMail)
            Assert.Contains("Your username is: " & objUser.Login & "<br/>", strMail)
            Dim objLink As Match = Regex.Match(strMail, "(http://[^<]*)/ResetPassword\.aspx\?UserId=([^&]*)&Email=([^&]*)&UCode=([^<]*)<")
            Assert.Equal(SiteClient.BaseUrl, objLink.Groups(1).Value)
            Assert.Equal(objUser.UserId.ToString(), Encryption64.Decrypt_QueryString(objLink.Groups(2).Value))
            Assert.Equal(CStr(DatabaseConnection.ExecuteScalar("SELECT UniqueCode FROM Users WHERE UserId=@UserId", "@UserId", objUser.UserId)), Encryption64.Decrypt_QueryString(objLink.Groups(4).Value))
        End Using
    End Sub

    <Fact>
    Public Sub Send_LinksToTheSiteAddress_NotToTheHostTheRequestNamed()
        Dim objUser As User = MakeUser()
        Using objSmtp As Listener = Listener.Smtp()
            SetMailServer(objSmtp.Port)
            Dim strOtherHost As String = SiteClient.BaseUrl.Replace("127.0.0.1", "localhost")
            Dim objClient As New SiteClient
            objClient.Get(strOtherHost & "/Default.aspx")
            objClient.Get(strOtherHost & "/ForgotPassword.aspx")

            objClient.PostBack("", "txt_EmailId", objUser.C1Email, "btnSave", "Send")
            Assert.Contains(SiteClient.BaseUrl & "/ResetPassword.aspx?UserId=", objSmtp.WaitFor().Single())
        End Using
    End Sub

    <Fact>
    Public Sub Send_WithoutAnAddress_OrWithOneNoUserHas_OrNoMailServer_SaysSo()
        Dim objUser As User = MakeUser()
        Dim objClient As SiteClient = OpenForgotPassword()
        objClient.PostBack("", "txt_EmailId", "", "btnSave", "Send")
        Assert.Equal("Please enter email id", objClient.Text("lblError"))

        objClient.PostBack("", "txt_EmailId", UniqueName("nobody") & "@example.com", "btnSave", "Send")
        Assert.Equal("Invalid Email Id.", objClient.Text("lblError"))

        Dim objClosed As Listener = Listener.Smtp()
        objClosed.Dispose()
        SetMailServer(objClosed.Port)
        objClient.PostBack("", "txt_EmailId", objUser.C1Email, "btnSave", "Send")
        Assert.NotEqual("eMail Sent successfully.", objClient.Text("lblError"))
        Assert.NotEqual("", objClient.Text("lblError"))
    End Sub

    <Fact>
    Public Sub ForgotPassword_OpenedWithoutAReferrer_GoesToSignIn()
        Dim objClient As New SiteClient
        objClient.Get("/ForgotPassword.aspx")
        Assert.EndsWith("/Default.aspx", objClient.Url.AbsolutePath)
    End Sub

#Region "Helpers"

    ''' <summary>A user with a mail address of its own, made through the library.</summary>
    Private Shared Function MakeUser() As User
        Dim strLogin As String = UniqueName("forgot")
        Dim objUser As New User With {.Login = strLogin, .Password = EncryptPassword.getEncryptedPassword("pass"), .C1Email = strLogin & "@example.com"}
        Dim objError As New ErrorObj
        UserManagement.AddUser(objUser, objError)
        Assert.Equal("", objError.Message)
        Return objUser
    End Function

    Private Shared Sub SetMailServer(ByVal intPort As Integer)
        Dim objError As New ErrorObj
        MailManagement.UpdateMailDetails(New MailDetails With {.email = "attendance@example.com", .SMTPHost = "127.0.0.1", .Port = intPort}, objError)
        Assert.Equal("", objError.Message)
    End Sub

    ''' <summary>Opens the popup from the sign-in page, as its link does.</summary>
    Private Shared Function OpenForgotPassword() As SiteClient
        Dim objClient As New SiteClient
        objClient.Get("/Default.aspx")
        objClient.Get("/ForgotPassword.aspx")
        Return objClient
    End Function

#End Region

End Class
