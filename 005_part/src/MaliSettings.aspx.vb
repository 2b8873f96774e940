Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Data.Admin

Partial Class Manage_MaliSettings
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Uses the same referrer and AuthToken checks as the other managed pages, then requires the
    ''' "MailSettings" permission. Settings load only on the first request, so postbacks keep the
    ''' user's edits.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Request.FilePath.Contains("Default") Then
            Dim PrevReffer As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                PrevReffer = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If PrevReffer = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        ElseIf Not CType(Session("LoginUser"), User).PermissionNameList.Contains("MailSettings") Then
            Response.Redirect("~/UserPermissions.aspx")
        ElseIf Not IsPostBack Then
            GetMailSettingDetails()
        End If
    End Sub

    ''' <summary>
    ''' Builds a MailDetails from the form and saves it through MailManagement. An invalid port ends
    ''' the handler before anything is saved.
    ''' </summary>
    Protected Sub Btn_Save_Click(sender As Object, e As EventArgs) Handles Btn_Save.Click
        Dim Objobj As New eTimeTrackLiteLibrary.Data.Master.MailDetails, Err As New ErrorObj
        Objobj.SMTPHost = Txt_SMTPServer.Text
        Objobj.EnableSSL = chk_Enable_SSL.Checked
        Objobj.SMTPUserName = Txt_UserName.Text
        Objobj.email = txt_eMailId.Text
        ' "xxxxxxxx" in the password box means the password is unchanged. The value already stored
        ' in the hidden lblSMTPPassword field by GetMailSettingDetails is saved as it is, so it is
        ' not encrypted a second time. Any other text is encrypted before it is stored.
        If Txt_MailSettingsCode.Text = "xxxxxxxx" Then
            Objobj.SMTPPassword = lblSMTPPassword.Value
        Else
            Objobj.SMTPPassword = eTimeTrackLiteLibrary.Utilities.Encryption64.Encrypt(Txt_MailSettingsCode.Text, "ENCRYPTION_KEY_PLACEHOLDER")
        End If
        ' A blank port is stored as 0. A value such as "587" passes the check and is converted,
        ' while "58a" shows the error message and stops the save.
        If txt_PortNo.Text = "" Then
            Objobj.Port = 0
        Else
            If eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateInteger(txt_PortNo.Text) = False Then
                Lbl_Error.Text = "Please Enter Valid Port No.It should be Numeric."
                Exit Sub
            Else
                Objobj.Port = CInt(txt_PortNo.Text)
            End If
        End If
        MailManagement.UpdateMailDetails(Objobj, Err)
        If Err.Message <> "" Then
            Lbl_Error.Text = Err.Message
        Else
            Lbl_Error.Text = "Mail Settings Updated Successfully."
        End If
    End Sub

    ''' <summary>
    ''' Loads the stored settings into the form. If loading fails, Save is disabled so the unloaded
    ''' form cannot be submitted.
    ''' </summary>
    Sub GetMailSettingDetails()
        Dim ObjMaildet As New eTimeTrackLiteLibrary.Data.Master.MailDetails, Err As New ErrorObj
        MailManagement.GetMailDetails(ObjMaildet, Err)
        If Err.Message <> "" Then
            Lbl_Error.Text = Err.Message
            Btn_Save.Enabled = False
            Exit Sub
        Else
            Txt_SMTPServer.Text = ObjMaildet.SMTPHost
            txt_PortNo.Text = CStr(ObjMaildet.Port)
            chk_Enable_SSL.Checked = ObjMaildet.EnableSSL
            Txt_UserName.Text = ObjMaildet.SMTPUserName
            ' The stored password goes into a hidden field and is never written into the password
            ' textbox. Btn_Save_Click reuses it when the masked value is left in place.
            lblSMTPPassword.Value = ObjMaildet.SMTPPassword
            txt_eMailId.Text = ObjMaildet.email
        End If
    End Sub

    ''' <summary>
    ''' Sends a fixed test message to the typed address after checking that it is present and valid.
    ''' Sendmail returns an error string, which is empty on success.
    ''' </summary>
    Protected Sub btn_SendMail_Click(sender As Object, e As EventArgs) Handles btn_SendMail.Click
        Dim Err As String = "", eMail As String = txt_eMailToSend.Text
        If txt_eMailToSend.Text = "" Then
            lbl_SendMailError.Text = "Please enter  email address."
        ElseIf eTimeTrackLiteLibrary.Utilities.CommonFunctions.IsValidEMailAddress(eMail) = False Then
            lbl_SendMailError.Text = "Please enter Valid eMail Address."
        Else
            Dim Sbj As String = "Hi", body As String = "Hi,This is test Mail."
            Err = MailManagement.Sendmail(eMail, Sbj, body, True, False)
            If Err = "" Then
                lbl_SendMailError.Text = "eMail Sent successfully."
            Else
                lbl_SendMailError.Text = Err
            End If
        End If

    End Sub
End Class
