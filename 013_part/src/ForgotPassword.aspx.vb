Imports System.Web
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities

Partial Public Class Admin_ForgotPassword
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Looks up the user by email, stores a new GUID against that user, then mails a reset link
    ''' that carries the encrypted user id, email and code. Each step runs only if the one before it
    ''' reported no error.
    ''' </summary>
    Protected Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If txt_EmailId.Text <> "" Then
            lblError.Text = ""
            Dim usr As Admin.User = New Admin.User()
            Dim err = New Common.ErrorObj()
            ' Fills usr from the email address. A lookup that finds nothing leaves usr.Login empty
            ' rather than setting err.
            UserManagement.CheckValidEmailID(usr, txt_EmailId.Text, err)
            Dim uniqueCode As String = String.Empty
            If Not err.Message = "" Then

                lblError.Text = "Error:-" & err.Message
            Else
                lblError.Text = ""
                If usr.Login = "" Then
                    lblError.Text = "Invalid Email Id."

                Else
                    ' A fresh GUID is made for each request. It is saved before the mail is built,
                    ' so a link is sent only for a code that was stored.
                    uniqueCode = Convert.ToString(Guid.NewGuid())
                    UserManagement.UpdateUniqueCodeToValidateForgotPasswordLink(usr, uniqueCode, err)
                    If Not err.Message = "" Then
                        lblError.Text = "Error:-" & err.Message
                        Exit Sub
                    End If
                    Dim mailbody As String
                    Dim subject As String
                    Dim curUrl As String = System.Configuration.ConfigurationManager.AppSettings("SiteURL") & HttpContext.Current.Request.Url.AbsolutePath
                    curUrl = curUrl.Substring(0, curUrl.LastIndexOf("/")).Trim()

                    subject = "(eTimeTrackLite) Forgot Password"

                    mailbody = ""

                    mailbody = "Dear User,<br/>"
                    mailbody += "You requested that your user password for the eTimeTrackLite website be sent to you via email.<br/>"
                    mailbody += "Your username is: " & usr.Login.ToString() & "<br/><br/>"
                    mailbody += "If you want to reset your password, follow the link below or copy and paste the URL into your browser:<br/><br/>"
                    ' Each query value is encrypted on its own with Encrypt_QueryString. The page
                    ' that receives the link must decode all three parameters.
                    mailbody += curUrl & "/ResetPassword.aspx?UserId=" & Encryption64.Encrypt_QueryString(usr.UserId.ToString()) & "&Email=" & Encryption64.Encrypt_QueryString(usr.C1Email.ToString()) & "&UCode=" & Encryption64.Encrypt_QueryString(uniqueCode) & "<br/><br/>"
                    mailbody += "If you did not request this email, you can safely ignore it.<br/><br/>"
                    mailbody += "Thank You,<br/>"
                    mailbody += "eTimeTrackLite Support Team."

                    ' Sendmail returns an empty string on success; any other text is shown to the
                    ' user as the error.
                    Dim strMailStatus As String = MailManagement.Sendmail(txt_EmailId.Text, subject, mailbody, True, False)
                    If strMailStatus = "" Then
                        lblError.Text = "eMail Sent successfully."
                    Else
                        lblError.Text = strMailStatus
                    End If
                End If
            End If

        Else
            lblError.Text = "Please enter email id"
        End If

    End Sub

    ''' <summary>
    ''' Any request without a referrer, such as one typed straight into the address bar, is sent
    ''' back to Default.aspx.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim strPrevUrl As String = ""
        If (Not Request.UrlReferrer Is Nothing) Then
            strPrevUrl = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
        End If
        If (strPrevUrl = "") Then
            Response.Redirect("~/Default.aspx")
        End If
    End Sub
End Class
