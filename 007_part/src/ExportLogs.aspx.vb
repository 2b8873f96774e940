' Exports device attendance logs between two dates, each picked with year, month and day
' dropdowns, as a tab-separated text download. Page_Load applies the same referrer and AuthToken
' checks as the leave summary page. On the first request only, it checks license limits and the
' BackupRestoreOldLogs permission, and fills both date pickers when access is allowed.
' ExportAttLogs validates the dates, queries the logs and either streams the file or shows a
' message in Lbl_Error.
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities

Partial Class Utilities_ExportLogs
    Inherits System.Web.UI.Page

#Region "Methods"

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'Check Session
        If Not Request.FilePath.Contains("Default") Then
            Dim PreviousPageName As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                PreviousPageName = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If PreviousPageName = "" Then Response.Redirect("~/LogOut.aspx")
        End If
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            ' Postbacks skip the license and permission checks.
            If Not Page.IsPostBack Then
                CheckLicenseKeyLimit()
                'Redirect Page if has not rights
                If Not CType(Session("LoginUser"), Admin.User).PermissionNameList.Contains("BackupRestoreOldLogs") Then
                    Response.Redirect("~/UserPermissions.aspx")
                Else
                    'Load Calender
                    LoadValueInFromAndToDate()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same three-branch limit check as the leave summary page. Only a valid license uses
    ''' the LDevices and LEmployees limits, and it is skipped at 990 devices or more.
    ''' </summary>
    Public Sub CheckLicenseKeyLimit()
        Dim EmployeeCount, DeviceCount As Integer
        EmployeeCount = 0 : DeviceCount = 0
        Dim Err As New ErrorObj() : EmployeeManagement.getEmployeeAndDeviceCount(EmployeeCount, DeviceCount, Err)
        If Not CType(Session("MasterSettings"), Admin.MasterSettings).IsValidLicense And Not CType(Session("MasterSettings"), Admin.MasterSettings).IsTrialLicense Then
            Dim ExpiryDate As Date = CType(Session("MasterSettings"), Admin.MasterSettings).ExpiryDate
            If ExpiryDate.ToString("yyyy-MM-dd") < Now.ToString("yyyy-MM-dd") Or DeviceCount > 5 Or EmployeeCount > 200 Then Response.Redirect("~/LicenseKeyViolation.aspx")
        ElseIf Not CType(Session("MasterSettings"), Admin.MasterSettings).IsValidLicense And CType(Session("MasterSettings"), Admin.MasterSettings).IsTrialLicense Then
            If DeviceCount > 5 Or EmployeeCount > 200 Then Response.Redirect("~/LicenseKeyViolation.aspx")
        Else
            If DeviceCount < 990 AndAlso (DeviceCount > CType(Session("MasterSettings"), Admin.MasterSettings).LDevices Or EmployeeCount > CType(Session("MasterSettings"), Admin.MasterSettings).LEmployees) Then Response.Redirect("~/LicenseKeyViolation.aspx")
        End If
    End Sub

    Public Sub ExportAttLogs()
        Dim objDeviceLogs As New DeviceLogs()
        Dim strdata As String = ""
        ' The dropdown values are joined as year-month-day with dashes and may lack zero padding
        ' until they are reformatted below.
        Dim FromDate As String = drp_FromDateYear.Value & "-" & drp_FromDatemonth.Value & "-" & drp_FromDateday.Value
        Dim Todate As String = drp_ToDateyear.Value & "-" & drp_ToDatemonth.Value & "-" & drp_ToDateday.Value
        ' CDate runs only after both strings pass ValidateTime.
        If Not CommonFunctions.ValidateTime(FromDate) Then
            Lbl_Error.Text = "Please enter valid from date"
        ElseIf Not CommonFunctions.ValidateTime(Todate) Then
            Lbl_Error.Text = "Please enter valid to date"
        Else
            ' Both dates are normalised to zero-padded yyyy-MM-dd before the query.
            FromDate = CDate(FromDate).ToString("yyyy-MM-dd")
            Todate = CDate(Todate).ToString("yyyy-MM-dd")
            Dim DeviceLogsDataSet As New DataView()
            Dim Err As New ErrorObj()
            ManualEntryManagement.GetDeviceLogEntryDetailsByFromAndTodate(DeviceLogsDataSet, FromDate, Todate, Err)
            ' A non-empty Err.Message is treated as failure, and no file is sent.
            If Err.Message <> "" Then
                Lbl_Error.Text = Err.Message
            Else
                Dim deviceLogId As Integer = 0
                ' With no rows, a message is shown instead of an empty download.
                If DeviceLogsDataSet.Count > 0 Then
                    For Each dr As DataRow In DeviceLogsDataSet.Table.Rows
                        Dim strLogs As String = ""
                        objDeviceLogs = New DeviceLogs()
                        objDeviceLogs.DeviceEmpCode = dr.Item("UserId")
                        ' Formatting to whole seconds and converting back drops any fractional
                        ' seconds.
                        objDeviceLogs.LogDate = CDate(CType(dr.Item("LogDate"), Date).ToString("yyyy-MM-dd HH:mm:ss"))
                        objDeviceLogs.DeviceDirection = dr.Item("Direction")
                        ' Each line holds the user id, the log date and the direction, each
                        ' followed by a tab, then CRLF.
                        strLogs = objDeviceLogs.DeviceEmpCode & vbTab & objDeviceLogs.LogDate & vbTab & objDeviceLogs.DeviceDirection & vbTab
                        strdata += strLogs & vbCrLf
                    Next
                    ' Clear drops page output already buffered, and End stops the page after the
                    ' text is written.
                    Response.Clear()
                    Response.ContentType = "text/plain"
                    Response.AddHeader("Content-Disposition", "attachment; filename=AttLogs.txt")
                    Response.Write(strdata)
                    Response.End()
                Else
                    Lbl_Error.Text = "No Logs exists."
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills both year/month/day triples that ExportAttLogs reads.
    ''' </summary>
    Public Sub LoadValueInFromAndToDate()
        CommonFunctions.LoadCalender(drp_FromDateYear, drp_FromDatemonth, drp_FromDateday)
        CommonFunctions.LoadCalender(drp_ToDateyear, drp_ToDatemonth, drp_ToDateday)
    End Sub

#End Region
End Class
