' Shows the product's license details and lets the user submit a new license key. Page_Load checks
' that the session holds the settings and that the user has permission. On the first request it
' calls LoadDetails, then shows either the regular or the cloud panel depending on the request
' URL. LoadDetails reloads the settings into Session("MasterSettings"), which the license handler
' later reads and updates before saving.
Imports System.Web
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Manage

Partial Public Class AboutUs
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Without settings in the session, the whole frame set is sent back to the start page, not
        ' just this frame.
        If (Session("MasterSettings") Is Nothing) Then
            Response.Write("<script type='text/javascript'>top.location.href='Default.aspx'</script>")
            Return
        End If

        If Not CType(HttpContext.Current.Session("LoginUser"), User).PermissionNameList.Contains("AboutUs") Then
            Response.Redirect("~/UserPermissions.aspx")
            Return
        End If
        ' The dialog is forced visible on every request, including postbacks.
        Me.AboutUsDialog.VisibleOnLoad = True
        AboutUsDialog.Visible = True

        If Not IsPostBack Then
            lbl_TrialVersion.Text = ""
            LoadDetails()
            ' The stored request URL decides which panel shows; the cloud panel also gets a
            ' shorter dialog.
            If Application("GlobalPageRequestURL").ToString.ToLower.Contains("timecloud.example") Then
                eTimeRegular.Visible = False
                eTimeCloud.Visible = True
                AboutUsDialog.Height = "120"
            Else
                eTimeRegular.Visible = True
                eTimeCloud.Visible = False
            End If
            Return
        End If

    End Sub

    Public Sub lnk_EditLicense_onServerClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim bool As Boolean
        Dim CloudImport As Boolean
        Dim LicenseValid As Boolean
        Dim iNoOfDevice As Integer
        Dim emp As Integer
        Dim NewLicense As String
        NewLicense = txt_LicenceKey.Text
        CloudImport = False

        ' The flags tested below keep their initial False unless this call changes them.
        bool = MasterSettingsManagement.ValidateLicense(NewLicense, CType(Me.Session("MasterSettings"), MasterSettings).ActivationCodeFromFile, emp, iNoOfDevice, CloudImport, LicenseValid, False)
        ' The failure text is set first and only replaced when validation succeeds.
        lbl_Message.Text = "Invalid License Key"
        If (bool = True And LicenseValid) Then
            lbl_TrialVersion.Text = ""
            If (txt_LicenceKey.Text <> NewLicense) Then
                CType(Me.Session("MasterSettings"), MasterSettings).LicenseStatus = "Not Blocked"
            End If
            CType(Me.Session("MasterSettings"), MasterSettings).License = txt_LicenceKey.Text
            ' The activation code read from file becomes the stored code before the settings are
            ' saved.
            CType(Me.Session("MasterSettings"), MasterSettings).ActivationCode = (CType(Me.Session("MasterSettings"), MasterSettings).ActivationCodeFromFile)
            Call MasterSettingsManagement.SaveLicenseKey(CType(Me.Session("MasterSettings"), MasterSettings))
            lbl_Message.ForeColor = Drawing.Color.Blue
            CType(Me.Session("MasterSettings"), MasterSettings).IsTrialLicense = False
            lbl_Message.Text = "License Key Updated Successfully."
        End If
        ' For a cloud key this message overwrites any success message set above.
        If (bool = True And CloudImport) Then
            lbl_Message.Text = "Cloud License Key"
        End If
        Return
    End Sub

    Private Sub LoadDetails()
        Dim ErrorObj As New ErrorObj
        Dim objLoginSettings As New MasterSettings
        ' The settings are read fresh and replace the session copy, so later reads on this page
        ' see saved values.
        Call MasterSettingsManagement.GetMasterSettingsDetails(objLoginSettings, ErrorObj, True)
        Session("MasterSettings") = objLoginSettings
        lbl_SoftwareVersion.Text = CType(Me.Session("MasterSettings"), MasterSettings).Version

        txt_LicenceKey.Text = CType(Me.Session("MasterSettings"), MasterSettings).License
        lbl_ActivationCode.Text = CType(Me.Session("MasterSettings"), MasterSettings).ActivationCodeFromFile
        lbl_Noofemployee.Text = "(#Employees:" & CType(Me.Session("MasterSettings"), MasterSettings).LEmployees & ")"
        lbl_NoofDevice.Text = "(#Device:" & CType(Me.Session("MasterSettings"), MasterSettings).LDevices & ")"

        lbl_cloudEmployee.Text = "(#Employees:" & CType(Me.Session("MasterSettings"), MasterSettings).LEmployees & ")"
        lbl_cloudDevice.Text = "(#Device:" & CType(Me.Session("MasterSettings"), MasterSettings).LDevices & ")"
        ' A device count of 990 or more is shown as unlimited, but only on the regular labels; the
        ' cloud labels keep the numbers.
        If (CType(Me.Session("MasterSettings"), MasterSettings).LDevices >= 990) Then
            lbl_Noofemployee.Text = "(#Employees:No Limit)"
            lbl_NoofDevice.Text = "(#Device:No Limit)"
        End If
        lbl_CloudVersion.Text = CType(Me.Session("MasterSettings"), MasterSettings).Version
        ' An expiry value CDate cannot convert leaves the field blank instead of failing the page.
        Try
            txt_CloudExpiry.Text = CDate(CType(Me.Session("MasterSettings"), MasterSettings).CloudExpiryDate).ToString("yyyy-MM-dd")
        Catch ex As Exception
            txt_CloudExpiry.Text = ""
        End Try

        ' For example, 200 licensed employees marks a trial and 201 does not.
        If (CType(Me.Session("MasterSettings"), MasterSettings).LEmployees <= 200) Then
            lbl_TrialVersion.Text = "Trial Version: "
        End If
    End Sub

End Class
