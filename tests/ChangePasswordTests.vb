Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities

''' <summary>The administrator site's own password change (006, Admin/ChangePassword.aspx).</summary>
Public Class ChangePasswordTests

    Private Const OldPassword As String = "Old-pass1"
    Private Const NewPassword As String = "New-pass2"

    ''' <summary>A user made through the library, signed in and on the page, opened from Main's menu.</summary>
    Private Shared Function OpenPage(ByVal strLogin As String) As SiteClient
        Dim objError As New ErrorObj
        UserManagement.AddUser(New User With {.Login = strLogin, .Password = EncryptPassword.getEncryptedPassword(OldPassword), .AccessInvisible = True}, objError)
        Assert.Equal("", objError.Message)
        Dim objClient As New SiteClient
        AdminLogin(objClient, strLogin, OldPassword)
        objClient.PostBack("", "btn_EvalutionOk", "OK")
        objClient.Get("/Admin/ChangePassword.aspx")
        Return objClient
    End Function

    Private Shared Function Save(ByVal objClient As SiteClient, ByVal strOld As String, ByVal strNew As String, ByVal strConfirm As String) As String
        objClient.PostBack("", "txt_OldPassword", strOld, "txt_NewPassword", strNew, "txt_ConfirmPassword", strConfirm, "Btn_Save", "Save")
        Return objClient.Text("Lbl_Error")
    End Function

    <Fact>
    Public Sub ChangePassword_TheUserSignsInWithTheNewOne()
        Dim strLogin As String = UniqueName("clerk")
        Dim objClient As SiteClient = OpenPage(strLogin)
        Assert.Equal("Password Changed Successfully", Save(objClient, OldPassword, NewPassword, NewPassword))

        Dim objOther As New SiteClient
        AdminLogin(objOther, strLogin, OldPassword)
        Assert.Equal("Can't Login, Invalid UserName or Password.", objOther.Text("lbl_InValidError"))
        AdminLogin(objOther, strLogin, NewPassword)
        objOther.PostBack("", "btn_EvalutionOk", "OK")
        Assert.EndsWith("/Main.aspx", objOther.Url.AbsolutePath)
    End Sub

    <Fact>
    Public Sub ChangePassword_RefusesAWeakOrUnconfirmedPasswordAndAWrongOldOne()
        Dim objClient As SiteClient = OpenPage(UniqueName("clerk"))
        Assert.StartsWith("Password must have at least 8 characters", Save(objClient, OldPassword, "weakpass", "weakpass"))
        Assert.Equal("Please enter Old Password.", Save(objClient, "", NewPassword, NewPassword))
        Assert.Equal("New Password and Confirm Password doesnot match.", Save(objClient, OldPassword, NewPassword, NewPassword & "x"))
        Assert.Equal("Old Password is not correct.", Save(objClient, "Wrong-pass3", NewPassword, NewPassword))
    End Sub

End Class
