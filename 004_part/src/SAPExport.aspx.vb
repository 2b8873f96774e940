Imports System.Data.OleDb
Imports eTimeTrackLiteLibrary

Partial Class Reports_SAPExport
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Runs on every request in a fixed order: the referrer check, then the AuthToken check, then
    ''' the login check. Response.Redirect ends the response by default, so a failed check stops the
    ''' later ones from running. The export form is set up only on the first GET for a logged-in
    ''' user.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Pages whose path contains "Default" skip this check. Any other page needs a referrer,
        ' and only its last URL segment is kept: a referrer ending in "/Reports/Main.aspx" gives
        ' "Main.aspx". With no referrer, strrefer stays empty and the user is logged out.
        If Not Request.FilePath.Contains("Default") Then
            Dim strrefer As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                strrefer = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If strrefer = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' The session value and the AuthToken cookie must both exist and match exactly. If either
        ' is missing, the user is logged out just as for a mismatch.
        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        ' The script changes window.parent, so when this page is hosted in a frame, the whole
        ' enclosing page goes to Default.aspx rather than only the frame.
        If Session("LoginUser") Is Nothing Then
            Dim strScript As String = "<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>"
            Response.Write(strScript)
        Else
            ' Postbacks skip these steps, so the license and permission checks and the default
            ' values happen once per page visit, before any export click.
            If Not Page.IsPostBack Then
                txtPath.Text = "C:\SapExport"
                CheckLicenseKeyLimit()
                CheckPermission()
                LoadDate()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Decides whether the current employee and device counts break the license held in
    ''' Session("MasterSettings"). The counts start at zero and are passed to
    ''' getEmployeeAndDeviceCount. Which limits apply depends on the IsValidLicense and
    ''' IsTrialLicense flags, and any breach redirects to LicenseKeyViolation.aspx.
    ''' </summary>
    Sub CheckLicenseKeyLimit()
        Dim EmployeeCount As Integer = 0
        Dim DeviceCount As Integer
        DeviceCount = 0
        Dim ErrDesc As New Data.Common.ErrorObj
        Manage.EmployeeManagement.getEmployeeAndDeviceCount(EmployeeCount, DeviceCount, ErrDesc)
        ' Neither valid nor trial: the fixed limits of 5 devices and 200 employees apply, plus the
        ' expiry date.
        If DirectCast(Session("MasterSettings"), Data.Admin.MasterSettings).IsValidLicense = False And DirectCast(Session("MasterSettings"), Data.Admin.MasterSettings).IsTrialLicense = False Then
            Dim expDate As DateTime = DirectCast(Session("MasterSettings"), Data.Admin.MasterSettings).ExpiryDate
            ' Both dates are formatted as fixed-width yyyy-MM-dd, so comparing them as strings
            ' follows calendar order. The time of day is dropped, so the expiry day itself still
            ' passes.
            If expDate.ToString("yyyy-MM-dd") < Now.ToString("yyyy-MM-dd") Or DeviceCount > 5 Or EmployeeCount > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf DirectCast(Session("MasterSettings"), Data.Admin.MasterSettings).IsValidLicense = False And DirectCast(Session("MasterSettings"), Data.Admin.MasterSettings).IsTrialLicense = True Then
            If DeviceCount > 5 Or EmployeeCount > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        Else
            ' For a valid license the limits come from LDevices and LEmployees, but only when
            ' there are fewer than 990 devices. At 990 or more, no limit is compared.
            If DeviceCount < 990 Then
                If DeviceCount > DirectCast(Session("MasterSettings"), Data.Admin.MasterSettings).LDevices Or EmployeeCount > DirectCast(Session("MasterSettings"), Data.Admin.MasterSettings).LEmployees Then
                    Response.Redirect("~/LicenseKeyViolation.aspx")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Users without "GenerateReports" in PermissionNameList are sent to UserPermissions.aspx.
    ''' </summary>
    Sub CheckPermission()
        If Not DirectCast(Session("LoginUser"), Data.Admin.User).PermissionNameList.Contains("GenerateReports") Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub
    ''' <summary>
    ''' Fills both sets of year, month and day dropdowns, then selects today in both, so the default
    ''' export covers the current day only.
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
    ''' Validates the target folder, the date range and the file extension, then widens the range to
    ''' whole days. It recalculates attendance, builds the filter, fetches the approved logs with a
    ''' direction, and writes one file per calendar day that has rows.
    ''' </summary>
    Protected Sub btn_Export_Click(sender As Object, e As EventArgs) Handles btn_Export.Click
        If txtPath.Text = "" Then
            ShowMessage("Please enter directory path.")
            Exit Sub
        Else
            Try
                ' The folder is checked and later written on the web server's own file system, not
                ' the browser's machine.
                If IO.Directory.Exists(txtPath.Text) = True Then

                Else
                    ShowMessage("Specified directory not exists.")
                    Exit Sub
                End If
            Catch ex As Exception
                ShowMessage("Specified directory error.")
                Exit Sub
            End Try
        End If
        Dim FromDate As String = "", ToDate As String = ""
        ' These strings come from the visible item text and are used only for validation. The
        ' actual bounds are rebuilt from the item values below.
        FromDate = Drp_FromDateYYYY.SelectedItem.Text & "-" & Drp_FromDateMM.SelectedItem.Text & "-" & Drp_FromDateDD.SelectedItem.Text
        ToDate = Drp_ToDateYYYY.SelectedItem.Text & "-" & Drp_ToDateMM.SelectedItem.Text & "-" & Drp_ToDateDD.SelectedItem.Text
        Dim DeviceLogs As New DataView
        Dim FilterExpression As String = ""
        Dim ErrorDescription As New Data.Common.ErrorObj
        If Utilities.CommonFunctions.ValidateTime(FromDate) = False Then
            ShowMessage("Invalid From Date.")
            Exit Sub
        End If
        If Utilities.CommonFunctions.ValidateTime(ToDate) = False Then
            ShowMessage("Invalid To Date.")
            Exit Sub
        End If
        ' Equal dates pass, which exports a single day.
        If CDate(FromDate) > CDate(ToDate) Then
            ShowMessage("To Date  must be Greater than From Date.")
            Exit Sub
        End If
        If txt_FileExtn.Text = "" Then
            ShowMessage("Enter file extension(example: txt")
            Exit Sub
        End If
        ' The start becomes midnight of the first day and the end 23:59:59 of the last day, so
        ' every log on the last day is included.
        FromDate = CDate(Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value).ToString("yyyy-MM-dd") & " 00:00:00"
        ToDate = CDate(Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value).ToString("yyyy-MM-dd") & " 23:59:59"
        'calculate attendance before the export
        calculateAttendance(CDate(FromDate), CDate(ToDate), "EmployeeId>0")
        ' Keeps only rows with a non-empty AttDirection or Direction. DateWiseFilterExpression
        ' then appends the LogDate bounds and IsApproved=-1.
        FilterExpression = "(AttDirection<>'' or Direction<>'')"
        DateWiseFilterExpression(FromDate, ToDate, FilterExpression)
        Manage.ManualEntryManagement.GetEmployeeLogsForCustomExport(DeviceLogs, DirectCast(Session("LoginUser"), Data.Admin.User).CompanyIdList, _
                                                              FilterExpression, ErrorDescription, FromDate, ToDate)
        ' Any error message aborts before a file is created.
        If Not ErrorDescription.Message = "" Then
            ShowMessage(ErrorDescription.Message)
            Exit Sub
        Else

            If DeviceLogs.Count > 0 Then
                Dim FromDateCount As DateTime = CDate(FromDate)
                ' FromDateCount steps forward one day at a time from midnight of the start day.
                ' Because ToDate is 23:59:59 of the last day, the last day is included. Days
                ' without rows create no file.
                While CDate(ToDate) >= FromDateCount
                    ' ToTable copies the fetched rows into a new table on each pass. The view then
                    ' keeps one day's logs, sorted by time ascending.
                    Dim dtEmployees As DataTable = DeviceLogs.ToTable
                    Dim dvEmployees As New DataView(dtEmployees, "logDate >=" & "#" & FromDateCount.ToString("yyyy-MM-dd") & " 00:00#" & _
                                                    " and logDate <= " & "#" & FromDateCount.ToString("yyyy-MM-dd") & " 23:59:59" & "#", "logDate asc", DataViewRowState.CurrentRows)
                    If dvEmployees.Count > 0 Then
                        Dim i As Integer = 0
                        ' The file name is the day formatted with the pattern in drp_FileFormat,
                        ' so yyyyMMdd gives eight digits per day. File.CreateText overwrites an
                        ' existing file with the same name and extension.
                        Dim fileName As String = txtPath.Text & "/" & FromDateCount.ToString(Trim(drp_FileFormat.Text))
                        Dim sw As IO.StreamWriter = IO.File.CreateText(fileName & "." & txt_FileExtn.Text)
                        ' The Finally block closes the writer even when a row throws partway
                        ' through the day.
                        Try
                        While dvEmployees.Count > i
                            Dim DeviceSName As String = dvEmployees.Item(i)("DeviceSName").ToString
                            Dim EmployeeCodeInDevice As String = dvEmployees.Item(i)("EmployeeCodeInDevice").ToString
                            Dim PersonNo As String = dvEmployees.Item(i)("EmployeeCode").ToString
                            Dim UniqueIdInDevice As String = dvEmployees.Item(i)("EmployeeCodeInDevice").ToString
                            Dim Direction As String = ""
                            ' A DBNull AttDirection is replaced with an empty string in the copied
                            ' table, so the string comparisons below can run.
                            If IsDBNull(dvEmployees.Item(i)("AttDirection")) Then
                                dvEmployees.Item(i)("AttDirection") = ""
                            End If
                            ' AttDirection wins over Direction: "in" maps to P10 and "out" to P20.
                            ' Any other value leaves the code empty, so the line then starts with
                            ' the device name.
                            If dvEmployees.Item(i)("AttDirection") = "in" Then
                                Direction = "P10"
                            ElseIf dvEmployees.Item(i)("AttDirection") = "out" Then
                                Direction = "P20"
                            Else
                                If Not Trim(dvEmployees.Item(i)("Direction")) = "" Then
                                    If dvEmployees.Item(i)("Direction") = "in" Then
                                        Direction = "P10"
                                    ElseIf dvEmployees.Item(i)("Direction") = "out" Then
                                        Direction = "P20"
                                    End If
                                End If
                            End If
                            ' Fields have fixed widths: device short name 4, device code 8, person
                            ' number 8. Longer values are cut, and shorter ones are passed to
                            ' PrefixZeroInString with the target width.
                            If DeviceSName.Length > 4 Then
                                DeviceSName = DeviceSName.Substring(0, 4)
                            ElseIf DeviceSName.Length < 4 Then
                                Utilities.CommonFunctions.PrefixZeroInString(DeviceSName, 4)
                            End If
                            If EmployeeCodeInDevice.Length > 8 Then
                                EmployeeCodeInDevice = EmployeeCodeInDevice.Substring(0, 8)
                            ElseIf EmployeeCodeInDevice.Length < 8 Then
                                Utilities.CommonFunctions.PrefixZeroInString(EmployeeCodeInDevice, 8)
                            End If
                            ' The person number goes through the helper only when
                            ' chk_PrefixWithZero is checked.
                            If PersonNo.Length > 8 Then
                                PersonNo = PersonNo.Substring(0, 8)
                            ElseIf PersonNo.Length < 8 Then
                                If chk_PrefixWithZero.Checked Then
                                    Utilities.CommonFunctions.PrefixZeroInString(PersonNo, 8)
                                End If
                            End If


                            ' Each line holds: direction code, 4-character device, log time (14
                            ' digits), download time (14 digits), an optional "00000000",
                            ' PersonNo, and an optional UniqueIdInDevice. UniqueIdInDevice is the
                            ' device code before any cutting. For example, P10 + 4 + 14 + 14 + an
                            ' 8-digit PersonNo gives 43 characters, or 51 with the zero block.
                            If chk_IncludeEmployeeDeviceCode.Checked = True Then
                                If chk_PrefixWithZero.Checked = True Then
                                    Direction = Direction & DeviceSName & CDate(dvEmployees.Item(i)("Logdate")).ToString("yyyyMMddHHmmss") & CDate(dvEmployees.Item(i)("DownLoadDate")).ToString("yyyyMMddHHmmss") & "00000000" & PersonNo & UniqueIdInDevice
                                Else
                                    Direction = Direction & DeviceSName & CDate(dvEmployees.Item(i)("Logdate")).ToString("yyyyMMddHHmmss") & CDate(dvEmployees.Item(i)("DownLoadDate")).ToString("yyyyMMddHHmmss") & PersonNo & UniqueIdInDevice
                                End If
                            Else
                                If chk_PrefixWithZero.Checked = True Then
                                    Direction = Direction & DeviceSName & CDate(dvEmployees.Item(i)("Logdate")).ToString("yyyyMMddHHmmss") & CDate(dvEmployees.Item(i)("DownLoadDate")).ToString("yyyyMMddHHmmss") & "00000000" & PersonNo
                                Else
                                    Direction = Direction & DeviceSName & CDate(dvEmployees.Item(i)("Logdate")).ToString("yyyyMMddHHmmss") & CDate(dvEmployees.Item(i)("DownLoadDate")).ToString("yyyyMMddHHmmss") & PersonNo
                                End If
                            End If
                            sw.WriteLine(Direction)
                            i = i + 1
                        End While
                        Finally
                        sw.Close()
                        End Try
                    End If
                    ' Frees the day's view before moving to the next day.
                    dvEmployees.Dispose()
                    dvEmployees = Nothing
                    FromDateCount = DateAdd(DateInterval.Day, 1, FromDateCount)
                End While
                DeviceLogs.Dispose()
                DeviceLogs = Nothing
                ShowMessage("LogRecords Exported Successfully.")
            Else
                ' The message "No Logs exists." means nothing matched the filter in the whole
                ' range.
                DeviceLogs.Dispose()
                DeviceLogs = Nothing
                ShowMessage("No Logs exists.")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the stored attendance for the chosen employees and range, then recomputes it for
    ''' each employee ID in turn. All employees share one connection, opened before the loop and
    ''' closed after it. If the delete fails, nothing is recalculated. An error for one employee is
    ''' shown, but the loop goes on.
    ''' </summary>
    Private Sub calculateAttendance(ByVal FromDate As Date, ByVal Todate As Date, ByVal FilterExpression As String)
        Dim arEmployees As New ArrayList
        Manage.EmployeeManagement.GetEmployeeIdList(arEmployees, DirectCast(Session("LoginUser"), Data.Admin.User).CompanyIdList, FilterExpression, " asc")
        Dim countEmployees As Integer = 0
        Dim ds As DataSet = Nothing
        Dim ErrDescription As New Data.Common.ErrorObj
        Manage.CalculateAttendenceManagement.DeleteAttendanceLogByFilter(DirectCast(Session("LoginUser"), Data.Admin.User).CompanyIdList, FilterExpression, FromDate, Todate, ErrDescription)
        If Not ErrDescription.Message = "" Then
            ShowMessage("Error: " & ErrDescription.Message)
            Exit Sub
        End If
        Dim connectionAttendance As OleDbConnection = Manage.CalculateAttendenceManagement.OpenCalculateEmployeeAttendanceConnection
        While countEmployees < arEmployees.Count
            Dim strAttendanceCalculationError As String = ""
            strAttendanceCalculationError = Manage.CalculateAttendenceManagement.CalculateEmployeeAttendance _
                                (arEmployees(countEmployees), FromDate, Todate, ds, FilterExpression, connectionAttendance, True, True)
            If Not strAttendanceCalculationError = "" Then
                ' ShowMessage uses one fixed script key, and a key that is already registered is
                ' ignored. So only the first message from this request appears.
                ShowMessage("Error: " & strAttendanceCalculationError)
            End If
            countEmployees = countEmployees + 1
        End While
        Manage.CalculateAttendenceManagement.CloseCalculateEmployeeAttendanceConnection(connectionAttendance)
        If arEmployees IsNot Nothing Then
            arEmployees.Clear()
            arEmployees = Nothing
        End If
        ' ds starts as Nothing and is passed to each calculation call. If it is still Nothing
        ' here, the NullReferenceException from Clear is caught and ignored, and ds ends as
        ' Nothing either way.
        Try
            ds.Clear()
            ds.Dispose()
            ds = Nothing
        Catch ex As Exception

        Finally
            ds = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Appends the date bounds to the caller's filter, which is passed ByRef. For example,
    ''' "(AttDirection&lt;&gt;'' or Direction&lt;&gt;'')" becomes "... and LogDate &gt;= #day
    ''' 00:00:00# and LogDate &lt;= #day 23:59:59#  and IsApproved=-1 ". The order check only shows
    ''' a message and still builds the filter.
    ''' </summary>
    Private Sub DateWiseFilterExpression(ByVal FromDate As String, ByVal ToDate As String, ByRef FilterExpression As String)
        If CDate(FromDate).ToString("yyyy-MM-dd") > CDate(ToDate).ToString("yyyy-MM-dd") Then
            ShowMessage("FromDate should Be less than ToDate")
        End If
        FilterExpression &= " and LogDate >= #" & CDate(FromDate).ToString("yyyy-MM-dd") & " 00:00:00# and "
        FilterExpression &= "LogDate <= #" & CDate(ToDate).ToString("yyyy-MM-dd") & " 23:59:59#  and IsApproved=-1 "
    End Sub
    ''' <summary>
    ''' JavaScriptStringEncode escapes quotes and line breaks so the message stays inside the alert
    ''' string. The closing tag is split into pieces when it is joined.
    ''' </summary>
    Sub ShowMessage(ByVal Msg As String)
        Dim ScriptString As String = "<script language=JavaScript> alert('" & System.Web.HttpUtility.JavaScriptStringEncode(Msg) & "'); <" & "/" & "script>"
        Page.RegisterStartupScript("regJSval", ScriptString)
    End Sub
    ''' <summary>
    ''' Any exception raised while disposing is caught and dropped, so unloading never throws from
    ''' here.
    ''' </summary>
    Protected Sub Page_Unload(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Unload
        Try
            MyBase.Dispose()
            MyBase.Dispose()
        Catch ex As Exception
        End Try
    End Sub

End Class
