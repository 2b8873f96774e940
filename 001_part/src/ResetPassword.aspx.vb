Imports eTimeTrackLiteLibrary.Data
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web
Imports eTimeTrackLiteLibrary.Utilities
Imports System.Drawing
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Data.Common


Partial Public Class ResetPassword
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' This is written on each valid link load. The save path reads the employee id from ViewState,
    ''' not from this field.
    ''' </summary>
    Public Shared SEmployeeId As String

#Region " Page Load "

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The link is checked only on the first load. Postbacks from the save button skip this
        ' check and rely on the id kept in ViewState.
        If Not IsPostBack Then

            lblError.Text = ""
            hprLink.Visible = False
            hprLink1.Visible = False
            ChangePassword.Visible = True


            Dim strEmployeeId As String = ""
            Dim Stremail As String = ""
            Dim result As String = ""
            Dim UCode As String = ""
            Dim url As String

            url = Request.Url.GetLeftPart(System.UriPartial.Path)
            url = url.Substring(0, url.LastIndexOf("/")).Trim()
            url = url + "/Default.aspx"

            Try
                ' Any exception here, including ToString on a missing query key, lands in the
                ' Catch, which hides the form and shows the invalid-link message.
                strEmployeeId = eTimeTrackLiteLibrary.Utilities.Encryption64.Decrypt_QueryString(Request.QueryString("EmployeeId").ToString)
                Stremail = eTimeTrackLiteLibrary.Utilities.Encryption64.Decrypt_QueryString(Request.QueryString("Email").ToString)
                SEmployeeId = strEmployeeId
                ViewState("SEmployeeId") = strEmployeeId
                UCode = eTimeTrackLiteLibrary.Utilities.Encryption64.Decrypt_QueryString(Request.QueryString("UCode").ToString)
                result = EmployeeManagement.GetEmployeeDetailToResetPasswordViaMailLink(strEmployeeId, Stremail, UCode)

                ' A non-empty result is the rejection text from the lookup. It is shown, the form
                ' is hidden, and a link back to the login page appears.
                If result <> "" Then
                    lblError.Text = result
                    hprLink.Visible = True
                    hprLink.NavigateUrl = url
                    ChangePassword.Visible = False
                End If
            Catch ex As Exception
                lblError.Text = "Invalid Link. Please contact admin for further detail or click below."
                hprLink.Visible = True
                hprLink.NavigateUrl = url
                ChangePassword.Visible = False
            End Try

        End If
    End Sub

#End Region


#Region " Change Login User Password "

    Protected Sub Btn_Save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Save.Click
        ChangeLoginUserPassword()
    End Sub

    Sub ChangeLoginUserPassword()
        Dim PEmployeeId As Integer
        Dim objErrorObj As New ErrorObj()


        ' These are the same ordered checks as the admin change page, and only the first failure
        ' is reported. An empty field has length 0, so it passes the 50-character test and is
        ' caught by the empty check.
        If Len(txt_NewPassword.Text) > 50 Then
            Lbl_Error.Text = "Please enter New Password within 50 characters."
        ElseIf txt_NewPassword.Text = "" Then
            Lbl_Error.Text = "Please enter New Password Password."
        ElseIf Len(txt_ConfirmPassword.Text) > 50 Then
            Lbl_Error.Text = "Please enter Confirm Password within 50 characters."
        ElseIf txt_ConfirmPassword.Text = "" Then
            Lbl_Error.Text = "Please enter Confirm Password Password."
        ElseIf txt_NewPassword.Text <> txt_ConfirmPassword.Text Then
            Lbl_Error.Text = "New Password and Confirm Password doesnot match."
        Else
            PEmployeeId = 0

            ' CInt of a missing ViewState entry yields 0.
            PEmployeeId = CInt(ViewState("SEmployeeId"))
            EmployeeManagement.ChangeEmployeePassword(PEmployeeId, EncryptPassword.getEncryptedPassword(txt_ConfirmPassword.Text), objErrorObj)
            If objErrorObj.Message <> "" Then
                Lbl_Error.Text = objErrorObj.Message
            Else
                Dim objEmployee As New Employee
                objEmployee.EmployeeId = PEmployeeId
                ' On success, the employee's stored forgot-password unique code is set to an empty
                ' string before the success message and login link are shown.
                EmployeeManagement.UpdateUniqueCodeToValidateForgotPasswordLink(objEmployee, "", objErrorObj)
                Lbl_Error.ForeColor = Drawing.Color.Blue
                Lbl_Error.Text = "Password Changed Successfully"
                hprLink1.Visible = True
                ' This is the same folder-relative Default.aspx address built in Page_Load.
                Dim url As String
                url = Request.Url.GetLeftPart(System.UriPartial.Path)
                url = url.Substring(0, url.LastIndexOf("/")).Trim()
                url = url + "/Default.aspx"
                hprLink1.NavigateUrl = url
            End If
        End If
    End Sub

#End Region

End Class
