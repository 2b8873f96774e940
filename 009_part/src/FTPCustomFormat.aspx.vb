' Lets a signed-in user set how attendance punch logs are laid out and sent to a remote server
' over FTP or WebDav, test that connection, and export one day's punches as a P10/P20 line file.
' Page_Load first gates the request on the referrer, a session/cookie AuthToken pair and a
' LoginUser session entry. On first load it then checks licence limits and permission, fills the
' date and time dropdowns and copies the saved settings into the controls. btn_Save_Click reads
' the same controls back into a FormatSettings object and saves it through
' Manage.DeviceManagement. btn_Export_Click fetches logs, builds one line per in or out punch,
' skips lines already present in a file under Logs, and passes the text to
' UploadAttLogsFileOnFTPServer, which writes a local CSV, uploads it and deletes it. Every message
' reaches the user as a browser alert through ShowMessage.
Imports eTimeTrackLiteLibrary
Imports System.Net
Imports System.IO
Imports System.Text
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Web

Partial Class Manage_FTPCustomFormat
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Requests whose path contains "Default" skip the referrer check. Every other page request
        ' must carry a referrer, so a missing referrer, such as an address typed straight into the
        ' browser, leaves pageName empty and forces a logout.
        If (Not Request.FilePath.Contains("Default")) Then
            Dim pageName As String = ""
            If (Not (Request.UrlReferrer) Is Nothing) Then
                pageName = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If pageName = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' Both the session token and the AuthToken cookie must exist and hold equal text. A
        ' missing side or a mismatch goes to LogOut.aspx. Response.Redirect(url) ends the
        ' response, so none of the later steps run after it.
        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            ' The page is expected to sit inside a frame. The script moves the parent window, not
            ' the frame, to the login page, resolving the path relative to this page's folder, and
            ' Exit Sub stops the load there.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub
        Else
            ' This work runs only on the first GET, so on postbacks the user's edits, which view
            ' state keeps, are not overwritten. The dropdowns must be filled before any
            ' SelectedValue is set, because selecting a value that is not in the list throws.
            ' Today's date is set on the last-run dropdowns before the saved settings load, so a
            ' saved last-run date, when FTP or WebDav is enabled, replaces it.
            If Not Me.Page.IsPostBack Then
                CheckLicenseKeyLimit()
                CheckPermission()
                LoadDateInFromDateDrp()
                LoadTimings()
                DRP_LastRunDateDD.SelectedValue = Now.Date.Day
                DRP_LastRunDateMM.SelectedValue = Now.Date.Month
                DRP_LastRunDateYYYY.SelectedValue = Now.Date.Year
                LoadUploadLogToTxtFileSettings()
                ' The export start date defaults to today and is set after the settings load. An
                ' export without changes therefore covers the current day.
                Drp_FromDateDD.SelectedValue = Now.Date.Day
                Drp_FromDateMM.SelectedValue = Now.Date.Month
                Drp_FromDateYYYY.SelectedValue = Now.Date.Year
            End If

        End If
    End Sub
    Private Sub LoadDateInFromDateDrp()
        ' Both year/month/day triples are filled by the same shared helper: the export date and
        ' the last-run date.
        Utilities.CommonFunctions.LoadCalender(Drp_FromDateYYYY, Drp_FromDateMM, Drp_FromDateDD)
        Utilities.CommonFunctions.LoadCalender(DRP_LastRunDateYYYY, DRP_LastRunDateMM, DRP_LastRunDateDD)
    End Sub
    Sub LoadTimings()
        ' Fills the hour and minute lists that make up the daily run time saved with FTP and
        ' WebDav settings.
        Utilities.CommonFunctions.LoadTime(drp_HHTime, drp_MMtime)
    End Sub
    ''' <summary>
    ''' Counts employees and devices, then applies one of three rule sets based on the licence flags
    ''' in the session's MasterSettings. Any breach redirects to LicenseKeyViolation.aspx. It
    ''' assumes Session("MasterSettings") holds a MasterSettings object, because every access below
    ''' casts it and reads a property directly.
    ''' </summary>
    Public Sub CheckLicenseKeyLimit()
        Dim NoOfEmployees, NoOfDevices As Integer
        NoOfEmployees = 0
        NoOfDevices = 0
        Dim objcmnError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Manage.EmployeeManagement.getEmployeeAndDeviceCount(NoOfEmployees, NoOfDevices, objcmnError)
        If Not CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense And Not CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense Then
            Dim ExpiryDate As Date = CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).ExpiryDate
            ' Both dates are turned into fixed-width yyyy-MM-dd text, so string order matches date
            ' order. An unlicensed, non-trial install is blocked once expired or once it exceeds 5
            ' devices or 200 employees.
            If ExpiryDate.ToString("yyyy-MM-dd") < Now.ToString("yyyy-MM-dd") Or NoOfDevices > 5 Or NoOfEmployees > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf Not CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense And CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense Then
            ' A trial licence has no expiry test here, only the fixed caps. For example, 6 devices
            ' with 10 employees gives 6 > 5 and redirects.
            If NoOfDevices > 5 Or NoOfEmployees > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        Else
            ' A valid licence compares the counts with the licensed LDevices and LEmployees. The
            ' limits apply only while the device count is under 990. With LDevices = 10, 12
            ' devices redirect, but 995 devices make the first test false and pass whatever the
            ' limits.
            If NoOfDevices < 990 AndAlso (NoOfDevices > CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LDevices Or NoOfEmployees > CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LEmployees) Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        End If
    End Sub
    Public Sub CheckPermission()
        ' The logged-in user's permission list must contain the exact name FTPUploadSettings,
        ' otherwise the user is sent to the permissions page.
        If Not CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("FTPUploadSettings") Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub
    ''' <summary>
    ''' Declares one local per stored setting with a default and passes them all to
    ''' GetFTPRecordsFormatSettings. The method then reads these locals back as the loaded values.
    ''' The "1900-01-01 00:00" defaults stay parseable by the CDate calls below if they come back
    ''' unchanged.
    ''' </summary>
    Public Sub LoadUploadLogToTxtFileSettings()
        Dim objFormatSettings As New eTimeTrackLiteLibrary.Data.Master.FormatSettings
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim UploadlogToTxtFile As Boolean
        Dim SqlStatus As Boolean
        Dim OracleStatus As Boolean
        Dim MSAccessStatus As Boolean
        Dim FileName As String = ""
        Dim PrefixFileName As String = ""
        Dim FileExtenstion As String = ""
        Dim FieldSeperator As String = ""
        Dim Field_1_Name As String = ""
        Dim Field_2_Name As String = ""
        Dim Field_3_Name As String = ""
        Dim Field_4_Name As String = ""
        Dim Field_5_Name As String = ""
        Dim Field_6_Name As String = ""
        Dim Field_7_Name As String = ""
        Dim Field_8_Name As String = ""
        Dim Field_9_Name As String = ""
        Dim Field_1_Format As String = ""
        Dim Field_2_Format As String = ""
        Dim Field_3_Format As String = ""
        Dim Field_4_Format As String = ""
        Dim Field_5_Format As String = ""
        Dim Field_6_Format As String = ""
        Dim Field_7_Format As String = ""
        Dim Field_8_Format As String = ""
        Dim Field_9_Format As String = ""
        Dim Out_Dir_lbl_Name As String = ""
        Dim Out_Dir_txtBox_name As String = ""
        Dim In_Dir_txtbox_Value As String = ""
        Dim Out_Dir_txtbox_Value As String = ""
        Dim BreakIn_txtbx_value As String = ""
        Dim BreakOut_txtbx_value As String = ""
        Dim EnableFTPSettings As String = "0"
        Dim SettingsType As String = ""
        Dim HostName As String = ""
        Dim UserName As String = ""
        Dim UserPassword As String = ""
        Dim Port As String = ""
        Dim Directory As String = ""
        Dim EnableProxy As String = "0"
        Dim ProxyAddress As String = ""
        Dim ProxyUserName As String = ""
        Dim ProxyPassword As String = ""
        Dim DailyRunTime As String = "1900-01-01 00:00"
        Dim LastRunTime As String = ""
        Dim FTPReportType As String = ""
        ' The report type starts as "Custom", so the custom radio button is selected unless the
        ' stored value says otherwise.
        FTPReportType = "Custom"
        LastRunTime = "1900-01-01 00:00"
        Manage.DeviceManagement.GetFTPRecordsFormatSettings(UploadlogToTxtFile, FileName, PrefixFileName, FileExtenstion, FieldSeperator, Field_1_Name, Field_2_Name, Field_3_Name, Field_4_Name, Field_5_Name, Field_6_Name, Field_7_Name, Field_8_Name, Field_9_Name, Field_1_Format, Field_2_Format, Field_3_Format, Field_4_Format, Field_5_Format, Field_6_Format, Field_7_Format, Field_8_Format, Field_9_Format, Out_Dir_lbl_Name, Out_Dir_txtBox_name, In_Dir_txtbox_Value, Out_Dir_txtbox_Value, BreakIn_txtbx_value, BreakOut_txtbx_value, SqlStatus, OracleStatus, MSAccessStatus, EnableFTPSettings, SettingsType, HostName, UserName, UserPassword, Port, Directory, EnableProxy, ProxyAddress, ProxyUserName, ProxyPassword, DailyRunTime, FTPReportType, LastRunTime, objError, objFormatSettings)
        ' A non-empty error message from the load is shown and no control is filled, so the page
        ' keeps its markup defaults.
        If Not objError.Message = "" Then
            ShowMessage(objError.Message)
        Else
            Dim IsP10P20 As Boolean = False
            drp_FileFormat.Text = FileName
            Dim i As Integer = 0
            Dim selectedindex As Integer = 0
            ' Looks for the option whose text equals the saved file name, and the last match wins.
            ' For example, options "A","B" with FileName "B" give index 1. A name not in the list
            ' leaves index 0, the first option.
            For i = 0 To drp_FileFormat.Options.Count - 1
                Dim strValue As String = drp_FileFormat.Options(i).Text
                If strValue = FileName Then
                    selectedindex = i
                End If
            Next
            drp_FileFormat.SelectedIndex = selectedindex
            ' The prefix checkbox is ticked only when a saved prefix exists. An empty prefix
            ' leaves both controls as the markup sets them.
            If Not PrefixFileName = "" Then
                txt_PrefixText.Text = PrefixFileName
                chk_PrefixText.Checked = True
            End If
            txt_FileExtension.Text = FileExtenstion
            drp_FieldSeprator.Text = FieldSeperator
            drp_DataField1.Text = Field_1_Name
            drp_DataField2.Text = Field_2_Name
            drp_DataField3.Text = Field_3_Name
            drp_DataField4.Text = Field_4_Name
            drp_DataField5.Text = Field_5_Name
            drp_DataField6.Text = Field_6_Name
            drp_DataField7.Text = Field_7_Name
            drp_DataField8.Text = Field_8_Name

            txt_DataField1_1.Text = Field_1_Format
            txt_DataField2_1.Text = Field_2_Format
            txt_DataField3_1.Text = Field_3_Format
            txt_DataField4_1.Text = Field_4_Format
            txt_DataField5_1.Text = Field_5_Format
            txt_DataField6_1.Text = Field_6_Format
            txt_DataField7_1.Text = Field_7_Format
            txt_DataField8_1.Text = Field_8_Format
            ' Only one Direction field is handled: fields 1 to 8 are checked in order and the
            ' first one whose name is "Direction" wins. Its two textboxes get the in and out
            ' symbols, replacing the format text just copied into the first box.
            If drp_DataField1.Text = "Direction" Then
                txt_DataField1_1.Text = In_Dir_txtbox_Value
                txt_DataField1_2.Text = Out_Dir_txtbox_Value
            ElseIf drp_DataField2.Text = "Direction" Then
                txt_DataField2_1.Text = In_Dir_txtbox_Value
                txt_DataField2_2.Text = Out_Dir_txtbox_Value
            ElseIf drp_DataField3.Text = "Direction" Then
                txt_DataField3_1.Text = In_Dir_txtbox_Value
                txt_DataField3_2.Text = Out_Dir_txtbox_Value
            ElseIf drp_DataField4.Text = "Direction" Then
                txt_DataField4_1.Text = In_Dir_txtbox_Value
                txt_DataField4_2.Text = Out_Dir_txtbox_Value
            ElseIf drp_DataField5.Text = "Direction" Then
                txt_DataField5_1.Text = In_Dir_txtbox_Value
                txt_DataField5_2.Text = Out_Dir_txtbox_Value
            ElseIf drp_DataField6.Text = "Direction" Then
                txt_DataField6_1.Text = In_Dir_txtbox_Value
                txt_DataField6_2.Text = Out_Dir_txtbox_Value
            ElseIf drp_DataField7.Text = "Direction" Then
                txt_DataField7_1.Text = In_Dir_txtbox_Value
                txt_DataField7_2.Text = Out_Dir_txtbox_Value
            ElseIf drp_DataField8.Text = "Direction" Then
                txt_DataField8_1.Text = In_Dir_txtbox_Value
                txt_DataField8_2.Text = Out_Dir_txtbox_Value
            End If

            ' Any stored report type other than "Custom" selects the P10P20 option.
            If FTPReportType = "Custom" Then
                rdoCustomReport.Checked = True
                rdoP10P20Report.Checked = False
            Else
                rdoP10P20Report.Checked = True
                rdoCustomReport.Checked = False
            End If
            ' Connection details and run times are restored only when the stored enable flag is
            ' exactly "1". Otherwise only the checkbox is cleared and the other connection
            ' controls keep their markup values.
            If EnableFTPSettings = "1" Then
                chkEnable.Checked = True
                If SettingsType = "FTP" Then
                    rdoFTP.Checked = True
                    txt_HostName.Text = HostName
                    txt_UserName.Text = UserName
                    txt_Password.Text = UserPassword
                    txt_Port.Text = Port
                    txt_Directory.Text = Directory
                    ' LastRunTime and DailyRunTime go through CDate, which parses with the current
                    ' culture. Each SelectedValue assignment throws if the derived text is not one
                    ' of the list's values.
                    DRP_LastRunDateDD.SelectedValue = CDate(LastRunTime).Day

                    If CDate(LastRunTime).ToString("MM").Length = 1 Then

                        DRP_LastRunDateMM.SelectedValue = "0" & CDate(LastRunTime).ToString("MM")
                    Else
                        DRP_LastRunDateMM.SelectedValue = CDate(LastRunTime).ToString("MM")
                    End If
                    DRP_LastRunDateYYYY.SelectedValue = CDate(LastRunTime).ToString("yyyy")

                    ' "HH" and "mm" always give two digits, for example "09" and "05". The
                    ' selection therefore works only if the hour and minute lists use that same
                    ' two-digit value form.
                    drp_HHTime.SelectedValue = CDate(DailyRunTime).ToString("HH")
                    drp_MMtime.SelectedValue = CDate(DailyRunTime).ToString("mm")
                ElseIf SettingsType = "SFTP" Then

                ElseIf SettingsType = "WebDav" Then
                    ' The WebDav branch restores the same controls as the FTP branch, differing
                    ' only in which radio button it checks.
                    rdoWebDav.Checked = True
                    txt_HostName.Text = HostName
                    txt_UserName.Text = UserName
                    txt_Password.Text = UserPassword
                    txt_Port.Text = Port
                    txt_Directory.Text = Directory
                    DRP_LastRunDateDD.SelectedValue = CDate(LastRunTime).Day
                    If CDate(LastRunTime).ToString("MM").Length = 1 Then
                        DRP_LastRunDateMM.SelectedValue = "0" & CDate(LastRunTime).ToString("MM")
                    Else
                        DRP_LastRunDateMM.SelectedValue = CDate(LastRunTime).ToString("MM")
                    End If
                    DRP_LastRunDateYYYY.SelectedValue = CDate(LastRunTime).ToString("yyyy")

                    drp_HHTime.SelectedValue = CDate(DailyRunTime).ToString("HH")
                    drp_MMtime.SelectedValue = CDate(DailyRunTime).ToString("mm")
                End If


            Else
                chkEnable.Checked = False
            End If

        End If


    End Sub

    ''' <summary>
    ''' Validation follows the chosen radio button, even when chkEnable is unchecked. FTP needs
    ''' host, user and password, and WebDav also needs a port. The first failure shows a message and
    ''' nothing is saved.
    ''' </summary>
    Protected Sub btn_Save_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Save.Click
        Dim msg As String = ""
        If rdoFTP.Checked Then
            msg = ValidateFTPDetails()
            If Not msg = "" Then
                ShowMessage(msg)
                Exit Sub
            End If
        ElseIf rdoWebDav.Checked Then
            msg = ValidateFTPDetails()
            If Not msg = "" Then
                ShowMessage(msg)
                Exit Sub
            End If

            If txt_Port.Text = "" Then
                ShowMessage("Please enter the Port")
                Exit Sub
            End If
        End If

        ' The object is first filled with empty or zero defaults, then overwritten from the
        ' controls below. Fields that nothing overwrites keep these defaults, for example
        ' Field_9_Name and Field_9_Format stay "". The Direction names stay "" when no field is
        ' Direction.
        Dim objFormatSettings As New eTimeTrackLiteLibrary.Data.Master.FormatSettings
        objFormatSettings.UploadlogToTxtFile = "True"

        objFormatSettings.FileName = ""

        objFormatSettings.PrefixFileName = ""

        objFormatSettings.FileExtenstion = ""

        objFormatSettings.FieldSeperator = ""

        objFormatSettings.Field_1_Name = ""
        objFormatSettings.Field_2_Name = ""
        objFormatSettings.Field_3_Name = ""
        objFormatSettings.Field_4_Name = ""
        objFormatSettings.Field_5_Name = ""
        objFormatSettings.Field_6_Name = ""
        objFormatSettings.Field_7_Name = ""
        objFormatSettings.Field_8_Name = ""
        objFormatSettings.Field_9_Name = ""
        objFormatSettings.Field_1_Format = ""
        objFormatSettings.Field_2_Format = ""
        objFormatSettings.Field_3_Format = ""
        objFormatSettings.Field_4_Format = ""
        objFormatSettings.Field_5_Format = ""
        objFormatSettings.Field_6_Format = ""
        objFormatSettings.Field_7_Format = ""
        objFormatSettings.Field_8_Format = ""
        objFormatSettings.Field_9_Format = ""

        objFormatSettings.Out_Dir_lbl_Name = ""
        objFormatSettings.Out_Dir_txtBox_name = ""
        objFormatSettings.In_Dir_txtbox_Value = ""
        objFormatSettings.Out_Dir_txtbox_Value = ""
        objFormatSettings.BreakIn_txtbx_value = ""
        objFormatSettings.BreakOut_txtbx_value = ""

        objFormatSettings.SqlStatus = objFormatSettings.SqlStatus.ToString
        objFormatSettings.MSAccessStatus = objFormatSettings.MSAccessStatus.ToString
        objFormatSettings.OracleStatus = objFormatSettings.OracleStatus.ToString

        objFormatSettings.EnableFTPSettings = "0"
        objFormatSettings.SettingsType = ""
        objFormatSettings.HostName = ""
        objFormatSettings.UserName = ""
        objFormatSettings.UserPassword = ""
        objFormatSettings.Port = "0"
        objFormatSettings.Directory = ""
        objFormatSettings.EnableProxy = "0"
        objFormatSettings.ProxyAddress = ""
        objFormatSettings.ProxyUserName = ""
        objFormatSettings.ProxyPassword = ""
        objFormatSettings.DailyRunTime = "1900-01-01 00:00"
        objFormatSettings.LastRunTime = "1900-01-01 00:00"

        ' Only the custom report requires a file extension. An unchecked prefix box clears the
        ' prefix textbox first, so an empty prefix is what gets saved.
        If rdoCustomReport.Checked Then
            If txt_FileExtension.Text = "" Then
                ShowMessage("Enter file extension(example: txt")
                Exit Sub
            End If

            If chk_PrefixText.Checked = False Then
                txt_PrefixText.Text = ""
            End If

        End If

        ' Every field from here down to the Direction block is copied from the controls, whatever
        ' the report type.
        objFormatSettings.UploadlogToTxtFile = True

        objFormatSettings.FileName = drp_FileFormat.Text

        objFormatSettings.PrefixFileName = txt_PrefixText.Text

        objFormatSettings.FileExtenstion = txt_FileExtension.Text

        objFormatSettings.FieldSeperator = drp_FieldSeprator.Text

        objFormatSettings.Field_1_Name = drp_DataField1.Text
        objFormatSettings.Field_2_Name = drp_DataField2.Text
        objFormatSettings.Field_3_Name = drp_DataField3.Text
        objFormatSettings.Field_4_Name = drp_DataField4.Text
        objFormatSettings.Field_5_Name = drp_DataField5.Text
        objFormatSettings.Field_6_Name = drp_DataField6.Text
        objFormatSettings.Field_7_Name = drp_DataField7.Text
        objFormatSettings.Field_8_Name = drp_DataField8.Text

        objFormatSettings.Field_1_Format = txt_DataField1_1.Text
        objFormatSettings.Field_2_Format = txt_DataField2_1.Text
        objFormatSettings.Field_3_Format = txt_DataField3_1.Text
        objFormatSettings.Field_4_Format = txt_DataField4_1.Text
        objFormatSettings.Field_5_Format = txt_DataField5_1.Text
        objFormatSettings.Field_6_Format = txt_DataField6_1.Text
        objFormatSettings.Field_7_Format = txt_DataField7_1.Text
        objFormatSettings.Field_8_Format = txt_DataField8_1.Text

        ' The daily run time is reset here and replaced below only when FTP or WebDav is enabled
        ' and selected.
        objFormatSettings.DailyRunTime = "1900-01-01 00:00"
        ' Mirrors the load side: the first Direction field in order 1 to 8 is stored with the
        ' paired label and textbox names ("lbl_Out_DirN", "txt_OutDirSymbolN"), its second box as
        ' the out symbol and its first box as the in symbol.
        If drp_DataField1.Text = "Direction" Then
            objFormatSettings.Out_Dir_lbl_Name = "lbl_Out_Dir1"
            objFormatSettings.Out_Dir_txtBox_name = "txt_OutDirSymbol1"
            objFormatSettings.Out_Dir_txtbox_Value = txt_DataField1_2.Text
            objFormatSettings.In_Dir_txtbox_Value = txt_DataField1_1.Text
        ElseIf drp_DataField2.Text = "Direction" Then
            objFormatSettings.Out_Dir_lbl_Name = "lbl_Out_Dir2"
            objFormatSettings.Out_Dir_txtBox_name = "txt_OutDirSymbol2"
            objFormatSettings.Out_Dir_txtbox_Value = txt_DataField2_2.Text
            objFormatSettings.In_Dir_txtbox_Value = txt_DataField2_1.Text
        ElseIf drp_DataField3.Text = "Direction" Then
            objFormatSettings.Out_Dir_lbl_Name = "lbl_Out_Dir3"
            objFormatSettings.Out_Dir_txtBox_name = "txt_OutDirSymbol3"
            objFormatSettings.Out_Dir_txtbox_Value = txt_DataField3_2.Text
            objFormatSettings.In_Dir_txtbox_Value = txt_DataField3_1.Text
        ElseIf drp_DataField4.Text = "Direction" Then
            objFormatSettings.Out_Dir_lbl_Name = "lbl_Out_Dir4"
            objFormatSettings.Out_Dir_txtBox_name = "txt_OutDirSymbol4"
            objFormatSettings.Out_Dir_txtbox_Value = txt_DataField4_2.Text
            objFormatSettings.In_Dir_txtbox_Value = txt_DataField4_1.Text
        ElseIf drp_DataField5.Text = "Direction" Then
            objFormatSettings.Out_Dir_lbl_Name = "lbl_Out_Dir5"
            objFormatSettings.Out_Dir_txtBox_name = "txt_OutDirSymbol5"
            objFormatSettings.Out_Dir_txtbox_Value = txt_DataField5_2.Text
            objFormatSettings.In_Dir_txtbox_Value = txt_DataField5_1.Text
        ElseIf drp_DataField6.Text = "Direction" Then
            objFormatSettings.Out_Dir_lbl_Name = "lbl_Out_Dir6"
            objFormatSettings.Out_Dir_txtBox_name = "txt_OutDirSymbol6"
            objFormatSettings.Out_Dir_txtbox_Value = txt_DataField6_2.Text
            objFormatSettings.In_Dir_txtbox_Value = txt_DataField6_1.Text
        ElseIf drp_DataField7.Text = "Direction" Then
            objFormatSettings.Out_Dir_lbl_Name = "lbl_Out_Dir7"
            objFormatSettings.Out_Dir_txtBox_name = "txt_OutDirSymbol7"
            objFormatSettings.Out_Dir_txtbox_Value = txt_DataField7_2.Text
            objFormatSettings.In_Dir_txtbox_Value = txt_DataField7_1.Text
        ElseIf drp_DataField8.Text = "Direction" Then
            objFormatSettings.Out_Dir_lbl_Name = "lbl_Out_Dir8"
            objFormatSettings.Out_Dir_txtBox_name = "txt_OutDirSymbol8"
            objFormatSettings.Out_Dir_txtbox_Value = txt_DataField8_2.Text
            objFormatSettings.In_Dir_txtbox_Value = txt_DataField8_1.Text
        End If


        ' The report type is stored as "Custom" or, for anything else, "P10P20".
        ' LoadUploadLogToTxtFileSettings reads these same strings back.
        If rdoCustomReport.Checked Then
            objFormatSettings.FTPReportType = "Custom"
        Else
            objFormatSettings.FTPReportType = "P10P20"
        End If

        ' Host, credentials, directory, proxy and run times are stored only when sending is
        ' enabled and FTP or WebDav is selected. In every other case they are blanked, so no
        ' earlier values are saved.
        If chkEnable.Checked Then ' FTP settings enabled
            objFormatSettings.EnableFTPSettings = "1"
            If rdoFTP.Checked Then
                objFormatSettings.SettingsType = "FTP"
                objFormatSettings.HostName = txt_HostName.Text
                objFormatSettings.UserName = txt_UserName.Text
                objFormatSettings.UserPassword = txt_Password.Text
                objFormatSettings.Port = txt_Port.Text
                objFormatSettings.Directory = txt_Directory.Text
                'check proxy enable or not
                If chk_Proxy.Checked Then
                    objFormatSettings.EnableProxy = "1"
                    objFormatSettings.ProxyAddress = txt_Proxyaddress.Text
                    objFormatSettings.ProxyUserName = txt_ProxyUserName.Text
                    objFormatSettings.ProxyPassword = txt_ProxyPassword.Text
                Else
                    objFormatSettings.EnableProxy = "0"
                    objFormatSettings.ProxyAddress = ""
                    objFormatSettings.ProxyUserName = ""
                    objFormatSettings.ProxyPassword = ""
                End If

                ' The last-run date is the selected year, month and day values joined by hyphens,
                ' with no time part. It is built from SelectedValue, so it uses whatever value
                ' form the calendar lists hold.
                objFormatSettings.LastRunTime = DRP_LastRunDateYYYY.SelectedValue & "-" & DRP_LastRunDateMM.SelectedValue & "-" & DRP_LastRunDateDD.SelectedValue

                ' Hour and minute are joined, then given a fixed date. For example, "09" and "30"
                ' become "1900-01-01 09:30", which is the form the load side parses with CDate.
                objFormatSettings.DailyRunTime = drp_HHTime.SelectedValue & ":" & drp_MMtime.SelectedValue
                objFormatSettings.DailyRunTime = "1900-01-01 " & objFormatSettings.DailyRunTime
            ElseIf rdoWebDav.Checked Then
                objFormatSettings.SettingsType = "WebDav"
                objFormatSettings.HostName = txt_HostName.Text
                objFormatSettings.UserName = txt_UserName.Text
                objFormatSettings.UserPassword = txt_Password.Text
                objFormatSettings.Port = txt_Port.Text
                objFormatSettings.Directory = txt_Directory.Text
                'check proxy enable or not
                If chk_Proxy.Checked Then
                    objFormatSettings.EnableProxy = "1"
                    objFormatSettings.ProxyAddress = txt_Proxyaddress.Text
                    objFormatSettings.ProxyUserName = txt_ProxyUserName.Text
                    objFormatSettings.ProxyPassword = txt_ProxyPassword.Text
                Else
                    objFormatSettings.EnableProxy = "0"
                    objFormatSettings.ProxyAddress = ""
                    objFormatSettings.ProxyUserName = ""
                    objFormatSettings.ProxyPassword = ""
                End If

                ' The WebDav branch uses the same date and time layout as FTP, so both reload the
                ' same way.
                objFormatSettings.LastRunTime = DRP_LastRunDateYYYY.SelectedValue & "-" & DRP_LastRunDateMM.SelectedValue & "-" & DRP_LastRunDateDD.SelectedValue
                objFormatSettings.DailyRunTime = drp_HHTime.SelectedValue & ":" & drp_MMtime.SelectedValue
                objFormatSettings.DailyRunTime = "1900-01-01 " & objFormatSettings.DailyRunTime
            Else
                objFormatSettings.SettingsType = ""
                objFormatSettings.HostName = ""
                objFormatSettings.UserName = ""
                objFormatSettings.UserPassword = ""
                objFormatSettings.Port = ""
                objFormatSettings.Directory = ""
                objFormatSettings.EnableProxy = "0"
                objFormatSettings.ProxyAddress = ""
                objFormatSettings.ProxyUserName = ""
                objFormatSettings.ProxyPassword = ""
            End If

        Else
            objFormatSettings.EnableFTPSettings = "0"
            objFormatSettings.HostName = ""
            objFormatSettings.UserName = ""
            objFormatSettings.UserPassword = ""
            objFormatSettings.Port = ""
            objFormatSettings.Directory = ""
            objFormatSettings.EnableProxy = "0"
            objFormatSettings.ProxyAddress = ""
            objFormatSettings.ProxyUserName = ""
            objFormatSettings.ProxyPassword = ""
        End If
        ' An empty port, as left by the disabled or unselected branches, is stored as "0".
        If objFormatSettings.Port = "" Then objFormatSettings.Port = "0"
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        ' The save counts as a success only when the error object's message comes back empty.
        Manage.DeviceManagement.SaveFTPFormatSettings(objFormatSettings, objError)

        If objError.Message = "" Then
            ShowMessage("Saved successfully.")

        Else
            ShowMessage(objError.Message)
        End If
    End Sub

    Protected Sub btn_TestConnection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_TestConnection.Click
        ' Only FTP and WebDav have a test. With neither radio selected, the user is asked to
        ' choose one.
        If rdoFTP.Checked Then
            FTPTestConnection()
        ElseIf rdoWebDav.Checked Then
            WebDevTestConnection()
        Else
            ShowMessage("Select FTP/SFTP to Test Connection")
        End If
    End Sub
    ''' <summary>
    ''' Returns the message for the first empty field, checked in the order host, user, password. An
    ''' empty string means all three are filled, and every caller tests for "".
    ''' </summary>
    Public Function ValidateFTPDetails() As String
        Dim msg As String = ""
        If txt_HostName.Text = "" Then
            msg = "Please enter the Host Name"

        ElseIf txt_UserName.Text = "" Then
            msg = "Please enter the User Name"
        ElseIf txt_Password.Text = "" Then
            msg = "Please enter the Password"

        Else
            msg = ""
        End If
        Return msg
    End Function
    ''' <summary>
    ''' Probes the FTP server by opening a download of test.txt in the configured directory and
    ''' closing it at once. An error whose message contains "file not found" also counts as success,
    ''' and any other error text is shown as is.
    ''' </summary>
    Private Sub FTPTestConnection()
        Dim msg As String = ValidateFTPDetails()
        If Not msg = "" Then
            ShowMessage(msg)
            Exit Sub
        End If
        Dim ftpClient As System.Net.WebClient = New System.Net.WebClient()
        Dim hostname, password, username As String
        hostname = txt_HostName.Text
        username = txt_UserName.Text
        password = txt_Password.Text

        ftpClient.BaseAddress = "ftp://" + hostname
        ftpClient.Credentials = New System.Net.NetworkCredential(username, password)
        If chk_Proxy.Checked Then
            Dim proxyURL, proxyPassword, proxyusername As String
            proxyURL = "http://" & txt_Proxyaddress.Text
            proxyusername = txt_ProxyUserName.Text
            proxyPassword = txt_ProxyPassword.Text
            Dim myproxyuri As New System.Uri(proxyURL)
            Dim myproxy As New System.Net.WebProxy()

            myproxy.Address = myproxyuri
            myproxy.Credentials = New System.Net.NetworkCredential(proxyusername, proxyPassword)
            ftpClient.Proxy = myproxy
        End If

        Try
            ' The FileInfo is used only for its Name, "test.txt". No local file is read.
            Dim readerFileInfo As System.IO.FileInfo = New System.IO.FileInfo("test.txt")
            Dim newFileName As String
            Dim ftpDirectory, newFilePath As String
            ftpDirectory = txt_Directory.Text
            newFilePath = readerFileInfo.Name

            newFileName = "ftp://" + hostname + "/" & ftpDirectory & "/" & newFilePath

            Dim strm As Stream = ftpClient.OpenRead(newFileName)
            strm.Close()
            If (ftpClient.IsBusy) Then
                ' Do something if this thread is busy.
            End If
            ShowMessage("FTP connection success.")
        Catch ex As Exception
            ' Lower-casing the message lets the match ignore case. The check relies on the
            ' exception's message text.
            If ex.Message.ToLower.Contains("file not found") Then
                ShowMessage("FTP connection success.")
            Else
                ShowMessage(ex.Message)
            End If

        End Try

    End Sub
    ''' <summary>
    ''' Validates host, user and password, then runs the WebDav request with an empty file path, so
    ''' only the folder URL is requested.
    ''' </summary>
    Private Sub WebDevTestConnection()
        Dim msg As String = ValidateFTPDetails()
        If Not msg = "" Then
            ShowMessage(msg)
            Exit Sub
        End If
        Dim res As Boolean
        res = UploadHTTPSFile(txt_HostName.Text, txt_Port.Text, txt_UserName.Text, txt_Password.Text, txt_Directory.Text, "")
        If res Then
            ShowMessage("WebDev connection success.")
        Else
            ShowMessage("WebDev connection fail.")
        End If

    End Sub
    ''' <summary>
    ''' Builds the URL from host, optional port and directory, then sends an authenticated GET with
    ''' HttpWebRequest. It returns True once a response arrives. GetResponse throws on error
    ''' statuses such as 401 or 404, and that exception, like any other including a bad URI, yields
    ''' False.
    ''' </summary>
    Public Function UploadHTTPSFile(ByVal HostName As String, ByVal Port As String, ByVal UserName As String, ByVal Password As String, ByVal Directory As String, ByVal FilePath As String) As Boolean
        Try
            Dim strPath As String = FilePath
            Dim iCount As Long = 0
            Dim ftphost As String = HostName

            Dim host As String = ""
            If Not Port = "" Then
                Dim hostUri As New Uri(ftphost)
                host = hostUri.Host
                ftphost = ftphost.Replace(host, host & ":" & Port)
            End If

            If Directory = "" Then
                ftphost = ftphost.TrimEnd("/"c) + "/"
            Else
                ftphost = ftphost.TrimEnd("/"c) + "/" + Directory + "/"
            End If

            Dim httpRequest As HttpWebRequest = CType(WebRequest.Create(ftphost), HttpWebRequest)
            httpRequest.Credentials = New NetworkCredential(UserName, Password)

            ' ServicePointManager's callback is process-wide, so setting it here affects every
            ' later HTTPS request in the application domain, not only this one.
            System.Net.ServicePointManager.ServerCertificateValidationCallback = _
                New System.Net.Security.RemoteCertificateValidationCallback(AddressOf ValidateServerCertificate)

            httpRequest.Method = "GET"
            ' "Translate: f" is the header WebDAV servers use to return the raw resource instead
            ' of passing it to a script handler.
            httpRequest.Headers.Add("Translate: f")

            Try
                Dim httpResponse As HttpWebResponse = Nothing
                httpResponse = CType(httpRequest.GetResponse(), HttpWebResponse)
                Dim statusCode As HttpStatusCode = httpResponse.StatusCode

                httpResponse.Close()
                httpResponse = Nothing
            Catch ex As Exception

                Return False
            End Try

            httpRequest = Nothing
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Shared Function ValidateServerCertificate(ByVal se As Object, ByVal cert As X509Certificate, ByVal chain As X509Chain, ByVal sslerror As SslPolicyErrors) As Boolean
        ' Accepts a server certificate only when the platform reported no SSL policy errors, so
        ' the standard validation result decides.
        Return sslerror = SslPolicyErrors.None
    End Function
    ''' <summary>
    ''' Export path: find the mobile device id, which stays 0 on any error. Then validate the
    ''' connection fields and directory, read logs for the chosen day with device 1 and the mobile
    ''' device left out, build P10/P20 lines, and upload one file for that day.
    ''' </summary>
    Protected Sub btn_Export_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Export.Click
        Dim MobileDeviceId As Integer = 0
        Try
            Dim objDErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            Dim objDevice As New eTimeTrackLiteLibrary.Data.Master.Device
            objDevice.DeviceId = 0
            Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            Manage.MobileServiceManagement.GetMobileDeviceId(objDevice, objDErr)
            MobileDeviceId = objDevice.DeviceId
        Catch ex As Exception

        End Try
        Dim msg As String = ""
        msg = ValidateFTPDetails()
        If Not msg = "" Then
            ShowMessage(msg)
            Exit Sub
        End If
        If txt_Directory.Text = "" Then
            ShowMessage("Enter directory name.")
            Exit Sub
        End If

        Dim CSVFILEPATH As String = System.AppDomain.CurrentDomain.BaseDirectory + "\Settings.txt"
        ' The date is built from the selected items' display text joined with hyphens. The same
        ' string serves as start and end, so the export always covers exactly one day.
        Dim fromDate As String = Drp_FromDateYYYY.SelectedItem.Text + "-" + Drp_FromDateMM.SelectedItem.Text + "-" + Drp_FromDateDD.SelectedItem.Text

        ' Nothing is exported, and no message is shown, unless sending is enabled.
        If chkEnable.Checked = True Then
            Dim startdate As Date = CDate(fromDate)
            Dim objErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            Dim enddate As String = fromDate
            Dim dvLogs As New DataView
            Dim dvLogs1 As DataView
            Dim objSrvErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            Dim objDsLogs As New DataView
            Dim Condition As String = ""
            If MobileDeviceId > 0 Then
                ' The condition uses DataView expression syntax, where #...# encloses date
                ' literals. With a mobile device id of 7 the device part reads "DeviceId not
                ' in(1,7)".
                Condition = " Logdate>=#" & fromDate & " 00:00# and Logdate<=#" & enddate & " 23:59:59# and DeviceId not in(1," & MobileDeviceId & ") "
            Else
                Condition = " Logdate>=#" & fromDate & " 00:00# and Logdate<=#" & enddate & " 23:59:59# and DeviceId <> 1 "
            End If

            Manage.ServiceManagement.GetEmployeeLogsForCustomExport(objDsLogs, "", Condition, objSrvErr, fromDate, enddate, CSVFILEPATH, System.Web.HttpContext.Current.Request.Url.ToString)
            ' Only an empty error message from the log query continues. Otherwise the handler ends
            ' without a message.
            If objSrvErr.Message = "" Then

                If objDsLogs.Count > 0 Then

                    ' Walks day by day from start to end, re-filtering the fetched rows to each
                    ' day. Because start and end are the same date here, the loop body runs once.
                    While startdate <= CDate(enddate)
                        Dim dt As DataTable = objDsLogs.ToTable()
                        dvLogs1 = New DataView(dt, " Logdate>=#" & startdate.ToString("yyyy-MM-dd 00:00") & "# and Logdate<=#" & startdate.ToString("yyyy-MM-dd 23:59") & "# ", "", DataViewRowState.CurrentRows)
                        If dvLogs1.Count > 0 Then
                            Dim intPunchRecordCount As Integer = 0
                            Dim sb As New StringBuilder
                            ' The local file goes in the application base directory as MUMBAI_
                            ' followed by the day in ddMMyyyy form and .csv. The upload keeps only
                            ' this file name.
                            Dim sourceFilePath = System.AppDomain.CurrentDomain.BaseDirectory + "\MUMBAI_" + startdate.ToString("ddMMyyyy") + ".csv"
                            While dvLogs1.Count > intPunchRecordCount
                                Dim SerialNo As String = ""
                                Dim DeviceName As String = ""
                                Dim EmpCode As String = ""
                                Dim EmployeeCodeinDevice As String = ""
                                Dim PunchDateTime As String = ""
                                Dim PunchDirection As String = ""
                                Dim DeviceShortName As String = ""
                                Dim DeviceShortNameint As Integer = 0
                                Try
                                    ' SerialNumber and DeviceFName are optional: a missing column
                                    ' or a null that fails conversion is swallowed and leaves "".
                                    ' The four reads below have no such guard, so those columns
                                    ' must exist and hold values.
                                    SerialNo = dvLogs1.Item(intPunchRecordCount).Item("SerialNumber")
                                Catch ex As Exception

                                End Try
                                Try
                                    DeviceName = dvLogs1.Item(intPunchRecordCount).Item("DeviceFName")
                                Catch ex As Exception

                                End Try
                                EmpCode = dvLogs1.Item(intPunchRecordCount).Item("UserId")
                                EmployeeCodeinDevice = dvLogs1.Item(intPunchRecordCount).Item("EmployeeCode")
                                PunchDateTime = dvLogs1.Item(intPunchRecordCount).Item("LogDate")
                                DeviceShortName = dvLogs1.Item(intPunchRecordCount).Item("DeviceSName")

                                Dim DeviceShortNameFormat As String = ""

                                DeviceShortNameint = 0
                                DeviceShortNameFormat = ""
                                ' Employee codes shorter than 8 characters are zero-padded to 8,
                                ' so "123" becomes "00000123". A code of 8 or more characters
                                ' leaves the padded value empty and adds nothing to the line.
                                If EmpCode.Length < 8 Then
                                    DeviceShortNameFormat = EmpCode.PadLeft(8, "0")
                                End If
                                Try
                                    ' A numeric short name of under 4 digits is padded to 4, so
                                    ' "7" becomes "0007". A non-numeric name makes CInt throw, and
                                    ' the swallowed error leaves the name as read.
                                    DeviceShortNameint = CInt(DeviceShortName)
                                    If DeviceShortNameint.ToString.Length < 4 Then
                                        DeviceShortName = DeviceShortName.PadLeft(4, "0")
                                    End If
                                Catch ex As Exception

                                End Try


                                PunchDirection = dvLogs1.Item(intPunchRecordCount).Item("Direction")

                                Dim chkDup As Boolean = False
                                Dim flag As String = ""

                                ' Only the exact lowercase values "in" and "out" map to P10 and
                                ' P20. Any other direction gets the "altinout" flag, and no line
                                ' is written for that punch.
                                If PunchDirection = "in" Then
                                    flag = "P10"
                                ElseIf PunchDirection = "out" Then
                                    flag = "P20"

                                Else
                                    flag = "altinout"
                                End If

                                ' Line layout: the 3-character flag, the device short name, the
                                ' punch date (yyyyMMdd) and time (HHmmss), the export date and
                                ' time in the same forms, then the padded employee code twice.
                                ' With "in", "0007" and code "123" the line starts "P100007" and
                                ' ends "0000012300000123".
                                Dim LogFormat As String = ""
                                If Not flag = "altinout" Then
                                    LogFormat = LogFormat & flag
                                    LogFormat = LogFormat & DeviceShortName

                                    LogFormat = LogFormat & CDate(PunchDateTime).ToString("yyyyMMdd")

                                    LogFormat = LogFormat & CDate(PunchDateTime).ToString("HHmmss")


                                    LogFormat = LogFormat & Now.ToString("yyyyMMdd")
                                    LogFormat = LogFormat & Now.ToString("HHmmss")

                                    LogFormat = LogFormat & DeviceShortNameFormat
                                    LogFormat = LogFormat & DeviceShortNameFormat

                                    ' The duplicate check looks at a file under Logs named after
                                    ' the selected file-format text. Only lines not found there
                                    ' are kept.
                                    chkDup = CheckDuplicateValue(LogFormat, drp_FileFormat.Text)

                                    If chkDup = False Then
                                        ' Lines are joined with line breaks between them and none
                                        ' after the last. If every punch was skipped, sb stays
                                        ' empty and an empty file is still uploaded.
                                        If sb.Length = 0 Then
                                            sb.Append(LogFormat)
                                        Else
                                            sb.AppendLine()
                                            sb.Append(LogFormat)

                                        End If

                                    End If
                                End If

                                intPunchRecordCount = intPunchRecordCount + 1
                            End While

                            UploadAttLogsFileOnFTPServer(sourceFilePath, sb.ToString)

                        End If
                        ' Moves to the next day. The loop ends once startdate passes the end date.
                        startdate = DateAdd(DateInterval.Day, 1, startdate)

                    End While

                    ' The next ShowMessage registers under the same script key, so when an upload
                    ' error was already shown for this request, this success alert does not
                    ' appear.
                    ShowMessage("File exported.")
                Else
                    ShowMessage("Logs not exists")
                End If

            End If

        End If

    End Sub

    Public Sub UploadAttLogsFileOnFTPServer(ByVal SourceFileName As String, ByVal sb As String)
        Try
            If rdoFTP.Checked Then

                Dim ProxyUserName As String = ""
                Dim ProxyPassword As String = ""
                Dim ProxyURL As String = ""
                Dim ftpClient As System.Net.WebClient = New System.Net.WebClient()
                Dim readerFileInfo As System.IO.FileInfo = New System.IO.FileInfo(SourceFileName)
                Dim hostname As String
                Dim password As String
                Dim username As String
                hostname = txt_HostName.Text
                username = txt_UserName.Text
                password = txt_Password.Text
                ftpClient.Credentials = New NetworkCredential(username, password)


                If chk_Proxy.Checked Then
                    ProxyURL = "http://" & txt_Proxyaddress.Text
                    ProxyUserName = txt_ProxyUserName.Text
                    ProxyPassword = txt_ProxyPassword.Text
                    Dim myproxyuri As New System.Uri(ProxyURL)
                    Dim myproxy As New System.Net.WebProxy()

                    myproxy.Address = myproxyuri
                    myproxy.Credentials = New System.Net.NetworkCredential(ProxyUserName, ProxyPassword)
                    ftpClient.Proxy = myproxy
                End If
                Dim newFileName As String
                Dim newFilePath As String
                Dim ftpDirectory As String = txt_Directory.Text
                newFilePath = readerFileInfo.Name

                newFileName = "ftp://" + hostname + "/" & ftpDirectory & "/" & newFilePath

                ' Any leftover local file from an earlier run is deleted first, so the file holds
                ' only this call's text.
                If System.IO.File.Exists(SourceFileName) Then
                    System.IO.File.Delete(SourceFileName)
                End If


                Dim logStream As FileStream
                Dim logWriter As StreamWriter
                If Not File.Exists(SourceFileName) Then
                    logStream = New FileStream(SourceFileName, FileMode.Append, FileAccess.Write)
                    logWriter = New StreamWriter(logStream)
                    logWriter.BaseStream.Seek(0, SeekOrigin.End)
                Else
                    logStream = New FileStream(SourceFileName, FileMode.Truncate, FileAccess.Write)
                    logWriter = New StreamWriter(logStream)
                    logWriter.BaseStream.Seek(0, SeekOrigin.End)
                End If
                ' WriteLine adds one line break after the text, so the uploaded file ends with a
                ' newline.
                logWriter.WriteLine(sb.ToString)

                ' The writer is closed before the upload so the text is flushed and the file is no
                ' longer held open when WebClient reads it.
                logWriter.Close()
                logStream.Close()
                ' For an ftp URI, WebClient.UploadFile sends the file with FTP STOR under the
                ' local file's name.
                ftpClient.UploadFile(newFileName, SourceFileName)

                ' The local copy is removed only after a successful upload. If the upload throws,
                ' the Catch skips this step and the file stays until the next call deletes it at
                ' the start.
                If System.IO.File.Exists(SourceFileName) Then
                    System.IO.File.Delete(SourceFileName)
                End If

            End If

        Catch ex As Exception
            ShowMessage(ex.Message)
        End Try


    End Sub
    Public Sub LoadLogRecords()

    End Sub
    ''' <summary>
    ''' Appends one field's text and the chosen separator to the ByRef LogFormat, based on the field
    ''' type picked in objDropDownList. The result reaches the caller only through LogFormat. The
    ''' separator names map to ",", " ", a tab or nothing, and an unknown name also gives nothing.
    ''' </summary>
    Public Function CreateFormat(ByVal objDropDownList As DropDownList, ByVal objTextBoxField As TextBox, ByVal objTextField2 As TextBox, ByVal DeviceId As String, ByVal DeviceName As String, ByVal EmployeeCodeinDevice As String, ByVal EmployeeCode As String, ByVal PunchDateTime As String, ByVal LogDirection As String, ByVal DeviceDirection As String, ByRef LogFormat As String)

        Dim FieldSeperator As String
        FieldSeperator = drp_FieldSeprator.Text
        Dim cell As String = ""
        If FieldSeperator = "Comma" Then
            cell = ","
        ElseIf FieldSeperator = "Space" Then
            cell = " "
        ElseIf FieldSeperator = "Tab" Then
            cell = vbTab
        ElseIf FieldSeperator = "None" Then
            cell = ""
        End If

        ' Text fields are zero-padded to the length typed in the field's textbox. "Punch Date
        ' Time" instead uses that textbox as a .NET date format string, such as "yyyyMMddHHmm".
        If objDropDownList.Text = "Device SerialNumber" Then
            LogFormat += FormatFieldValue(DeviceId, objTextBoxField.Text) & cell

        ElseIf objDropDownList.Text = "Device Name" Then
            LogFormat += FormatFieldValue(DeviceName, objTextBoxField.Text) & cell

        ElseIf objDropDownList.Text = "Employee Code" Then
            LogFormat += FormatFieldValue(EmployeeCode, objTextBoxField.Text) & cell

        ElseIf objDropDownList.Text = "Employee Device Code" Then
            LogFormat += FormatFieldValue(EmployeeCodeinDevice, objTextBoxField.Text) & cell

        ElseIf objDropDownList.Text = "Punch Date Time" Then
            LogFormat += CDate(PunchDateTime).ToString(objTextBoxField.Text) & cell

        ElseIf objDropDownList.Text = "Direction" Then
            Dim Direction1 As String = objTextBoxField.Text
            Dim Direction2 As String = objTextField2.Text
            Dim lastType As String
            ' For "inout" devices, LogDirection 0 writes the in symbol and 1 the out symbol, while
            ' 2 and 3 write nothing, not even the separator. LogDirection is a String compared
            ' with numbers, so it must hold numeric text.
            If DeviceDirection = "inout" Then
                If LogDirection = 0 Then
                    LogFormat += Direction1 & cell

                ElseIf LogDirection = 1 Then
                    LogFormat += Direction2 & cell
                ElseIf LogDirection = 3 Then
                ElseIf LogDirection = 2 Then
                End If
            ElseIf DeviceDirection = "altinout" Then
                ' For alternating devices the direction comes from the previous punch returned by
                ' GetLastDirection. After an "in" the out symbol is written, after an "out" the in
                ' symbol, and any other result writes nothing.
                lastType = ""
                Dim objDErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                lastType = Manage.DeviceManagement.GetLastDirection(CDate(PunchDateTime), EmployeeCodeinDevice, objDErr)

                If lastType = "in" Then
                    LogFormat += Direction2 & cell
                ElseIf lastType = "out" Then
                    LogFormat += Direction1 & cell
                End If
            Else
                ' Devices with a fixed direction write the in or out symbol from the device's own
                ' setting. Other values write nothing.
                If DeviceDirection = "in" Then
                    LogFormat += Direction1 & cell
                ElseIf DeviceDirection = "out" Then
                    LogFormat += Direction2 & cell
                End If
            End If

        ElseIf objDropDownList.Text = "Time in Minutes" Then
            Dim Minute As String = ""

            ' Minutes since midnight: 09:30 gives 9*60+30 = 570. With a length of "5" this is
            ' padded to "00570".
            Minute = FormatFieldValue(CInt(CDate(PunchDateTime).ToString("HH")) * 60 + CInt(CDate(PunchDateTime).ToString("mm")), objTextBoxField.Text)
            LogFormat += Minute & cell

        ElseIf objDropDownList.Text = "Reserved Field" Then
            ' A reserved field writes the textbox text itself, not a padded value.
            Dim ReservedField As String
            ReservedField = objTextBoxField.Text
            LogFormat += ReservedField & cell

        End If

    End Function

    ''' <summary>
    ''' A non-empty Fieldlength is converted to a number for PadLeft, so it must hold numeric text.
    ''' PadLeft never truncates: "42" with "5" gives "00042", while "12345" with "3" stays "12345".
    ''' </summary>
    Public Function FormatFieldValue(ByVal FieldValue As String, ByVal Fieldlength As String) As String
        If Not Fieldlength = "" Then
            FieldValue = FieldValue.PadLeft(Fieldlength, "0")
        End If

        Return FieldValue
    End Function

    Public Sub ExportToFile(ByVal LogFormat As String, ByVal FileName As String)


    End Sub

    ''' <summary>
    ''' Makes sure the Logs folder exists, then reads Logs\&lt;FileName&gt; line by line and returns
    ''' True on the first line equal to LogFormat. A missing file makes File.OpenText throw, and the
    ''' Catch returns False, so with no file every line counts as new.
    ''' </summary>
    Public Function CheckDuplicateValue(ByVal LogFormat As String, ByVal FileName As String) As Boolean
        If Not Directory.Exists(System.AppDomain.CurrentDomain.BaseDirectory + "Logs") Then
            Directory.CreateDirectory(System.AppDomain.CurrentDomain.BaseDirectory + "Logs")
        End If
        Dim ReportsPath As String = System.AppDomain.CurrentDomain.BaseDirectory + "Logs\" + FileName

        Dim DupFlag As Boolean = False
        Dim tempString As String
        Dim counter As Integer = 0
        Try


            Using openFile As StreamReader = File.OpenText(ReportsPath)


                tempString = openFile.ReadLine()
                While Not tempString Is Nothing

                    If tempString = LogFormat Then
                        Return True
                    End If
                    tempString = openFile.ReadLine()
                End While
                openFile.Dispose()
                openFile.Close()
            End Using
        Catch ex As Exception
            Return False
        End Try


        Return False

    End Function

    ''' <summary>
    ''' JavaScriptStringEncode escapes quotes and line breaks so the message cannot end the alert
    ''' string. The script is registered under the fixed key "regJSval", and a second registration
    ''' with the same key is ignored, so only the first message of each request is shown.
    ''' </summary>
    Public Sub ShowMessage(ByVal Msg As String)
        Dim msgstring As String = "<script language=JavaScript> alert('" & HttpUtility.JavaScriptStringEncode(Msg) & "'); </script>"
        Me.Page.RegisterStartupScript("regJSval", msgstring)
    End Sub
End Class
