Imports eTimeTrackLiteLibrary.SqlDataLayer
Imports eTimeTrackLiteLibrary.Emp_DB
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Utilities.CommonFunctions
Imports System.Data
Imports System.Web.UI.WebControls
Imports OboutInc

Public Class Reports_ExportLogsInCustomFormat
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' The eight drp_DataFieldN lists below pick, in order, which value goes into each column of an
    ''' exported line. Each slot has two text boxes. The _1 box holds a zero-pad width, a date
    ''' format, the "in" symbol or literal reserved text, depending on the field chosen. The _2 box
    ''' is only read for the "out" symbol when the slot is Direction.
    ''' </summary>
    Protected WithEvents ScriptManager2 As System.Web.UI.ScriptManager
    Protected WithEvents MyHeader As header
    Protected WithEvents Drp_FromDateDD As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_FromDateMM As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_FromDateYYYY As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_ToDateDD As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_ToDateMM As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_ToDateYYYY As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Option1 As OboutInc.Combobox.Option
    Protected WithEvents Option2 As OboutInc.Combobox.Option
    Protected WithEvents Option3 As OboutInc.Combobox.Option
    Protected WithEvents Option4 As OboutInc.Combobox.Option
    Protected WithEvents Option5 As OboutInc.Combobox.Option
    Protected WithEvents Option6 As OboutInc.Combobox.Option
    ''' <summary>
    ''' Its Text is used as a .NET date format string. Each punch time is formatted with it to name
    ''' the output file, so rows from different periods land in different files. The same raw text
    ''' names the file that CheckDuplicateValue reads.
    ''' </summary>
    Protected WithEvents drp_FileFormat As OboutInc.Combobox.Combobox
    Protected WithEvents chk_PrefixText As System.Web.UI.WebControls.CheckBox
    Protected WithEvents txt_PrefixText As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_FileExtension As System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Its Text is one of "Comma", "Space", "Tab" or "None", mapped to the actual separator
    ''' character in both LoadLogRecords and CreateFormat.
    ''' </summary>
    Protected WithEvents drp_FieldSeprator As System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_DataField1 As System.Web.UI.WebControls.DropDownList
    Protected WithEvents lbl_DataField1_1 As System.Web.UI.WebControls.Label
    Protected WithEvents txt_DataField1_1 As System.Web.UI.WebControls.TextBox
    Protected WithEvents lbl_DataField1_2 As System.Web.UI.WebControls.Label
    Protected WithEvents txt_DataField1_2 As System.Web.UI.WebControls.TextBox
    Protected WithEvents drp_DataField2 As System.Web.UI.WebControls.DropDownList
    Protected WithEvents lbl_DataField2_1 As System.Web.UI.WebControls.Label
    Protected WithEvents txt_DataField2_1 As System.Web.UI.WebControls.TextBox
    Protected WithEvents lbl_DataField2_2 As System.Web.UI.WebControls.Label
    Protected WithEvents txt_DataField2_2 As System.Web.UI.WebControls.TextBox
    Protected WithEvents drp_DataField3 As System.Web.UI.WebControls.DropDownList
    Protected WithEvents lbl_DataField3_1 As System.Web.UI.WebControls.Label
    Protected WithEvents txt_DataField3_1 As System.Web.UI.WebControls.TextBox
    Protected WithEvents lbl_DataField3_2 As System.Web.UI.WebControls.Label
    Protected WithEvents txt_DataField3_2 As System.Web.UI.WebControls.TextBox
    Protected WithEvents drp_DataField4 As System.Web.UI.WebControls.DropDownList
    Protected WithEvents lbl_DataField4_1 As System.Web.UI.WebControls.Label
    Protected WithEvents txt_DataField4_1 As System.Web.UI.WebControls.TextBox
    Protected WithEvents lbl_DataField4_2 As System.Web.UI.WebControls.Label
    Protected WithEvents txt_DataField4_2 As System.Web.UI.WebControls.TextBox
    Protected WithEvents drp_DataField5 As System.Web.UI.WebControls.DropDownList
    Protected WithEvents lbl_DataField5_1 As System.Web.UI.WebControls.Label
    Protected WithEvents txt_DataField5_1 As System.Web.UI.WebControls.TextBox
    Protected WithEvents lbl_DataField5_2 As System.Web.UI.WebControls.Label
    Protected WithEvents txt_DataField5_2 As System.Web.UI.WebControls.TextBox
    Protected WithEvents drp_DataField6 As System.Web.UI.WebControls.DropDownList
    Protected WithEvents lbl_DataField6_1 As System.Web.UI.WebControls.Label
    Protected WithEvents txt_DataField6_1 As System.Web.UI.WebControls.TextBox
    Protected WithEvents lbl_DataField6_2 As System.Web.UI.WebControls.Label
    Protected WithEvents txt_DataField6_2 As System.Web.UI.WebControls.TextBox
    Protected WithEvents drp_DataField7 As System.Web.UI.WebControls.DropDownList
    Protected WithEvents lbl_DataField7_1 As System.Web.UI.WebControls.Label
    Protected WithEvents txt_DataField7_1 As System.Web.UI.WebControls.TextBox
    Protected WithEvents lbl_DataField7_2 As System.Web.UI.WebControls.Label
    Protected WithEvents txt_DataField7_2 As System.Web.UI.WebControls.TextBox
    Protected WithEvents drp_DataField8 As System.Web.UI.WebControls.DropDownList
    Protected WithEvents lbl_DataField8_1 As System.Web.UI.WebControls.Label
    Protected WithEvents txt_DataField8_1 As System.Web.UI.WebControls.TextBox
    Protected WithEvents lbl_DataField8_2 As System.Web.UI.WebControls.Label
    Protected WithEvents txt_DataField8_2 As System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Symbols written for break-in and break-out punches. They are saved and reloaded only when
    ''' some slot is set to Direction.
    ''' </summary>
    Protected WithEvents txt_BreakIn As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_BreakOut As System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Target folder for the export files. It is set to a default on first load and checked with
    ''' Directory.Exists before anything is written.
    ''' </summary>
    Protected WithEvents txtPath As System.Web.UI.WebControls.TextBox
    Protected WithEvents btn_Generate As System.Web.UI.WebControls.Button
    Protected WithEvents ReportProtoType As OboutInc.Window.Window
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Gatekeeper for every request: referrer check, then auth-token match, then login check, and
    ''' only on the first GET the license, permission, date and saved-format setup. The order
    ''' matters because each later step reads session objects that the earlier checks assume exist.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Outside Default pages a request must carry a referrer whose last URL segment is
        ' non-empty. A request typed directly into the address bar has no referrer and is sent to
        ' LogOut.
        If Not Request.FilePath.Contains("Default") Then
            Dim CurrentPageName As String = ""
            If (Request.UrlReferrer IsNot Nothing) Then
                CurrentPageName = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If (CurrentPageName = "") Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' Check token validity.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginUser") Is Nothing Then
            ' The page is shown inside a frame, so the script moves the parent window back to the
            ' login page instead of redirecting only the frame.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            ' Defaults and saved settings are loaded only on the first GET. On postbacks the
            ' user's edits in the controls are kept and are read by btn_Generate_Click.
            If Not Page.IsPostBack Then
                txtPath.Text = "C:\Logs"
                CheckLicenseKeyLimit()
                CheckPermission()
                LoadDate()
                LoadUploadLogToTxtFileSettings()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Compares the current employee and device counts, returned ByRef, against limits chosen by
    ''' license state, and redirects to the violation page when a limit is exceeded. The three
    ''' branches cover an invalid non-trial license, an invalid trial license, and a valid license.
    ''' </summary>
    Sub CheckLicenseKeyLimit()
        'To check License key limitation
        Dim CurrentEmployee As Integer = 0
        Dim Devices As Integer = 0
        Dim ErrorObj As New ErrorObj
        Manage.EmployeeManagement.getEmployeeAndDeviceCount(CurrentEmployee, Devices, ErrorObj)
        If (Not CType(Session("MasterSettings"), MasterSettings).IsValidLicense And (Not CType(Session("MasterSettings"), MasterSettings).IsTrialLicense)) Then
            ' Both sides are zero-padded year-month-day strings, so text comparison orders them
            ' like calendar dates. An expiry earlier than today therefore compares as smaller.
            If CDate(CType(Session("MasterSettings"), MasterSettings).ExpiryDate).ToString("yyyy-MM-dd") < Now.ToString("yyyy-MM-dd") Or Devices > 5 Or CurrentEmployee > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf ((Not CType(Session("MasterSettings"), MasterSettings).IsValidLicense) And (CType(Session("MasterSettings"), MasterSettings).IsTrialLicense)) Then
            ' A trial license skips the expiry test and only enforces the fixed limits: more than
            ' 5 devices or more than 200 employees redirects.
            If Devices > 5 Or CurrentEmployee > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf (Devices < 990) Then
            If Devices > CType(Session("MasterSettings"), MasterSettings).LDevices Or CurrentEmployee > CType(Session("MasterSettings"), MasterSettings).LEmployees Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        End If
    End Sub
    Sub CheckPermission()
        ' Reports can only be generated by users whose permission list contains "GenerateReports".
        ' Everyone else is sent to the permissions page.
        If Not (CType(Session("LoginUser"), User).PermissionNameList.Contains("GenerateReports")) Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub
    ''' <summary>
    ''' Reads the previously saved export layout through one call with many ByRef outputs and pushes
    ''' it into the controls. The page then opens with the last format used by btn_Generate_Click.
    ''' </summary>
    Sub LoadUploadLogToTxtFileSettings()
        Dim ErrorObj As New ErrorObj
        Dim FileName As String = ""
        Dim UploadlogToTxtFile As Boolean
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
        Dim In_Dir_txtbox_lbl_name As String = ""
        Dim Field_1_format As String = ""
        Dim Field_2_format As String = ""
        Dim Field_3_format As String = ""
        Dim Field_4_format As String = ""
        Dim Field_5_format As String = ""
        Dim Field_6_format As String = ""
        Dim Field_7_format As String = ""
        Dim Field_8_format As String = ""
        Dim Out_Dir_lbl_Name As String = ""
        Dim Out_Dir_txtBox_name As String = ""
        Dim In_Dir_txtBox_name As String = ""
        Dim In_Dir_txtbox_Value As String = ""
        Dim Out_Dir_txtbox_Value As String = ""
        Dim BreakIn_txtbx_value As String = ""
        Dim Breakout_txtbx_value As String = ""
        Dim TimeText As Boolean
        Dim GetSettings As Boolean
        Dim SettingsExist As Boolean

        ' All outputs are filled ByRef. ErrorObj.Message is non-empty when the load failed, and in
        ' that case no control is touched.
        Manage.DeviceManagement.GetLogRecordsFormatSettings(UploadlogToTxtFile, FileName, PrefixFileName, FileExtenstion, FieldSeperator, Field_1_Name, Field_2_Name, Field_3_Name, Field_4_Name, Field_5_Name, Field_6_Name, Field_7_Name, Field_8_Name, In_Dir_txtbox_lbl_name, Field_1_format, Field_2_format, Field_3_format, Field_4_format, Field_5_format, Field_6_format, Field_7_format, Field_8_format, Out_Dir_lbl_Name, Out_Dir_txtBox_name, In_Dir_txtBox_name, In_Dir_txtbox_Value, Out_Dir_txtbox_Value, BreakIn_txtbx_value, Breakout_txtbx_value, TimeText, GetSettings, SettingsExist, ErrorObj)

        If (ErrorObj.Message <> "") Then
            ShowMessage(ErrorObj.Message)
        Else
            Dim chk As Boolean = False
            drp_FileFormat.Text = FileName
            Dim i As Integer = 0
            Dim selectedIndex As Integer = 0
            ' Scans every option and keeps the index of the last one whose text equals the saved
            ' file format. If nothing matches, the index stays 0, so the first option is selected.
            While i < drp_FileFormat.Options.Count
                Dim strText As String = drp_FileFormat.Options(i).Text
                If strText = FileName Then
                    selectedIndex = i
                End If
                i += 1
            End While
            drp_FileFormat.SelectedIndex = selectedIndex
            ' An empty saved prefix leaves the checkbox in its markup state. A non-empty prefix
            ' both fills the text box and ticks the box so it is used on export.
            If (PrefixFileName <> "") Then
                txt_PrefixText.Text = PrefixFileName
                chk_PrefixText.Checked = True
            End If
            txt_FileExtension.Text = FileExtenstion
            ' Setting Text on a DropDownList selects the item with that value, so saved names must
            ' match item values in the markup.
            drp_FieldSeprator.Text = FieldSeperator
            drp_DataField1.Text = Field_1_Name
            drp_DataField2.Text = Field_2_Name
            drp_DataField3.Text = Field_3_Name
            drp_DataField4.Text = Field_4_Name
            drp_DataField5.Text = Field_5_Name
            drp_DataField6.Text = Field_6_Name
            drp_DataField7.Text = Field_7_Name
            drp_DataField8.Text = Field_8_Name
            txt_DataField1_1.Text = Field_1_format
            txt_DataField2_1.Text = Field_2_format
            txt_DataField3_1.Text = Field_3_format
            txt_DataField4_1.Text = Field_4_format
            txt_DataField5_1.Text = Field_5_format
            txt_DataField6_1.Text = Field_6_format
            txt_DataField7_1.Text = Field_7_format
            txt_DataField8_1.Text = Field_8_format

            ' Only the first slot set to Direction receives the in/out symbols and break symbols.
            ' This overwrites the format value just placed in its _1 box. Later Direction slots
            ' keep only their stored format text.
            If (drp_DataField1.Text = "Direction") Then
                txt_DataField1_1.Text = In_Dir_txtbox_Value
                txt_DataField1_2.Text = Out_Dir_txtbox_Value
                txt_BreakIn.Text = BreakIn_txtbx_value
                txt_BreakOut.Text = Breakout_txtbx_value
            ElseIf (drp_DataField2.Text = "Direction") Then
                txt_DataField2_1.Text = In_Dir_txtbox_Value
                txt_DataField2_2.Text = Out_Dir_txtbox_Value
                txt_BreakIn.Text = BreakIn_txtbx_value
                txt_BreakOut.Text = Breakout_txtbx_value
            ElseIf (drp_DataField3.Text = "Direction") Then
                txt_DataField3_1.Text = In_Dir_txtbox_Value
                txt_DataField3_2.Text = Out_Dir_txtbox_Value
                txt_BreakIn.Text = BreakIn_txtbx_value
                txt_BreakOut.Text = Breakout_txtbx_value
            ElseIf (drp_DataField4.Text = "Direction") Then
                txt_DataField4_1.Text = In_Dir_txtbox_Value
                txt_DataField4_2.Text = Out_Dir_txtbox_Value
                txt_BreakIn.Text = BreakIn_txtbx_value
                txt_BreakOut.Text = Breakout_txtbx_value
            ElseIf (drp_DataField5.Text = "Direction") Then
                txt_DataField5_1.Text = In_Dir_txtbox_Value
                txt_DataField5_2.Text = Out_Dir_txtbox_Value
                txt_BreakIn.Text = BreakIn_txtbx_value
                txt_BreakOut.Text = Breakout_txtbx_value
            ElseIf (drp_DataField6.Text = "Direction") Then
                txt_DataField6_1.Text = In_Dir_txtbox_Value
                txt_DataField6_2.Text = Out_Dir_txtbox_Value
                txt_BreakIn.Text = BreakIn_txtbx_value
                txt_BreakOut.Text = Breakout_txtbx_value
            ElseIf (drp_DataField7.Text = "Direction") Then
                txt_DataField7_1.Text = In_Dir_txtbox_Value
                txt_DataField7_2.Text = Out_Dir_txtbox_Value
                txt_BreakIn.Text = BreakIn_txtbx_value
                txt_BreakOut.Text = Breakout_txtbx_value
            ElseIf (drp_DataField8.Text = "Direction") Then
                txt_DataField8_1.Text = In_Dir_txtbox_Value
                txt_DataField8_2.Text = Out_Dir_txtbox_Value
                txt_BreakIn.Text = BreakIn_txtbx_value
                txt_BreakOut.Text = Breakout_txtbx_value
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets both the From and To year/month/day lists to today, after LoadCalender has run on each
    ''' triple. Integer parts convert to unpadded strings, so day 5 selects the item valued "5".
    ''' </summary>
    Sub LoadDate()
        LoadCalender(Drp_FromDateYYYY, Drp_FromDateMM, Drp_FromDateDD)
        LoadCalender(Drp_ToDateYYYY, Drp_ToDateMM, Drp_ToDateDD)
        Drp_FromDateDD.SelectedValue = Now.Date.Day
        Drp_FromDateMM.SelectedValue = Now.Date.Month
        Drp_FromDateYYYY.SelectedValue = Now.Date.Year
        Drp_ToDateDD.SelectedValue = Now.Date.Day
        Drp_ToDateMM.SelectedValue = Now.Date.Month
        Drp_ToDateYYYY.SelectedValue = Now.Date.Year
    End Sub
    ''' <summary>
    ''' Validates the date range, folder and extension, saves the current layout as the stored
    ''' format, and only after a successful save calls LoadLogRecords. The export therefore always
    ''' uses exactly what was just persisted.
    ''' </summary>
    Protected Sub btn_Generate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Generate.Click
        ' Year and day come from item text while the month comes from the item value. The result
        ' is a year-month-day string such as year, month 3 and day 7 joined as "YYYY-3-7".
        Dim FromDate As String = Drp_FromDateYYYY.SelectedItem.Text & "-" & Drp_FromDateMM.SelectedValue & "-" & Drp_FromDateDD.SelectedItem.Text
        Dim ToDate As String = Drp_ToDateYYYY.SelectedItem.Text & "-" & Drp_ToDateMM.SelectedValue & "-" & Drp_ToDateDD.SelectedItem.Text
        ' Both strings pass ValidateTime before any CDate call. CDate throws on text it cannot
        ' parse, so the comparison below only runs on strings that were accepted.
        If Not ValidateTime(FromDate) Then
            ShowMessage("Invalid From Date.")
        ElseIf Not ValidateTime(ToDate) Then
            ShowMessage("Invalid To Date.")
        ElseIf CDate(FromDate) > CDate(ToDate) Then
            ShowMessage("To Date  must be Greater than From Date.")

        Else
            ' Normalized to zero-padded year-month-day here, although LoadLogRecords rebuilds and
            ' normalizes its own copy from the lists.
            FromDate = CDate(FromDate).ToString("yyyy-MM-dd")
            ToDate = CDate(ToDate).ToString("yyyy-MM-dd")
            If txtPath.Text = "" Then
                ShowMessage("Please enter directory path.")
            Else
                Try
                    ' Any exception while probing the folder, for example a malformed path, is
                    ' reported as a directory error and stops the export, just like a missing
                    ' folder does.
                    If (System.IO.Directory.Exists(txtPath.Text)) Then
                    Else
                        ShowMessage("Specified directory not exists.")
                        Exit Sub
                    End If
                Catch ex As Exception
                    ShowMessage("Specified directory error.")
                    Exit Sub
                End Try

                If txt_FileExtension.Text = "" Then
                    ShowMessage("Enter file extension(example: txt")
                Else
                    ' Clearing the prefix when the box is unticked means both the saved settings
                    ' and the generated file names carry no prefix.
                    If Not (Me.chk_PrefixText.Checked) Then
                        txt_PrefixText.Text = ""
                    End If
                    Dim FormatSettings As New eTimeTrackLiteLibrary.Data.Master.FormatSettings
                    With FormatSettings
                        ' Always stored as True because saving from this page means the text-file
                        ' export is in use.
                        .UploadlogToTxtFile = True
                        .FileName = drp_FileFormat.Text
                        .PrefixFileName = txt_PrefixText.Text
                        .FileExtenstion = txt_FileExtension.Text
                        .FieldSeperator = drp_FieldSeprator.Text
                        .Field_1_Name = drp_DataField1.Text
                        .Field_2_Name = drp_DataField2.Text
                        .Field_3_Name = drp_DataField3.Text
                        .Field_4_Name = drp_DataField4.Text
                        .Field_5_Name = drp_DataField5.Text
                        .Field_6_Name = drp_DataField6.Text
                        .Field_7_Name = drp_DataField7.Text
                        .Field_8_Name = drp_DataField8.Text
                        .Field_1_Format = txt_DataField1_1.Text
                        .Field_2_Format = txt_DataField2_1.Text
                        .Field_3_Format = txt_DataField3_1.Text
                        .Field_4_Format = txt_DataField4_1.Text
                        .Field_5_Format = txt_DataField5_1.Text
                        .Field_6_Format = txt_DataField6_1.Text
                        .Field_7_Format = txt_DataField7_1.Text
                        .Field_8_Format = txt_DataField8_1.Text

                        ' The first slot set to Direction decides which numbered label and
                        ' text-box names are stored with the symbols. For example, Direction in
                        ' slot 3 stores "lbl_Out_Dir3" and "txt_OutDirSymbol3".
                        If (drp_DataField1.Text = "Direction") Then
                            .Out_Dir_lbl_Name = "lbl_Out_Dir1"
                            .Out_Dir_txtBox_name = "txt_OutDirSymbol1"
                            .Out_Dir_txtbox_Value = txt_DataField1_2.Text
                            .In_Dir_txtbox_Value = txt_DataField1_1.Text
                        ElseIf (drp_DataField2.Text = "Direction") Then
                            .Out_Dir_lbl_Name = "lbl_Out_Dir2"
                            .Out_Dir_txtBox_name = "txt_OutDirSymbol2"
                            .Out_Dir_txtbox_Value = txt_DataField2_2.Text
                            .In_Dir_txtbox_Value = txt_DataField2_1.Text
                        ElseIf (drp_DataField3.Text = "Direction") Then
                            .Out_Dir_lbl_Name = "lbl_Out_Dir3"
                            .Out_Dir_txtBox_name = "txt_OutDirSymbol3"
                            .Out_Dir_txtbox_Value = txt_DataField3_2.Text
                            .In_Dir_txtbox_Value = txt_DataField3_1.Text
                        ElseIf (drp_DataField4.Text = "Direction") Then
                            .Out_Dir_lbl_Name = "lbl_Out_Dir4"
                            .Out_Dir_txtBox_name = "txt_OutDirSymbol4"
                            .Out_Dir_txtbox_Value = txt_DataField4_2.Text
                            .In_Dir_txtbox_Value = txt_DataField4_1.Text
                        ElseIf (drp_DataField5.Text = "Direction") Then
                            .Out_Dir_lbl_Name = "lbl_Out_Dir5"
                            .Out_Dir_txtBox_name = "txt_OutDirSymbol5"
                            .Out_Dir_txtbox_Value = txt_DataField5_2.Text
                            .In_Dir_txtbox_Value = txt_DataField5_1.Text
                        ElseIf (drp_DataField6.Text = "Direction") Then
                            .Out_Dir_lbl_Name = "lbl_Out_Dir6"
                            .Out_Dir_txtBox_name = "txt_OutDirSymbol6"
                            .Out_Dir_txtbox_Value = txt_DataField6_2.Text
                            .In_Dir_txtbox_Value = txt_DataField6_1.Text
                        ElseIf (drp_DataField7.Text = "Direction") Then
                            .Out_Dir_lbl_Name = "lbl_Out_Dir7"
                            .Out_Dir_txtBox_name = "txt_OutDirSymbol7"
                            .Out_Dir_txtbox_Value = txt_DataField7_2.Text
                            .In_Dir_txtbox_Value = txt_DataField7_1.Text
                        ElseIf (drp_DataField8.Text = "Direction") Then
                            .Out_Dir_lbl_Name = "lbl_Out_Dir8"
                            .Out_Dir_txtBox_name = "txt_OutDirSymbol8"
                            .Out_Dir_txtbox_Value = txt_DataField8_2.Text
                            .In_Dir_txtbox_Value = txt_DataField8_1.Text
                        End If
                        ' Break symbols are saved only when at least one slot is Direction.
                        ' Otherwise the break properties keep whatever default FormatSettings
                        ' gives them.
                        If (drp_DataField1.Text = "Direction" Or drp_DataField2.Text = "Direction" Or drp_DataField3.Text = "Direction" Or drp_DataField4.Text = "Direction" Or drp_DataField5.Text = "Direction" Or drp_DataField6.Text = "Direction" Or drp_DataField7.Text = "Direction" Or drp_DataField8.Text = "Direction") Then
                            .BreakIn_txtbx_value = txt_BreakIn.Text
                            .BreakOut_txtbx_value = txt_BreakOut.Text
                        End If
                    End With
                    Dim ErrorObj As New ErrorObj
                    ' The export runs only when the save reports no error. On failure the message
                    ' is shown and nothing is written.
                    Manage.DeviceManagement.SaveFormatSettings(FormatSettings, ErrorObj)
                    If (ErrorObj.Message = "") Then

                        LoadLogRecords()
                    Else
                        ShowMessage(ErrorObj.Message)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fetches approved punches in the chosen range and turns each row into one text line built
    ''' from the eight slots. Each line is appended to a file whose name comes from the row's own
    ''' punch time, unless CheckDuplicateValue finds the line already recorded.
    ''' </summary>
    Sub LoadLogRecords()
        Dim FromDate As String = Drp_FromDateYYYY.SelectedItem.Text & "-" & Drp_FromDateMM.SelectedValue & "-" & Drp_FromDateDD.SelectedItem.Text
        Dim ToDate As String = Drp_ToDateYYYY.SelectedItem.Text & "-" & Drp_ToDateMM.SelectedValue & "-" & Drp_ToDateDD.SelectedItem.Text
        FromDate = CDate(FromDate).ToString("yyyy-MM-dd")
        ToDate = CDate(ToDate).ToString("yyyy-MM-dd")
        Dim dvData As New System.Data.DataView
        Dim ErroObj As New ErrorObj
        Dim dv As New System.Data.DataView
        Dim strCondition As String = ""
        ' The filter uses #...# date literals and spans from midnight of FromDate to 23:59:59 of
        ' ToDate. It keeps only rows with IsApproved = -1. Both dates are also passed separately
        ' to the query call.
        strCondition = " Logdate>=#" + FromDate + " 00:00# and Logdate<=#" + ToDate + " 23:59:59# And IsApproved=-1 "
        ' dv is filled ByRef with rows restricted to the logged-in user's company list. A
        ' non-empty ErroObj.Message means nothing was loaded and the message is shown instead.
        Manage.ManualEntryManagement.GetEmployeeLogsForCustomExport(dv, CType(Session("LoginUser"), User).CompanyIdList, strCondition, ErroObj, FromDate, ToDate)
        If (ErroObj.Message = "") Then

            Dim Direction As String
            Dim DeviceName As String
            Dim DeviceDirection As String
            Dim EmployeeCode As String
            Dim rowNo As Integer
            Dim DevicePunchDateTime As String
            Dim DeviceId As String
            If (dv.Count > 0) Then
                rowNo = 0
                While dv.Count > rowNo

                    ' Column-to-variable mapping: DeviceSName becomes DeviceId, DeviceFName
                    ' becomes DeviceName, and UserId becomes EmployeeCode, while the EmployeeCode
                    ' column becomes EmployeeCodeinDevice.
                    DeviceId = dv(rowNo)("DeviceSName")
                    DeviceName = dv(rowNo)("DeviceFName")
                    EmployeeCode = dv(rowNo)("UserId")
                    Dim EmployeeCodeinDevice As String = dv(rowNo)("EmployeeCode")
                    DevicePunchDateTime = dv(rowNo)("LogDate")
                    DeviceDirection = dv(rowNo)("Direction")
                    ' A stored direction of "in" becomes code "0" and "out" becomes "1", since the
                    ' numbers are converted into this String variable. Any other value is treated
                    ' as "altinout" with code "0", and CreateFormat then asks GetLastDirection for
                    ' the last direction to decide it.
                    If DeviceDirection = "in" Then
                        DeviceDirection = 0
                        Direction = "in"
                    ElseIf DeviceDirection = "out" Then
                        DeviceDirection = 1
                        Direction = "out"
                    Else
                        Direction = "altinout"
                        DeviceDirection = "0"
                    End If

                    Dim SelectedSeperator As String = drp_FieldSeprator.Text
                    Dim LogFieldSeperator As String = ""
                    ' An unrecognized separator name leaves it empty, which behaves like "None".
                    If SelectedSeperator = "Comma" Then
                        LogFieldSeperator = ","
                    ElseIf SelectedSeperator = "Space" Then
                        LogFieldSeperator = " "
                    ElseIf SelectedSeperator = "Tab" Then
                        LogFieldSeperator = vbTab
                    ElseIf SelectedSeperator = "None" Then
                        LogFieldSeperator = ""
                    End If
                    Dim LogFormat As String = ""

                    ' Slots are appended in order 1 to 8 into the ByRef LogFormat. Each recognized
                    ' field adds its value plus the separator, so a layout of Employee Code and
                    ' Punch Date Time with Comma yields "code,time," before trimming.
                    CreateFormat(drp_DataField1, txt_DataField1_1, txt_DataField1_2, DeviceId, DeviceName, EmployeeCode, EmployeeCodeinDevice, DevicePunchDateTime, DeviceDirection, Direction, LogFormat)
                    CreateFormat(drp_DataField2, txt_DataField2_1, txt_DataField2_2, DeviceId, DeviceName, EmployeeCode, EmployeeCodeinDevice, DevicePunchDateTime, DeviceDirection, Direction, LogFormat)
                    CreateFormat(drp_DataField3, txt_DataField3_1, txt_DataField3_2, DeviceId, DeviceName, EmployeeCode, EmployeeCodeinDevice, DevicePunchDateTime, DeviceDirection, Direction, LogFormat)
                    CreateFormat(drp_DataField4, txt_DataField4_1, txt_DataField4_2, DeviceId, DeviceName, EmployeeCode, EmployeeCodeinDevice, DevicePunchDateTime, DeviceDirection, Direction, LogFormat)
                    CreateFormat(drp_DataField5, txt_DataField5_1, txt_DataField5_2, DeviceId, DeviceName, EmployeeCode, EmployeeCodeinDevice, DevicePunchDateTime, DeviceDirection, Direction, LogFormat)
                    CreateFormat(drp_DataField6, txt_DataField6_1, txt_DataField6_2, DeviceId, DeviceName, EmployeeCode, EmployeeCodeinDevice, DevicePunchDateTime, DeviceDirection, Direction, LogFormat)
                    CreateFormat(drp_DataField7, txt_DataField7_1, txt_DataField7_2, DeviceId, DeviceName, EmployeeCode, EmployeeCodeinDevice, DevicePunchDateTime, DeviceDirection, Direction, LogFormat)
                    CreateFormat(drp_DataField8, txt_DataField8_1, txt_DataField8_2, DeviceId, DeviceName, EmployeeCode, EmployeeCodeinDevice, DevicePunchDateTime, DeviceDirection, Direction, LogFormat)
                    ' The untrimmed line, still ending in its separator, is what gets compared. A
                    ' match in the checked file skips writing this row.
                    If Not CheckDuplicateValue(LogFormat, drp_FileFormat.Text) Then
                        ' Trailing separator characters are removed so the written line does not
                        ' end with the separator.
                        LogFormat = LogFormat.TrimEnd(LogFieldSeperator)
                        ' For example, prefix "AT", file format "yyyyMMdd" and extension "txt"
                        ' give "AT" followed by eight date digits and ".txt". Punches from
                        ' different days then go to different files.
                        Dim FileName As String = Trim(txt_PrefixText.Text) & CDate(DevicePunchDateTime).ToString(drp_FileFormat.Text) & "." & txt_FileExtension.Text
                        ExportToFile(LogFormat, FileName)
                    End If
                    rowNo += 1
                End While
                ' Reported after the loop whether or not any rows were skipped as duplicates.
                ShowMessage("Log Records exported successfully.")
            Else
                ShowMessage("No Logs exists.")
            End If
        Else
            ShowMessage(ErroObj.Message)
        End If
    End Sub
    ''' <summary>
    ''' Appends one column to the ByRef LogFormat and returns nothing. The caller reads the growing
    ''' line back after each of the eight calls.
    ''' </summary>
    Function CreateFormat(ByVal objDropDownList As DropDownList, ByVal objTextBoxField As TextBox, ByVal objTextField2 As TextBox, ByVal DeviceId As String, ByVal DeviceName As String, ByVal EmployeeCodeinDevice As String, ByVal EmployeeCode As String, ByVal PunchDateTime As String, ByVal LogDirection As String, ByVal DeviceDirection As String, ByRef LogFormat As String)
        Dim SelectedSeperator As String = drp_FieldSeprator.Text
        Dim LogFieldSeperator As String = ""
        If SelectedSeperator = "Comma" Then
            LogFieldSeperator = ","
        ElseIf SelectedSeperator = "Space" Then
            LogFieldSeperator = " "
        ElseIf SelectedSeperator = "Tab" Then
            LogFieldSeperator = vbTab
        ElseIf SelectedSeperator = "None" Then
            LogFieldSeperator = ""
        End If

        ' Field names are matched exactly against item text. A slot whose text matches none of
        ' these appends nothing, not even a separator, so unused slots leave no empty columns.
        If objDropDownList.Text = "Device Id" Then
            ' Arguments bind by position. The caller's EmployeeCode (the UserId column) arrives
            ' here as EmployeeCodeinDevice and its EmployeeCodeinDevice arrives as EmployeeCode.
            ' Its numeric code "0"/"1" arrives as LogDirection, and its text "in"/"out"/"altinout"
            ' arrives as DeviceDirection.
            LogFormat = LogFormat & FormatFieldValue(DeviceId, objTextBoxField.Text) & LogFieldSeperator
        ElseIf objDropDownList.Text = "Device Name" Then
            LogFormat = LogFormat & FormatFieldValue(DeviceName, objTextBoxField.Text) & LogFieldSeperator
        ElseIf objDropDownList.Text = "Employee Code" Then
            LogFormat = LogFormat & FormatFieldValue(EmployeeCode, objTextBoxField.Text) & LogFieldSeperator
        ElseIf objDropDownList.Text = "Employee Device Code" Then
            LogFormat = LogFormat & FormatFieldValue(EmployeeCodeinDevice, objTextBoxField.Text) & LogFieldSeperator
        ElseIf objDropDownList.Text = "Punch Date Time" Then
            ' The _1 box is used as a .NET date format, so "HH:mm" turns a punch time of 9:05 into
            ' "09:05".
            LogFormat = LogFormat & CDate(PunchDateTime).ToString(objTextBoxField.Text) & LogFieldSeperator
        ElseIf objDropDownList.Text = "Direction" Then
            Dim DirectionInText As String = objTextBoxField.Text
            Dim DirectionOutText As String = objTextField2.Text
            Dim BreakInText As String = txt_BreakIn.Text
            Dim BreakOutText As String = txt_BreakOut.Text
            Dim LogDirectionForThisRecord As String

            ' Numeric codes 0, 1, 3 and 2 select the in, out, break-in and break-out symbols. A
            ' code outside those four appends nothing.
            If DeviceDirection = "inout" Then
                If LogDirection = 0 Then
                    LogFormat = LogFormat & DirectionInText & LogFieldSeperator
                ElseIf LogDirection = 1 Then
                    LogFormat = LogFormat & DirectionOutText & LogFieldSeperator
                ElseIf LogDirection = 3 Then
                    LogFormat = LogFormat & BreakInText & LogFieldSeperator
                ElseIf LogDirection = 2 Then
                    LogFormat = LogFormat & BreakOutText & LogFieldSeperator
                End If

            ElseIf DeviceDirection = "altinout" Then
                LogDirectionForThisRecord = ""
                Dim err As New ErrorObj
                ' The lookup uses the punch time and the code passed in as EmployeeCodeinDevice. A
                ' last direction of "in" makes this punch "out" and vice versa. Any other result,
                ' including an empty one, appends nothing for this column.
                LogDirectionForThisRecord = Manage.DeviceManagement.GetLastDirection(PunchDateTime, EmployeeCodeinDevice, err)
                If (LogDirectionForThisRecord = "in") Then
                    LogFormat = LogFormat & DirectionOutText & LogFieldSeperator
                ElseIf LogDirectionForThisRecord = "out" Then
                    LogFormat = LogFormat & DirectionInText & LogFieldSeperator
                End If
            ElseIf DeviceDirection = "in" Then
                LogFormat = LogFormat & DirectionInText & LogFieldSeperator
            ElseIf DeviceDirection = "out" Then
                LogFormat = LogFormat & DirectionOutText & LogFieldSeperator
            End If
        ElseIf objDropDownList.Text = "Time in Minutes" Then
            Dim TimeInMinutes As String = ""
            ' Minutes since midnight, zero-padded to the width in the _1 box. For example, 09:45
            ' gives 9*60+45 = 585, and width 5 writes "00585".
            TimeInMinutes = FormatFieldValue((CInt(CDate(PunchDateTime).ToString("HH")) * 60 + CInt(CDate(PunchDateTime).ToString("mm"))), objTextBoxField.Text)
            LogFormat = LogFormat & TimeInMinutes & LogFieldSeperator
        ElseIf objDropDownList.Text = "Reserved Field" Then
            ' Reserved Field writes the _1 box text verbatim, which gives a constant column in
            ' every line.
            Dim ReservedFieldValue As String = objTextBoxField.Text
            LogFormat = LogFormat & ReservedFieldValue & LogFieldSeperator
        End If
    End Function
    ''' <summary>
    ''' Left-pads with "0" to the requested width and never truncates. "42" with width "6" gives
    ''' "000042", while "12345" with width "3" stays "12345". An empty width returns the value
    ''' unchanged, and a non-numeric width throws from CInt.
    ''' </summary>
    Public Function FormatFieldValue(ByVal FieldValue As String, ByVal Fieldlength As String) As String
        If Fieldlength <> "" Then
            FieldValue = FieldValue.PadLeft(CInt(Fieldlength), "0")
        End If
        Return FieldValue
    End Function
    Sub ExportToFile(ByVal LogFormat As String, ByVal FileName As String)
        ' The file name is joined to the chosen folder with "/", which Windows file APIs accept
        ' alongside "\".
        Dim Filepath As String = txtPath.Text & "/" & FileName
        ' Append mode creates the file when it is missing and positions writes at its end, so each
        ' call adds exactly one line.
        Dim fileStream As New System.IO.FileStream(Filepath, IO.FileMode.Append, IO.FileAccess.Write)
        Dim writer As New System.IO.StreamWriter(fileStream)
        writer.BaseStream.Seek(0, System.IO.SeekOrigin.End)
        ' WriteLine adds the platform newline. The StreamWriter uses its default UTF-8 encoding.
        writer.WriteLine(LogFormat)
        writer.Close()
        fileStream.Close()
    End Sub
    ''' <summary>
    ''' Returns True only when the file named by FileName under the application's Logs folder
    ''' already holds a line exactly equal to LogFormat. Comparison is whole-line and
    ''' case-sensitive.
    ''' </summary>
    Public Function CheckDuplicateValue(ByVal LogFormat As String, ByVal FileName As String) As Boolean

        ' The Logs folder under the application base directory is created on demand, so the read
        ' below only fails because the file itself is absent.
        If Not System.IO.Directory.Exists(System.AppDomain.CurrentDomain.BaseDirectory & "Logs") Then
            System.IO.Directory.CreateDirectory(System.AppDomain.CurrentDomain.BaseDirectory & "Logs")
        End If
        Dim filePath As String = System.AppDomain.CurrentDomain.BaseDirectory + "Logs/" + FileName
        Dim FoundDuplicate As Boolean = False
        Dim RecordCount As Integer = 0
        Try
            ' Using disposes the reader even when the loop returns True early.
            Using sr As IO.StreamReader = System.IO.File.OpenText(filePath)
                Dim s = sr.ReadLine()
                Do While Not (s Is Nothing)
                    If s = LogFormat Then Return True
                    s = sr.ReadLine()
                Loop
                sr.Dispose()
                sr.Close()
            End Using


        Catch ex As Exception
            ' A missing or unreadable file throws from OpenText and is treated as "no duplicate",
            ' so the line is exported.
            Return False
        End Try
        Return False
    End Function
    Sub ShowMessage(ByVal Msg As String)
        ' JavaScriptStringEncode escapes quotes and line breaks, so a message such as "Can't save"
        ' cannot end the alert string early.
        Dim str As String = "<script language=JavaScript> alert('" + System.Web.HttpUtility.JavaScriptStringEncode(Msg) + "'); </script>"
        ' All messages share the key "regJSval", and a startup script already registered under a
        ' key is not added again. Only the first message registered in a request is shown.
        Me.Page.RegisterStartupScript("regJSval", str)
    End Sub
    ''' <summary>
    ''' Disposal errors are swallowed so that unloading the page never raises an exception.
    ''' </summary>
    Protected Sub Page_Unload(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Unload
        Try
            MyBase.Dispose()
            MyBase.Dispose()
        Catch A As Exception
        End Try
    End Sub
End Class
