' Shows and saves the application's master settings: attendance rules, shift times, employee-code
' options and automatic backup. Every request first passes the referrer, auth-token, login and
' permission checks in the load handler. On the first request the hour/minute, month/day and
' backup-day lists are filled, and then GetMasterDetails selects the stored values in them. On
' save, Btn_Save_Click validates the inputs, writes them through MasterSettingsManagement and
' copies them into the MasterSettings object held in session. Because GetMasterDetails selects by
' value, the list fillers must run before it.
Imports System.Web

Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities

Partial Public Class Manage_MasterSettings_DBBackUp
    Inherits System.Web.UI.Page


#Region "Page Load"
    ''' <summary>
    ''' The checks run in order: referrer, auth token, login, then permission. Response.Redirect
    ''' with a single argument ends the response, so each later check runs only when the earlier
    ''' ones pass.
    ''' </summary>
    Protected Sub Manage_MasterSettings_Load(sender As Object, e As EventArgs) Handles Me.Load
        'For Avoding Back Button from Previous Page After logout.
        If Not Request.FilePath.Contains("Default") Then
            Dim strPath As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                ' Takes the last path segment of the referring URL, so a referrer ending in
                ' /Manage/Home.aspx gives "Home.aspx". A request with no referrer, such as a typed
                ' URL, leaves the string empty and is sent to logout.
                strPath = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If strPath = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        'Check for Authentication
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            ' The session token must equal the cookie of the same name. If either one is missing,
            ' the else branch also logs the user out.
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        'End of Authentication
        If Session("LoginUser") Is Nothing Then
            ' Instead of a server redirect, this writes a script that moves the parent window to
            ' the login page, so the whole frameset leaves and not just this frame.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub
        Else
            ' The user object kept in session must list "MasterSettings" among its permission
            ' names.
            If Not (CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User)).PermissionNameList.Contains("MasterSettings") Then
                Response.Redirect("~/UserPermissions.aspx")
                Exit Sub
            End If

        End If
        ' The lists are filled only on the first request, and on postback view state keeps their
        ' items and selections. Filling them again would append duplicate items to drp_DaysBackup.
        If Not Page.IsPostBack Then
            LoadTimings()
            LoadCalendar()
            LoadDaysBackup()
            GetMasterDetails()

        End If

    End Sub
#End Region

#Region "Load Day Backup"
    Sub LoadDaysBackup()
        ' Adds the values "1" through "31" as text, so GetMasterDetails can select the stored
        ' backup-day count by value.
        For b As Integer = 1 To 31
            drp_DaysBackup.Items.Add(CStr(b))
        Next

    End Sub

#End Region

#Region "Save Button"
    Protected Sub Btn_Save_Click(sender As Object, e As EventArgs) Handles Btn_Save.Click
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objMasterSettings As New eTimeTrackLiteLibrary.Data.Admin.MasterSettings
        ' Alphanumeric employee codes are always saved as true, whatever the page shows.
        objMasterSettings.IsAlphaNumericEmployeeCode = True

        objMasterSettings.IsEmpCodeAndEmpCodeInDeviceIsSame = chk_EmployeeCodeindeviceisnotsame.Checked
        objMasterSettings.IsFixedShift = chk_FixedShift.Checked
        ' Builds "HH:MM" from the two lists, so 09 and 30 give "09:30". GetMasterDetails later
        ' splits this on ':' to restore the lists.
        objMasterSettings.shiftBeginTime = msktxt_hhBeginTime.SelectedValue + ":" + msktxt_mmBeginTime.SelectedValue
        objMasterSettings.shiftEndTime = msktxt_hhEndTime.SelectedValue + ":" + msktxt_mmEndTime.SelectedValue
        Dim strDate As String
        ' Joins the chosen month and day to the current year so the pair can be checked as a date.
        ' For example, month 4 and day 15 give "<year>-4-15". Only the day and month are stored.
        strDate = CStr(Now.Year) + "-" + drp_Month.SelectedValue + "-" + drp_Date.SelectedValue
        If eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(strDate) = False Then
            Lbl_Error.Text = "Please enter valid Attendence Year Starts On."
            Exit Sub
        Else
            objMasterSettings.AttendanceYearStartDate = drp_Date.SelectedValue
            objMasterSettings.AttendanceYearStartMonth = drp_Month.SelectedValue
        End If
        ' Each failed check shows its message and exits before UpdateMasterDetails, so nothing is
        ' saved until every field passes.
        If Not eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateInteger(txt_PunchbeginDuration.Text) Then
            Lbl_Error.Text = "Please enter punch begin duration as a numeric value."
            Exit Sub
        Else
            objMasterSettings.PunchBeginDuration = txt_PunchbeginDuration.Text
        End If
        If Not eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateInteger(txt_DiffBetweenTwoPunch.Text) Then
            Lbl_Error.Text = "Please enter minimum diffrence between two Punches as a numeric value."
            Exit Sub
        Else
            objMasterSettings.MinDiffBetweenTwoPunch = CInt(txt_DiffBetweenTwoPunch.Text)
        End If

        ' The dropdown value is compared as text. Any value other than "Auto Shift" is saved as
        ' the previous-day shift mode.
        If drp_IsAutoShift.Value = "Auto Shift" Then
            objMasterSettings.IsAutoShift = True
        Else
            objMasterSettings.IsAutoShift = False
        End If
        ' The extra-hour shift expiry is written as 240 on every save; it is not read from the
        ' page.
        objMasterSettings.ExtraHourShiftExpires = 240
        objMasterSettings.IsAutoBackUp = chk_AutoBackup.Checked
        objMasterSettings.BackUpdays = CInt(drp_DaysBackup.SelectedValue)
        ' The path is saved exactly as it appears in the text box, which
        ' chk_AutoBackup_CheckedChanged fills or clears.
        objMasterSettings.AutoBackuppath = txt_Path.Text

        eTimeTrackLiteLibrary.Manage.MasterSettingsManagement.UpdateMasterDetails(objMasterSettings, objError)
        ' An empty message from UpdateMasterDetails means the update succeeded.
        If objError.Message <> "" Then
            Lbl_Error.Text = objError.Message
        Else
            Lbl_Error.Text = "Master Settings Updated Successfully."
            ' Only after a successful update, the session copy is changed field by field, so other
            ' pages see the new values without reloading. The backup settings and
            ' ExtraHourShiftExpires are not copied into it.
            CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsAlphaNumericEmployeeCode = True
            CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsEmpCodeAndEmpCodeInDeviceIsSame = chk_EmployeeCodeindeviceisnotsame.Checked
            CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsFixedShift = chk_FixedShift.Checked
            CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).shiftBeginTime = msktxt_hhBeginTime.SelectedValue + ":" + msktxt_mmBeginTime.SelectedValue
            CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).shiftEndTime = msktxt_hhEndTime.SelectedValue + ":" + msktxt_mmEndTime.SelectedValue
            CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).AttendanceYearStartDate = drp_Date.SelectedValue
            CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).AttendanceYearStartMonth = drp_Month.SelectedValue
            CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).PunchBeginDuration = txt_PunchbeginDuration.Text
            CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).MinDiffBetweenTwoPunch = CInt(txt_DiffBetweenTwoPunch.Text)
            If drp_IsAutoShift.Value = "Auto Shift" Then
                CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsAutoShift = True
            Else
                CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsAutoShift = False
            End If
            ' hdn_FixedShift holds the fixed-shift state loaded by GetMasterDetails. When the
            ' checkbox no longer matches it, the whole parent window is sent back to the default
            ' page.
            If hdn_FixedShift.Value <> chk_FixedShift.Checked Then
                Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            End If
        End If
    End Sub
#End Region

#Region "Get Master Details"
    Sub GetMasterDetails()
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objMasterSettings As New eTimeTrackLiteLibrary.Data.Admin.MasterSettings
        eTimeTrackLiteLibrary.Manage.MasterSettingsManagement.GetMasterSettingsDetails(objMasterSettings, objError, True)
        If objError.Message <> "" Then
            ShowMessage(objError.Message)
        Else

            chk_EmployeeCodeindeviceisnotsame.Checked = objMasterSettings.IsEmpCodeAndEmpCodeInDeviceIsSame
            chk_FixedShift.Checked = objMasterSettings.IsFixedShift

            hdn_FixedShift.Value = chk_FixedShift.Checked
            Dim beginTime As String = ""
            Dim EndTime As String = ""
            beginTime = objMasterSettings.shiftBeginTime
            EndTime = objMasterSettings.shiftEndTime
            ' Index 0 is the hour and index 1 the minute. Each part must match an item that
            ' LoadTimings added, or the selection cannot be made.
            msktxt_hhBeginTime.SelectedValue = beginTime.Split(":"c)(0)
            msktxt_mmBeginTime.SelectedValue = beginTime.Split(":"c)(1)
            msktxt_hhEndTime.SelectedValue = EndTime.Split(":"c)(0)
            msktxt_mmEndTime.SelectedValue = EndTime.Split(":"c)(1)
            txt_DiffBetweenTwoPunch.Text = objMasterSettings.MinDiffBetweenTwoPunch
            ' The month and day go through CInt, so a stored "04" becomes 4 and is matched against
            ' the list as "4".
            drp_Month.SelectedValue = CInt(objMasterSettings.AttendanceYearStartMonth)
            txt_PunchbeginDuration.Text = CInt(objMasterSettings.PunchBeginDuration)
            drp_Date.Text = CInt(objMasterSettings.AttendanceYearStartDate)
            If objMasterSettings.IsAutoShift Then
                drp_IsAutoShift.Value = "Auto Shift"
            Else
                drp_IsAutoShift.Value = "Previous Day Shift"
            End If
            drp_DaysBackup.SelectedValue = objMasterSettings.BackUpdays
            ' An empty stored path means automatic backup is off. Any stored path instead displays
            ' the server-mapped DatabaseBackupFolder, which is the same value the checkbox handler
            ' fills in.
            If objMasterSettings.AutoBackuppath = "" Then
                chk_AutoBackup.Checked = False
                txt_Path.Text = ""
            Else
                chk_AutoBackup.Checked = True
                txt_Path.Text = Server.MapPath("DatabaseBackupFolder")
            End If
        End If
    End Sub
#End Region

#Region "Show Messsage"
    Sub ShowMessage(Msg)
        Dim strScript As String
        ' JavaScriptStringEncode escapes quotes and backslashes, so the message stays inside the
        ' alert's string literal.
        strScript = "<script language=JavaScript> alert('" & System.Web.HttpUtility.JavaScriptStringEncode(Msg) & "'); <" & "/script>"
        ' Because the key is "regJSval", only one such alert is registered per request.
        Page.RegisterStartupScript("regJSval", strScript)
    End Sub

#End Region

#Region "Load Timings"

    Sub LoadTimings()
        CommonFunctions.LoadTime(msktxt_hhBeginTime, msktxt_mmBeginTime)
        CommonFunctions.LoadTime(msktxt_hhEndTime, msktxt_mmEndTime)
    End Sub
#End Region

#Region "Load Calendar"
    Sub LoadCalendar()
        ' A temporary list is passed as LoadCalender's first argument, and only drp_Month and
        ' drp_Date stay on the page.
        Dim drp_TempDate As New System.Web.UI.WebControls.DropDownList

        CommonFunctions.LoadCalender(drp_TempDate, drp_Month, drp_Date)
    End Sub
#End Region

    ''' <summary>
    ''' Keeps txt_Path in step with the checkbox: checking it fills in the server-mapped
    ''' DatabaseBackupFolder path, and unchecking it clears the path.
    ''' </summary>
    Protected Sub chk_AutoBackup_CheckedChanged(sender As Object, e As EventArgs) Handles chk_AutoBackup.CheckedChanged
        If chk_AutoBackup.Checked Then
            txt_Path.Text = Server.MapPath("DatabaseBackupFolder")
        Else
            txt_Path.Text = ""
        End If
    End Sub
End Class
