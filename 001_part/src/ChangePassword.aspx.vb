Imports eTimeTrackLiteLibrary.Data
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web
Imports eTimeTrackLiteLibrary.Utilities
Imports System.Drawing
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Data.Common

Partial Public Class Admin_ChangePassword
    Inherits System.Web.UI.Page

#Region "Page Load"

    ''' <summary>
    ''' System will be automatically go to this event after opening the page.
    ''' </summary>
    Protected Sub Admin_ChangePassword_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The login page puts the AuthToken value in both the session and a cookie. If either side
        ' is missing or the two differ, the user goes to LogOut.aspx, which ends the session and
        ' expires both cookies.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        ' With no logged-in employee, the script reloads the top window at Default.aspx. The
        ' server-side work for this request still runs after the script is written.
        If Session("LoginEmployee") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='./Default.aspx'</script>")
        End If

    End Sub

#End Region

#Region " Change Admin User Password "

    Protected Sub Btn_Save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Save.Click
        ChangeLoginUserPassword()
    End Sub

    Sub ChangeLoginUserPassword()
        Dim PEmployeeId As Integer
        Dim objErrorObj As New ErrorObj()

        ' The checks run in order and only the first failing one sets the message. For example, a
        ' 51-character new password reports the length error even when the confirmation also
        ' differs.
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
            PEmployeeId = CType(Session("LoginEmployee"), Employee).EmployeeId
            ' The two fields are equal by this point, so the confirm text is the one encrypted and
            ' stored. An empty Message on the error object signals success.
            EmployeeManagement.ChangePassword(PEmployeeId, EncryptPassword.getEncryptedPassword(txt_ConfirmPassword.Text), objErrorObj)
            If objErrorObj.Message <> "" Then
                Lbl_Error.Text = objErrorObj.Message
            Else
                Lbl_Error.ForeColor = Drawing.Color.Blue
                Lbl_Error.Text = "Password Changed Successfully"
            End If
        End If
    End Sub

#End Region
End Class
