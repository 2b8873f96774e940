' Lets the user stored in the session change their own password. On load, the page makes three
' checks. It needs a referrer unless the path contains "Default". It needs matching AuthToken
' values in the session and in the cookie. It needs a LoginUser in the session. Btn_Save runs
' ChangeLoginUserPassword, which checks password strength, then the fields, then the old password,
' before it saves. Every outcome is reported through Lbl_Error.
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Utilities

Public Class Admin_ChangePassword
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents Header1 As header
    Protected WithEvents txt_OldPassword As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_NewPassword As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_ConfirmPassword As System.Web.UI.WebControls.TextBox
    Protected WithEvents Btn_Save As System.Web.UI.WebControls.Button
    Protected WithEvents Lbl_Error As System.Web.UI.WebControls.Label
    Protected WithEvents ChangePassword As OboutInc.Window.Window
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm

    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As ASP.global_asax
        Get
            Return CType(Context.ApplicationInstance, ASP.global_asax)
        End Get
    End Property

    Protected Sub Admin_ChangePassword_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' If the page is requested with no referrer, sPage stays empty and the user is sent to
        ' LogOut.aspx.
        If Not Request.FilePath.Contains("Default") Then
            Dim sPage As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                sPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If sPage = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' Both tokens must be present and equal. If either is missing or they differ, the user is
        ' logged out.
        If (Session("AuthToken") IsNot Nothing) AndAlso (Request.Cookies("AuthToken") IsNot Nothing) Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            ' The script changes the parent window's location, so the whole enclosing page returns
            ' to Default.aspx, not just this page.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        End If
    End Sub

    Protected Sub Btn_Save_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Save.Click
        ChangeLoginUserPassword()
    End Sub

    Public Sub ChangeLoginUserPassword()
        Dim Err As New Data.Common.ErrorObj
        Dim sMsg As String = ""

        ' The strength check reports failure only through sMsg. The field checks below run only
        ' when sMsg comes back empty.
        CommonFunctions.ValidateStrongPassword(txt_NewPassword.Text, sMsg)

        If sMsg = "" Then
            ' The first failing check sets the message. For example, a 51-character new password
            ' with an empty confirm box shows only the 50-character message.
            If txt_OldPassword.Text = "" Then
                Lbl_Error.Text = "Please enter Old Password."
            ElseIf Len(txt_NewPassword.Text) > 50 Then
                Lbl_Error.Text = "Please enter New Password within 50 characters."
            ElseIf txt_NewPassword.Text = "" Then
                Lbl_Error.Text = "Please enter New Password."
            ElseIf Len(txt_ConfirmPassword.Text) > 50 Then
                Lbl_Error.Text = "Please enter Confirm Password within 50 characters."
            ElseIf txt_ConfirmPassword.Text = "" Then
                Lbl_Error.Text = "Please enter Confirm Password Password."
            ElseIf txt_NewPassword.Text <> txt_ConfirmPassword.Text Then
                Lbl_Error.Text = "New Password and Confirm Password doesnot match."
            Else
                Dim LoginUserId As Integer = 0
                ' This assumes the session's LoginUser holds a Data.Admin.User.
                LoginUserId = CType(Session("LoginUser"), Data.Admin.User).UserId
                Dim sRetMsg As String = ""
                ' The old password is compared in encrypted form. An empty reply means it matched;
                ' any other reply is shown to the user.
                sRetMsg = Manage.UserManagement.CheckOldPassword(CStr(LoginUserId), EncryptPassword.getEncryptedPassword(txt_OldPassword.Text))
                If sRetMsg = "" Then

                    ' The confirm text is saved. The check above guarantees it equals the new
                    ' password.
                    Manage.UserManagement.ChangePassword(LoginUserId, EncryptPassword.getEncryptedPassword(txt_ConfirmPassword.Text), Err)
                    If Err.Message <> "" Then
                        Lbl_Error.Text = Err.Message
                    Else
                        Lbl_Error.ForeColor = Drawing.Color.Blue
                        Lbl_Error.Text = "Password Changed Successfully"
                    End If
                Else
                    Lbl_Error.Text = sRetMsg
                End If

            End If
        Else
            Lbl_Error.Text = sMsg
        End If

    End Sub

End Class
