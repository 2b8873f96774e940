Imports System
Imports System.Linq
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Data.Common
Imports System.IO

Partial Class Reports_ExportThirdPartyPayroll
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Runs on every request in a fixed order: the referrer check, then the session token check,
    ''' then the login check, and only after that the first-load setup. Each failed check redirects
    ''' or exits before any later step runs.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' '''''''session Code Prevent Default Page Post Back '''''''''''''''''''

        If Not Request.FilePath.Contains("Default") Then
            ' Holds the last path segment of the referring URL. It stays empty when the browser
            ' sent no referrer, so a request typed directly into the address bar is sent to
            ' logout.
            Dim str As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                str = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If

            If str = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
            ' '''''''session Code Prevent Default Page Post Back '''''''''''''''''''
        End If

        '-------------------------------------------  For Cookies Checking ---------------------------
        If Not Session("AuthToken") Is Nothing Then
            If Not Request.Cookies("AuthToken") Is Nothing Then
                ' The token kept in session must equal the AuthToken cookie sent with the request.
                ' A missing cookie or a missing session token also ends at logout.
                If Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) = False Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            Else
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        '-------------------------------------------  For Cookies Checking ---------------------------


        If Session("LoginUser") Is Nothing Then
            ' Writes a script that sends the parent frame to the login page, then stops handling
            ' the request. The rest of the page setup is skipped.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub
        End If

        ' Defaults are set only on the first load. On a postback the controls keep the values the
        ' user posted, so the export handler sees the user's choices rather than these defaults.
        If Not Page.IsPostBack Then
            txtPath.Text = "C:\ThirdPartyPayroll"
            CheckLicenseKeyLimit()
            CheckPermission()
            LoadDate()
            LoadDefault()
        End If
    End Sub


    ''' <summary>
    ''' Applies one of three limit rules, depending on the license flags in the session's master
    ''' settings. Any breach redirects to the violation page.
    ''' </summary>
    Sub CheckLicenseKeyLimit()
        Dim EmployeeCount As Integer = 0
        Dim DeviceCount As Integer = 0
        Dim Err As New ErrorObj
        ' The employee and device counts are read back from these two locals after this call and
        ' compared below.
        Manage.EmployeeManagement.getEmployeeAndDeviceCount(EmployeeCount, DeviceCount, Err)
        If ((CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense = False And CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense = False)) Then
            Dim ExpiryDate As Date = CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).ExpiryDate
            ' Both dates are formatted as fixed-width yyyy-MM-dd text, so comparing them as
            ' strings orders them the same way as comparing the dates.
            If ExpiryDate.ToString("yyyy-MM-dd") < Now.ToString("yyyy-MM-dd") Or DeviceCount > 5 Or EmployeeCount > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense = False And CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense = True Then
            ' A trial license skips the expiry check and applies only the fixed caps of 5 devices
            ' and 200 employees.
            If DeviceCount > 5 Or EmployeeCount > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf DeviceCount < 990 Then
            If DeviceCount > CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LDevices Or EmployeeCount > CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LEmployees Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        End If
    End Sub

    Sub CheckPermission()

        ' Users whose permission list lacks "GenerateReports" are sent away before any controls
        ' are filled.
        If Not CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("GenerateReports") Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub

    ''' <summary>
    ''' Fills both date pickers and selects today's day, month and year in each, so the default
    ''' range is the current day.
    ''' </summary>
    Sub LoadDate()
        Utilities.CommonFunctions.LoadCalender(Drp_FromDateYYYY, Drp_FromDateMM, Drp_FromDateDD)
        Utilities.CommonFunctions.LoadCalender(Drp_ToDateYYYY, Drp_ToDateMM, Drp_ToDateDD)
        Drp_FromDateDD.SelectedValue = Now.Date.Day
        Drp_FromDateMM.SelectedValue = Now.Date.Month
        Drp_FromDateYYYY.SelectedValue = Now.Date.Year
        Drp_ToDateDD.SelectedValue = Now.Date.Day
        Drp_ToDateMM.SelectedValue = Now.Date.Month
        Drp_ToDateYYYY.SelectedValue = Now.Date.Year
    End Sub
    ''' <summary>
    ''' Builds the default output field list from two parallel comma lists. The i-th display name
    ''' pairs with the i-th value name, so both lists must keep the same count and order. The value
    ''' names are the keys the export loop matches on.
    ''' </summary>
    Private Sub LoadDefault()
        Dim ExportName As String = "Device Name,Employee Code,Direction,Time In Minutes,Time,Reserved Field1,Reserved Field2"
        Dim ExportValueName As String = "DeviceSName,EmployeeCode,Direction,Minutes,LogDate,ReservedField1,ReservedField2"
        Dim i As Integer = 0
        Dim Err As New ErrorObj
        Dim recordItems As New ArrayList
        While i < ExportValueName.Split(",").Length
            Dim recordListItem As New RecordList
            recordListItem.Valuename = ExportValueName.Split(",")(i)
            recordListItem.Name = ExportName.Split(",")(i)
            recordItems.Add(recordListItem)
            i = i + 1
        End While
        lst_exportToCsv.DataTextField = "Name"
        lst_exportToCsv.DataValueField = "ValueName"
        lst_exportToCsv.DataSource = recordItems
        lst_exportToCsv.DataBind()
        ' Space is the separator chosen before the user changes it.
        drp_Separator.Text = "Space"

    End Sub

    ''' <summary>
    ''' Maps the separator choice to its character. Any other text returns an empty string, and the
    ''' fields are then written with nothing between them.
    ''' </summary>
    Private Function GetSeparator() As String
        Dim Separator As String = ""

        If drp_Separator.Text = "Space" Then
            Separator = " "
        ElseIf drp_Separator.Text = "TAB" Then
            Separator = vbTab
        ElseIf drp_Separator.Text = "Comma" Then
            Separator = ","
        ElseIf drp_Separator.Text = "Semicolon" Then
            Separator = ";"
        End If
        Return Separator
    End Function

    ''' <summary>
    ''' Rebuilds both field lists from the hidden fields the client posted, then validates the
    ''' input. It loads the attendance rows for the range and writes one file per day into the given
    ''' server directory.
    ''' </summary>
    Protected Sub btn_Export_Click(sender As Object, e As EventArgs) Handles btn_Export.Click

        Dim ExportValueName() As String = Hdn_ExportValueName.Value.Split(",")
        Dim ExportName() As String = Hdn_ExportName.Value.Split(",")
        Dim i As Integer = 0
        lst_exportToCsv.Items.Clear()
        ' Stops one short of the split length, so the posted value is expected to end with a
        ' comma. For example, "A,B," splits into three parts and adds two items. Item order here
        ' sets the column order of every output line.
        While i < ExportValueName.Length - 1
            Dim listItem As New ListItem
            listItem.Value = ExportValueName(i)
            listItem.Text = ExportName(i)
            lst_exportToCsv.Items.Add(listItem)
            i = i + 1
        End While
        'Remain Dropdown
        Dim SourceExportValueName() As String = Hdn_SourceExportValueName.Value.Split(",")
        Dim SourceExportName() As String = Hdn_SourceExportName.Value.Split(",")
        ''TO Populate AVAILABLE FIELD
        lst_AvailableField.Items.Clear()
        i = 0
        While i < SourceExportValueName.Length - 1
            Dim listItem As New ListItem
            listItem.Value = SourceExportValueName(i)
            listItem.Text = SourceExportName(i)
            lst_AvailableField.Items.Add(listItem)
            i = i + 1
        End While

        ' Built from the display text for validation only. The values actually used in the query
        ' are rebuilt from the item values further down.
        Dim fromDate As String = Drp_FromDateYYYY.SelectedItem.Text + "-" + Drp_FromDateMM.SelectedItem.Text + "-" + Drp_FromDateDD.SelectedItem.Text
        Dim ToDate As String = Drp_ToDateYYYY.SelectedItem.Text + "-" + Drp_ToDateMM.SelectedItem.Text + "-" + Drp_ToDateDD.SelectedItem.Text

        If Utilities.CommonFunctions.ValidateTime(fromDate) = False Then
            ShowMessage("Invalid From Date.")
            Exit Sub
        End If
        If Utilities.CommonFunctions.ValidateTime(ToDate) = False Then
            ShowMessage("Invalid To Date.")
            Exit Sub
        End If
        If CDate(fromDate) > CDate(ToDate) Then
            ShowMessage("To Date  must be Greater than From Date.")
            Exit Sub
        End If
        If txtPath.Text = "" Then
            ShowMessage("Please enter directory path.")
            Exit Sub
        End If
        Try
            ' The directory is checked on the web server's own file system, because the files are
            ' written by server code.
            If Directory.Exists(txtPath.Text) = False Then
                ShowMessage("Specified directory not exists.")
                Exit Sub
            End If
        Catch ex As Exception
            ShowMessage("Specified directory error.")
            Exit Sub
        End Try

        If txt_FileExtn.Text = "" Then
            ShowMessage("Enter file extension(example: txt")
            Exit Sub
        End If

        ' Widens the range to whole days: the start at midnight and the end at 23:59:59 on the
        ' last day.
        fromDate = CDate(Drp_FromDateYYYY.SelectedItem.Value + "-" + Drp_FromDateMM.SelectedItem.Value + "-" + Drp_FromDateDD.SelectedItem.Value).ToString("yyyy-MM-dd") + " 00:00:00"
        ToDate = CDate(Drp_ToDateYYYY.SelectedItem.Value + "-" + Drp_ToDateMM.SelectedItem.Value + "-" + Drp_ToDateDD.SelectedItem.Value).ToString("yyyy-MM-dd") + " 23:59:59"

        Dim dv As New DataView
        Dim err As New ErrorObj

        ' Each setting below is required before any data is loaded. The digit count must also be
        ' numeric, because it is later passed to CInt.
        If Trim(drp_FileFormat.Text) = "" Then
            ShowMessage("Please Enter File Format.")

            Exit Sub
        End If

        If Trim(drp_LogDateFormat.Text) = "" Then
            ShowMessage("Please Enter LogDate Format.")
            Exit Sub
        End If

        If Trim(txt_InSymbol.Text) = "" Then
            ShowMessage("Please Enter InSymbol.")
            Exit Sub
        End If

        If Trim(txt_OutSymbol.Text) = "" Then
            ShowMessage("Please Enter OutSymbol.")
            Exit Sub
        End If

        If Trim(txt_ReservedField1.Text) = "" Then
            ShowMessage("Please Enter Reserved Field1.")
            Exit Sub
        End If

        If Trim(txt_ReservedField2.Text) = "" Then
            ShowMessage("Please Enter Reserved Field2.")
            Exit Sub
        End If

        If Trim(txt_FileExtn.Text) = "" Then
            ShowMessage("Please Enter File Extn.")
            Exit Sub
        End If

        If Trim(txt_DigitsInEmpCode.Text) = "" Then
            ShowMessage("Please Enter Digits No. of Employee Code  .")
            Exit Sub
        End If
        If Utilities.CommonFunctions.ValidateNumeric(txt_DigitsInEmpCode.Text) = False Then
            ShowMessage("Please Enter Digits No. of Employee Code should be Numeric only .")
            Exit Sub
        End If

        Dim AttendanceData As New DataSet
        ' A non-empty error message is treated as a failed load, and no files are written.
        Manage.AttendenceManagement.LoadPayrollExportData(fromDate, ToDate, AttendanceData, err)
        If err.Message <> "" Then
            ShowMessage(err.Message)
            Exit Sub
        End If


        ' Assigning the start string converts it to a Date at midnight. The loop below compares
        ' this against the end string, which ends at 23:59:59, so the last day is included. A From
        ' and To one day apart therefore give two files.
        Dim Currdate As Date = fromDate

        If AttendanceData.Tables(0).Rows.Count > 0 Then
            Dim file As StreamWriter
            Dim separator As String = GetSeparator()
            Dim Filename As String = ""


            ' A file is created for every day in the range, even a day with no rows.
            ' File.CreateText overwrites any existing file. If the chosen file-name format does
            ' not tell two days apart, a later day replaces an earlier day's file.
            While (Currdate <= ToDate)
                Filename = txtPath.Text + "/" + Currdate.ToString(Trim(drp_FileFormat.Text))
                file = System.IO.File.CreateText(Filename + "." + Trim(txt_FileExtn.Text))

                ' The row filter uses the DataView #date# literal syntax and keeps only the rows
                ' whose AttendanceDate is the current day.
                Dim dv_AttendanceData As New DataView(AttendanceData.Tables(0), "AttendanceDate=#" + Currdate.ToString("yyyy-MM-dd") + "#", "", DataViewRowState.CurrentRows)
                Dim j As Integer = 0
                While dv_AttendanceData.Count > j

                    Dim InDeviceId As String = dv_AttendanceData(j)("InDeviceId")
                    Dim OutDeviceId As String = dv_AttendanceData(j)("OutDeviceId")
                    Dim EmployeeCode As String = dv_AttendanceData(j)("EmployeeCode")
                    ' CBool gives "True" or "False" here. The comparison with False further down
                    ' converts that string back to a Boolean.
                    Dim MissedOutPunch As String = CBool(dv_AttendanceData(j)("MissedOutPunch"))

                    If chk_DigitsInEmpCode.Checked Then
                        ' The code is handed to PrefixZeroInString with the width typed by the
                        ' user, and whatever that call leaves in EmployeeCode is written out.
                        Utilities.CommonFunctions.PrefixZeroInString(EmployeeCode, CInt(txt_DigitsInEmpCode.Text))
                    End If

                    Dim InDate As Date = CDate(dv_AttendanceData(j)("Intime"))
                    Dim OutDate As Date = CDate(dv_AttendanceData(j)("OutTime"))
                    ' A date of 1900-01-01 marks a missing punch, so no line is written for it.
                    If InDate.ToString("yyyy-MM-dd") <> "1900-01-01" Then
                        ' Minutes since midnight. For example, 09:05 gives 9 * 60 + 5 = 545, which
                        ' is then passed with a width of 4 before being written.
                        Dim TimeInMinute As String = CInt(InDate.ToString("HH")) * 60 + CInt(InDate.ToString("mm"))
                        Dim fieldIndex As Integer = 0
                        Dim str As String = ""
                        ' Writes the fields in the order of the chosen list, with the separator
                        ' after each field, including the last. Value names not matched below add
                        ' nothing to the line.
                        While lst_exportToCsv.Items.Count > fieldIndex
                            If lst_exportToCsv.Items(fieldIndex).Value = "DeviceSName" Then
                                str = str + InDeviceId + separator
                            ElseIf lst_exportToCsv.Items(fieldIndex).Value = "EmployeeCode" Then
                                str = str + EmployeeCode + separator
                            ElseIf lst_exportToCsv.Items(fieldIndex).Value = "Direction" Then
                                str = str + txt_InSymbol.Text + separator
                            ElseIf lst_exportToCsv.Items(fieldIndex).Value = "LogDate" Then
                                str = str + InDate.ToString(drp_LogDateFormat.Text) + separator
                            ElseIf lst_exportToCsv.Items(fieldIndex).Value = "ReservedField1" Then
                                str = str + txt_ReservedField1.Text + separator
                            ElseIf lst_exportToCsv.Items(fieldIndex).Value = "ReservedField2" Then
                                str = str + txt_ReservedField2.Text + separator
                            ElseIf lst_exportToCsv.Items(fieldIndex).Value = "Minutes" Then

                                Utilities.CommonFunctions.PrefixZeroInString(TimeInMinute, 4)

                                str = str + TimeInMinute + separator
                            End If
                            fieldIndex = fieldIndex + 1
                        End While
                        file.WriteLine(str)
                    End If

                    ' An out line is written only when the out time is a real date and the row is
                    ' not flagged as a missed out punch. It uses the out device and the out
                    ' symbol.
                    If OutDate.ToString("yyyy-MM-dd") <> "1900-01-01" And MissedOutPunch = False Then
                        Dim TimeInMinute As String = CInt(OutDate.ToString("HH")) * 60 + CInt(OutDate.ToString("mm"))
                        Dim fieldIndex As Integer = 0
                        Dim str As String = ""
                        While lst_exportToCsv.Items.Count > fieldIndex
                            If lst_exportToCsv.Items(fieldIndex).Value = "DeviceSName" Then
                                str = str + OutDeviceId + separator
                            ElseIf lst_exportToCsv.Items(fieldIndex).Value = "EmployeeCode" Then
                                str = str + EmployeeCode + separator
                            ElseIf lst_exportToCsv.Items(fieldIndex).Value = "Direction" Then
                                str = str + txt_OutSymbol.Text + separator
                            ElseIf lst_exportToCsv.Items(fieldIndex).Value = "LogDate" Then
                                str = str + OutDate.ToString(drp_LogDateFormat.Text) + separator
                            ElseIf lst_exportToCsv.Items(fieldIndex).Value = "ReservedField1" Then
                                str = str + txt_ReservedField1.Text + separator
                            ElseIf lst_exportToCsv.Items(fieldIndex).Value = "ReservedField2" Then
                                str = str + txt_ReservedField2.Text + separator
                            ElseIf lst_exportToCsv.Items(fieldIndex).Value = "Minutes" Then

                                Utilities.CommonFunctions.PrefixZeroInString(TimeInMinute, 4)

                                str = str + TimeInMinute + separator
                            End If
                            fieldIndex = fieldIndex + 1
                        End While
                        file.WriteLine(str)
                    End If
                    j = j + 1
                End While

                ' The day is advanced and that day's file is closed before the next day's file is
                ' opened.
                Currdate = DateAdd(DateInterval.Day, 1, Currdate)
                file.Close()
            End While
            ShowMessage("Attendance Logs exported successfully.")
        Else
            ShowMessage("No Attendance Logs exists.")
        End If
    End Sub

    Public Sub ShowMessage(ByVal Msg As String)
        ' The message is encoded before it goes inside the quoted alert string, so quotes or line
        ' breaks in it cannot break the script.
        Dim strScript As String = "<script language=JavaScript> alert('" & System.Web.HttpUtility.JavaScriptStringEncode(Msg) & "'); </script>"
        ' Every message is registered under the same key. Each path in the export handler shows at
        ' most one message per request.
        Page.RegisterStartupScript("regJSval", strScript)
    End Sub

    Protected Sub Page_Unload(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Unload
        ' Any exception from disposal is caught and ignored, so unloading the page does not raise
        ' an error.
        Try
            MyBase.Dispose()
            MyBase.Dispose()
        Catch ex As Exception

        End Try
    End Sub

End Class
