#Region "Include DLLs"

Imports System
Imports System.Web
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports System.Web.Security
Imports System.Data.Sql
Imports System.Security.Cryptography

Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Transaction
Imports eTimeTrackLiteLibrary.Data.Leave
Imports eTimeTrackLiteLibrary.Data.Exception

#End Region

Partial Public Class Admin_ForgotPassword
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Validates the typed address, stores a new GUID against the matching employee, then mails a
    ''' reset link that carries that GUID; every outcome, success or failure, is reported through
    ''' lblError.
    ''' </summary>
    Protected Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click

        If txt_EmailId.Text <> "" Then
            lblError.Text = ""
            Dim EmpObj As New Employee
            Dim ErrObj As New ErrorObj
            ' CheckValidEmployeeEmailID fills EmpObj and ErrObj, and both are read afterwards: a
            ' non-empty ErrObj.Message means the lookup failed, while an empty EmployeeCode with
            ' no message means no employee has this address.
            eTimeTrackLiteLibrary.Manage.EmployeeManagement.CheckValidEmployeeEmailID(EmpObj, txt_EmailId.Text, ErrObj)

            Dim UniqueCode As String = String.Empty

            If ErrObj.Message <> "" Then
                lblError.Text = "Error:-" & ErrObj.Message
            Else
                lblError.Text = ""
                If EmpObj.EmployeeCode = "" Then
                    lblError.Text = "Invalid Email Id."

                ElseIf EmpObj.LoginName = "" Then
                    lblError.Text = "Please contact admin to set Default LoginName and Password."

                Else

                    ' The GUID is stored before the mail is built, so the UCode value in the link
                    ' can be matched against what is saved for the employee.
                    UniqueCode = Convert.ToString(Guid.NewGuid())
                    eTimeTrackLiteLibrary.Manage.EmployeeManagement.UpdateUniqueCodeToEmployeeValidateForgotPasswordLink(EmpObj, UniqueCode, ErrObj)
                    ' If storing the code fails, the handler stops here, so no link is mailed with
                    ' a code that was never saved.
                    If ErrObj.Message <> "" Then
                        lblError.Text = "Error:-" & ErrObj.Message
                        Exit Sub
                    End If

                    Dim CurrentPageURL As String = System.Configuration.ConfigurationManager.AppSettings("SiteURL") & Request.Url.AbsolutePath
                    ' Cuts the page name off after the last slash, e.g. SiteURL "X" plus
                    ' "/Admin/ForgotPassword.aspx" gives "X/Admin", so the link points to
                    ' ResetPassword.aspx in the same folder as this page.
                    CurrentPageURL = CurrentPageURL.Substring(0, CurrentPageURL.LastIndexOf("/")).Trim()

                    Dim Subject As String = "(eTimeTrackLite) Forgot Password"
                    Dim eMessage As String = ""
                    eMessage = "Dear Employee,<br/>"
                    eMessage &= "You requested that your employee password for the eTimeTrackLite attendance master website be sent to you via email.<br/>"
                    eMessage &= "Your LoginName is: " & EmpObj.LoginName.ToString() & "<br/><br/>"
                    eMessage &= "If you want to reset your password, follow the link below or copy and paste the URL into your browser:<br/><br/>"
                    ' EmployeeId, Email and UCode are each passed through Encrypt_QueryString on
                    ' their own before being joined into the query string.
                    eMessage &= CurrentPageURL & "/ResetPassword.aspx?EmployeeId=" & Encryption64.Encrypt_QueryString(EmpObj.EmployeeId.ToString()) & "&Email=" & Encryption64.Encrypt_QueryString(EmpObj.Email.ToString()) & "&UCode=" & Encryption64.Encrypt_QueryString(UniqueCode) & "<br/><br/>"
                    eMessage &= "If you did not request this email, you can safely ignore it.<br/><br/>"
                    eMessage &= "Thank You,<br/>"
                    eMessage &= "eTimeTrackLite Support Team."


                    ' An empty result is treated as success; any other returned text is shown to
                    ' the user as the error.
                    Dim ResultSendmail As String = MailManagement.Sendmail(txt_EmailId.Text, Subject, eMessage, True, False)

                    If ResultSendmail = "" Then
                        lblError.Text = "eMail Sent successfully."
                    Else
                        lblError.Text = ResultSendmail
                    End If

                End If
            End If
        Else
            lblError.Text = "Please enter email id"
            Exit Sub
        End If

    End Sub

    Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load

        Dim RefferUrl As String = ""

        If Request.UrlReferrer IsNot Nothing Then
            ' Takes only the last path segment of the referring URL, e.g. a referrer ending in
            ' "/Default.aspx" gives "Default.aspx".
            RefferUrl = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
        End If

        ' A request with no referrer, such as a typed address, is sent to Default.aspx, and the
        ' redirect ends the request before any button handler runs.
        If RefferUrl = "" Then
            Response.Redirect("~/Default.aspx")
        End If

    End Sub
End Class
