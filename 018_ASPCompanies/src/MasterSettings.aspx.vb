' Implements the master settings page, where an authorised user views and edits the system-wide
' attendance settings. On first load, Load checks the referrer, session token and permission,
' fills the time and calendar drop-downs, then GetMasterDetails copies the stored settings into
' the controls. Btn_Save_Click validates the inputs, builds a fresh MasterSettings object, saves
' it through MasterSettingsManagement and mirrors most values into the session copy. The hidden
' field written during load lets the save handler notice a change to the fixed shift flag and
' reload the parent window.
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities

Public Class Manage_MasterSettings
    Inherits System.Web.UI.Page

    Protected WithEvents Head1 As System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents MyHeader As header
    Protected WithEvents chk_EmployeeCodeindeviceisnotsame As System.Web.UI.WebControls.CheckBox
    Protected WithEvents chk_FixedShift As System.Web.UI.WebControls.CheckBox
    Protected WithEvents msktxt_hhBeginTime As System.Web.UI.WebControls.DropDownList
    Protected WithEvents msktxt_mmBeginTime As System.Web.UI.WebControls.DropDownList
    Protected WithEvents msktxt_hhEndTime As System.Web.UI.WebControls.DropDownList
    Protected WithEvents msktxt_mmEndTime As System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_Date As System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_Month As System.Web.UI.WebControls.DropDownList
    Protected WithEvents txt_DiffBetweenTwoPunch As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_PunchbeginDuration As System.Web.UI.WebControls.TextBox
    Protected WithEvents drp_IsAutoShift As System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents rdoWebService As System.Web.UI.WebControls.RadioButton
    Protected WithEvents rdoWebApplication As System.Web.UI.WebControls.RadioButton
    Protected WithEvents trGetEmployeeLogs As System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents chk_AllowOTToDepartmentHead As System.Web.UI.WebControls.CheckBox
    Protected WithEvents Lbl_Error As System.Web.UI.WebControls.Label
    Protected WithEvents Btn_Save As System.Web.UI.WebControls.Button
    Protected WithEvents hdn_FixedShift As System.Web.UI.WebControls.HiddenField
    Protected WithEvents MasterSettings As OboutInc.Window.Window
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm

    Protected Sub Manage_MasterSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Any page whose path lacks "Default" must be reached from another page; with no referrer
        ' the user is sent to LogOut.aspx, and Response.Redirect ends the request there.
        If (Not Request.FilePath.Contains("Default")) Then
            Dim PrevPageUrl As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                PrevPageUrl = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If PrevPageUrl = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The session token must exist and equal the AuthToken cookie; a missing value on either
        ' side counts as a mismatch and logs the user out.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then

            ' With no logged-in user, the page only emits a script that sends the parent window to
            ' Default.aspx, so none of the controls are filled.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            Dim User As eTimeTrackLiteLibrary.Data.Admin.User = Session("LoginUser")
            If Not User.PermissionNameList.Contains("MasterSettings") Then
                Response.Redirect("~/UserPermissions.aspx")
            ElseIf Not Page.IsPostBack Then

                ' These defaults are set first, so they hold only when GetMasterDetails fails or
                ' leaves them unchanged.
                rdoWebService.Checked = True
                trGetEmployeeLogs.Visible = False

                ' The drop-down items must exist before GetMasterDetails sets SelectedValue,
                ' because assigning a value with no matching item throws.
                LoadTimings()
                LoadCalendar()

                GetMasterDetails()

            End If
        End If
    End Sub
    Protected Sub Btn_Save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_Save.Click
        Dim ErrObj As Common.ErrorObj = New Common.ErrorObj()

        Dim ObjMasterSettings As New eTimeTrackLiteLibrary.Data.Admin.MasterSettings
        ' This flag is always saved as True, whatever the page shows.
        ObjMasterSettings.IsAlphaNumericEmployeeCode = True
        ObjMasterSettings.IsEmpCodeAndEmpCodeInDeviceIsSame = chk_EmployeeCodeindeviceisnotsame.Checked
        ObjMasterSettings.IsFixedShift = chk_FixedShift.Checked
        ObjMasterSettings.shiftBeginTime = msktxt_hhBeginTime.SelectedValue + ":" + msktxt_mmBeginTime.SelectedValue
        ObjMasterSettings.shiftEndTime = msktxt_hhEndTime.SelectedValue + ":" + msktxt_mmEndTime.SelectedValue

        ' The current year is combined with the chosen month and day so that ValidateTime checks
        ' the pair as a full date. On failure the handler exits before anything is saved.
        Dim AttendenceYearStartDate As String = Now.Year & "-" & drp_Month.SelectedValue & "-" & drp_Date.SelectedValue
        If Not CommonFunctions.ValidateTime(AttendenceYearStartDate) Then
            Lbl_Error.Text = "Please enter valid Attendence Year Starts On."
            Exit Sub
        End If

        ObjMasterSettings.AttendanceYearStartDate = drp_Date.SelectedValue
        ObjMasterSettings.AttendanceYearStartMonth = drp_Month.SelectedValue
        ObjMasterSettings.PunchBeginDuration = txt_PunchbeginDuration.Text

        ' The text is checked before the CInt below, which would throw on non-numeric input.
        If Not CommonFunctions.ValidateInteger(txt_DiffBetweenTwoPunch.Text) Then
            Lbl_Error.Text = "Please enter minimum diffrence between two Punches as a numeric value."
            Exit Sub
        End If

        ObjMasterSettings.MinDiffBetweenTwoPunch = CInt(txt_DiffBetweenTwoPunch.Text)
        If drp_IsAutoShift.Value = "Auto Shift" Then
            ObjMasterSettings.IsAutoShift = True
        Else
            ObjMasterSettings.IsAutoShift = False
        End If

        'Condition is 24 Hrs for false and 240 for on but previious not used , now ExtraHourShiftExpires is changed
        '240 for FALSE AND 1 to 23 for TRUE
        ObjMasterSettings.ExtraHourShiftExpires = 240

        ' The backup fields are written as fixed values on every save, so this page always turns
        ' automatic backup off.
        ObjMasterSettings.IsAutoBackUp = False
        ObjMasterSettings.BackUpdays = 1
        ObjMasterSettings.AutoBackuppath = ""

        ' If neither radio button is checked, IsServiceOrWebApplication keeps whatever value a new
        ' MasterSettings object starts with.
        If (rdoWebService.Checked = True) Then
            ObjMasterSettings.IsServiceOrWebApplication = "Web Process"
        ElseIf (rdoWebApplication.Checked = True) Then
            ObjMasterSettings.IsServiceOrWebApplication = "Web Application"
        End If

        If chk_AllowOTToDepartmentHead.Checked Then
            ObjMasterSettings.IsAllowOTUpdateToDepartmentHead = True
        Else
            ObjMasterSettings.IsAllowOTUpdateToDepartmentHead = False
        End If

        MasterSettingsManagement.UpdateMasterDetails(ObjMasterSettings, ErrObj)

        ' An empty error message means the update succeeded, and only then is the session copy
        ' changed.
        If ErrObj.Message = "" Then
            Lbl_Error.Text = "Master Settings Updated Successfully."

            ' The session object is updated in place so later requests see the new values without
            ' reloading them. The service mode and the department head OT flag are not copied into
            ' it here.
            DirectCast(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsAlphaNumericEmployeeCode = True
            DirectCast(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsEmpCodeAndEmpCodeInDeviceIsSame = chk_EmployeeCodeindeviceisnotsame.Checked
            DirectCast(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsFixedShift = chk_FixedShift.Checked
            DirectCast(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).shiftBeginTime = msktxt_hhBeginTime.SelectedValue + ":" + msktxt_mmBeginTime.SelectedValue
            DirectCast(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).shiftEndTime = msktxt_hhEndTime.SelectedValue + ":" + msktxt_mmEndTime.SelectedValue

            DirectCast(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).AttendanceYearStartDate = drp_Date.SelectedValue
            DirectCast(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).AttendanceYearStartMonth = drp_Month.SelectedValue
            DirectCast(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).PunchBeginDuration = txt_PunchbeginDuration.Text
            DirectCast(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).MinDiffBetweenTwoPunch = CInt(txt_DiffBetweenTwoPunch.Text)

            If drp_IsAutoShift.Value = "Auto Shift" Then
                DirectCast(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsAutoShift = True
            Else
                DirectCast(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsAutoShift = False
            End If

            ' hdn_FixedShift holds the fixed shift flag as it was when the page was loaded. If the
            ' saved flag differs, the parent window is reloaded at Default.aspx.
            If (hdn_FixedShift.Value <> chk_FixedShift.Checked) Then
                Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            End If
        Else
            Lbl_Error.Text = ErrObj.Message
        End If
    End Sub
    Public Sub GetMasterDetails()

        Dim ErrObj1 As Common.ErrorObj = New Common.ErrorObj()
        Dim ObjMasterSettings As New eTimeTrackLiteLibrary.Data.Admin.MasterSettings

        ' Fills ObjMasterSettings and reports problems through ErrObj1; a non-empty message is
        ' shown as an alert, and the controls keep their defaults.
        MasterSettingsManagement.GetMasterSettingsDetails(ObjMasterSettings, ErrObj1, True)

        If ErrObj1.Message <> "" Then
            ShowMessage(ErrObj1.Message)
        Else

            chk_EmployeeCodeindeviceisnotsame.Checked = ObjMasterSettings.IsEmpCodeAndEmpCodeInDeviceIsSame
            chk_FixedShift.Checked = ObjMasterSettings.IsFixedShift
            ' Records the flag as loaded, so the save handler can compare against it.
            hdn_FixedShift.Value = chk_FixedShift.Checked
            Dim BeginTime As String = ""
            Dim EndTime As String = ""
            BeginTime = ObjMasterSettings.shiftBeginTime
            EndTime = ObjMasterSettings.shiftEndTime
            ' The stored times must contain a colon, as in "08:30"; without one, index 1 of the
            ' split is out of range and throws.
            msktxt_hhBeginTime.SelectedValue = BeginTime.Split(":")(0)
            msktxt_mmBeginTime.SelectedValue = BeginTime.Split(":")(1)
            msktxt_hhEndTime.SelectedValue = EndTime.Split(":")(0)
            msktxt_mmEndTime.SelectedValue = EndTime.Split(":")(1)

            txt_DiffBetweenTwoPunch.Text = ObjMasterSettings.MinDiffBetweenTwoPunch

            ' CInt removes leading zeros, so a stored month of "04" selects the item whose value
            ' is "4". The drop-down values must therefore be unpadded numbers.
            drp_Month.SelectedValue = CInt(ObjMasterSettings.AttendanceYearStartMonth)
            txt_PunchbeginDuration.Text = CInt(ObjMasterSettings.PunchBeginDuration)
            ' Setting Text on a drop-down list selects the item whose value matches, in the same
            ' way as SelectedValue.
            drp_Date.Text = CInt(ObjMasterSettings.AttendanceYearStartDate)

            ' Any stored value other than "Web Application" selects the web service option.
            If (ObjMasterSettings.IsServiceOrWebApplication = "Web Application") Then
                rdoWebApplication.Checked = True
            Else
                rdoWebService.Checked = True
            End If

            ' The select has two states: True maps to "Auto Shift" and False to "Previous Day
            ' Shift", matching the test in the save handler.
            If (ObjMasterSettings.IsAutoShift) Then
                drp_IsAutoShift.Value = "Auto Shift"
            Else
                drp_IsAutoShift.Value = "Previous Day Shift"
            End If

            chk_AllowOTToDepartmentHead.Checked = ObjMasterSettings.IsAllowOTUpdateToDepartmentHead

        End If
    End Sub
    ''' <summary>
    ''' The message is placed inside a JavaScript alert and registered under the key "regJSval", so
    ''' only the first message registered in a request is rendered.
    ''' </summary>
    Public Sub ShowMessage(ByVal Msg)
        Dim st As String = "<script language=JavaScript> alert('" & Msg & "'); <" & "/script>"
        Page.RegisterStartupScript("regJSval", st)
    End Sub
    Public Sub LoadTimings()
        ' The same helper fills an hour list and a minute list for each of the begin and end
        ' times.
        CommonFunctions.LoadTime(msktxt_hhBeginTime, msktxt_mmBeginTime)
        CommonFunctions.LoadTime(msktxt_hhEndTime, msktxt_mmEndTime)
    End Sub
    Public Sub LoadCalendar()
        ' LoadCalender needs a year list, but the page has none, so a throwaway list is passed and
        ' then discarded.
        Dim drp_Year As New DropDownList
        CommonFunctions.LoadCalender(drp_Year, drp_Month, drp_Date)
    End Sub

End Class
