' Builds a one-day log snapshot of employee punches and shows it in a local RDLC report. Page_Load
' first gates the request on the referrer, a session token matched against a cookie, a logged-in
' user, license limits and the GenerateReports permission, then fills the filter lists and
' defaults the dates and times to today. The Generate button validates the chosen window and
' builds a filter expression from the employee, company and department options. It loads the
' matching employees, then Generate_Daily_Attendence pulls their logs for the window.
' Calculate_Basic_LogSnapshotReport turns each employee's logs into at most one row for the
' selected report type, and the rows are bound to ReportViewer1. The page fields ObjSourceDataset,
' ReportType and objError carry data between these steps within a single request.
Imports System.Web.Profile
Imports eTimeTrackLiteLibrary.Utilities.CommonFunctions
Imports System.Data.DataTable
Imports System.Data
Imports System.Web.UI.WebControls
Imports Microsoft.Reporting.WebForms
Imports eTimeTrackLiteLibrary.Data.Admin

Partial Class Reports_DailySnapshotReport
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Shared error holder that the library calls fill in. The click handler, LoadCategory and
    ''' LoadLocation replace it with a fresh object before use. LoadCompany and LoadDepartment pass
    ''' it on as it stands, so they receive whatever it last held.
    ''' </summary>
    Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
    ''' <summary>
    ''' Set from the report-type dropdown text in Generate_Daily_Attendence and read by
    ''' GetReportDetails to suffix the report name. Before that it is Nothing, which VB's string
    ''' comparison treats as equal to "".
    ''' </summary>
    Dim ReportType As String
    ''' <summary>
    ''' Reset to False on every Generate click. Calculate_Daily_Attendance reads this field
    ''' directly, while Calculate_Last_DayStatus has a parameter of the same name that hides it.
    ''' </summary>
    Dim IsShortWorkedReport As Boolean = False
    ''' <summary>
    ''' Receives the raw log rows through LoadReportData's ByRef parameter, which shares this name.
    ''' Generate_Daily_Attendence sets it to Nothing once the report is bound, and each request gets
    ''' a new page instance and so a new DataSet.
    ''' </summary>
    Dim ObjSourceDataset As New DataSet
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Requests for a path containing "Default" skip the referrer test. Every other request
        ' must arrive with a referrer.
        If Not Request.FilePath.Contains("Default") Then
            Dim UrlIsFromSearch As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                ' Takes the last path segment of the referring URL. Any non-empty segment passes,
                ' so only a missing referrer is rejected.
                UrlIsFromSearch = (Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1))
            End If
            ' Response.Redirect ends the response, so nothing after a failed check runs.
            If UrlIsFromSearch = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The AuthToken held in session must equal the AuthToken cookie sent by the browser. If
        ' either one is missing, or the values differ, the user is sent to LogOut.aspx.
        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            ' A script is written instead of a server redirect so that the whole parent window
            ' navigates to the login page, not just the frame hosting this report.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else

            ' The setup below runs only on the first GET. On postbacks the dropdowns keep their
            ' items and selections through view state, so reloading them would discard the user's
            ' choices.
            If Not Page.IsPostBack Then
                ' The report area stays hidden until GeneratePDFReport makes it visible after a
                ' successful run.
                tblReport.Visible = False
                trReportFormat.Visible = False
                ' License and permission checks come before any list loading, so a redirect
                ' happens before the page queries departments, companies and other lookups.
                CheckLicenseKeyLimit()
                CheckPermission()
                ' The day, month and year lists must be filled before their SelectedValue is set
                ' below. Setting SelectedValue to a value that is not already in the list throws.
                LoadDateInFromDateDrp()
                LoadDateInToDateDrp()
                ' LoadReportType fills the five report types and selects the first, "All".
                LoadReportType()
                drp_ReportType.Text = "Basic Report"
                LoadCompany()
                LoadDepartment()
                LoadCategory()
                LoadEmployeeType()
                LoadTimings()
                LoadDesignation()
                LoadLocation()
                ' Today's day, month and year are assigned as integers, which VB turns into
                ' unpadded strings. The calendar lists therefore need matching values; for
                ' example, day 5 must exist as "5".
                Drp_FromDateDD.SelectedValue = Now.Date.Day
                Drp_FromDateMM.SelectedValue = Now.Date.Month
                Drp_FromDateYYYY.SelectedValue = Now.Date.Year
                Drp_ToDateDD.SelectedValue = Now.Date.Day
                Drp_ToDateMM.SelectedValue = Now.Date.Month
                Drp_ToDateYYYY.SelectedValue = Now.Date.Year

                ' The Id query-string value is compared with the integer 1 through VB's implicit
                ' conversion. A value of "1" retitles the report and locks the report-type choice.
                Dim ReportId As String = Request.QueryString("Id")
                Select Case ReportId
                    Case 1
                        ReportProtoType.Title = "Employee Wise Attendance Report"
                        drp_ReportType.Enabled = False
                End Select
            End If
        End If
    End Sub
    ''' <summary>
    ''' Defaults the time window to run from midnight to the current minute of the selected day.
    ''' </summary>
    Public Sub LoadTimings()
        ' LoadTime must populate both lists before the SelectedValue assignments that follow can
        ' succeed.
        LoadTime(drp_StartHour, drp_StartMinuts)
        drp_StartHour.SelectedValue = "00"
        drp_StartMinuts.SelectedValue = "00"


        LoadTime(drp_EndHour, drp_EndMinuts)
        ' The "HH" and "mm" formats are zero-padded, so the lists must contain two-digit values.
        ' At 14:07 this selects "14" and "07".
        drp_EndHour.SelectedValue = Now.ToString("HH")
        drp_EndMinuts.SelectedValue = Now.ToString("mm")

    End Sub
    ''' <summary>
    ''' Redirects to LicenseKeyViolation.aspx when the employee and device counts, and for a
    ''' non-licensed install the expiry date, break the limits held in the MasterSettings object in
    ''' session. That session entry must be present, because every branch casts it.
    ''' </summary>
    Public Sub CheckLicenseKeyLimit()
        Dim EmployeeCount As Integer = 0
        Dim DeviceCount As Integer = 0
        Dim LocalError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' Fills both counts by reference. If the call fails, they stay 0, which passes every count
        ' test below.
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.getEmployeeAndDeviceCount(EmployeeCount, DeviceCount, LocalError)
        ' This branch covers installs that are neither validly licensed nor on trial. They are
        ' redirected if the expiry date has passed, or if there are more than 5 devices or more
        ' than 200 employees.
        If ((Not CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense) And (Not CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense)) Then
            ' The dates are compared as zero-padded "yyyy-MM-dd" strings, which sort in the same
            ' order as the dates themselves. An expiry earlier than today therefore compares as
            ' smaller.
            If (CDate(CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).ExpiryDate).ToString("yyyy-MM-dd") < Now.ToString("yyyy-MM-dd")) Or (DeviceCount > 5) Or (EmployeeCount > 200) Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf ((Not CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense) And CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense) Then
            If (DeviceCount > 5) Or (EmployeeCount > 200) Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf (DeviceCount < 990 AndAlso ((Not DeviceCount <= CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LDevices) Or (Not EmployeeCount <= CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LEmployees))) Then
            Response.Redirect("~/LicenseKeyViolation.aspx")
        End If
    End Sub

#Region "Check For Permission"
    ''' <summary>
    ''' Sends users whose PermissionNameList lacks the "GenerateReports" entry to
    ''' UserPermissions.aspx. A missing LoginUser in session would throw here, so Page_Load only
    ''' calls this after confirming it is present.
    ''' </summary>
    Public Sub CheckPermission()
        With CType(Session("LoginUser"), User)
            If Not .PermissionNameList.Contains("GenerateReports") Then
                Response.Redirect("~/UserPermissions.aspx")
            End If
        End With
    End Sub

#End Region




    ''' <summary>
    ''' Validates the chosen window and filters, loads the matching employees, and hands them with a
    ''' combined filter to Generate_Daily_Attendence. Every failure shows a message through
    ''' DisplayMessageBox and stops without rendering a report.
    ''' </summary>
    Protected Sub btn_GenerateReport_Click(sender As Object, e As System.EventArgs) Handles btn_GenerateReport.Click
        IsShortWorkedReport = False
        Dim FilterExpression As String = ""
        Dim FilterExpressionForLogRecord As String = ""
        Dim FromDate As String
        Dim ToDate As String
        Dim FromDateForDatabase As String
        Dim ToDateForDatabase As String
        Dim ArrEmployeeList As New ArrayList
        Dim GroupByString As String = ""
        Dim objEmployeeList As ArrayList
        objEmployeeList = New ArrayList

        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        FromDate = Drp_FromDateYYYY.SelectedItem.Text & "-" & Drp_FromDateMM.SelectedItem.Text & "-" & Drp_FromDateDD.SelectedItem.Text
        ToDate = Drp_ToDateYYYY.SelectedItem.Text & "-" & Drp_ToDateMM.SelectedItem.Text & "-" & Drp_ToDateDD.SelectedItem.Text

        ' These dropdown values, not their display text, are what ValidateTime checks and what the
        ' CDate calls below parse.
        FromDateForDatabase = Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value
        ToDateForDatabase = Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value
        If ValidateTime(FromDateForDatabase) = False Then
            DisplayMessageBox("Invalid From Date.")
            Exit Sub
        End If
        If ValidateTime(ToDateForDatabase) = False Then
            DisplayMessageBox("Invalid To Date.")
            Exit Sub
        End If
        ' The report window always lies within the From day. It starts at the start hour and
        ' minute and ends at the end hour and minute on that same day. With the defaults at 14:07,
        ' it runs from 00:00 to 14:07.
        FromDate = CDate(Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value).ToString("yyyy-MM-dd") & " " & _
                   drp_StartHour.SelectedValue & ":" & drp_StartMinuts.SelectedValue

        ' ToDate is also built from the From-date dropdowns, so the To-date lists only take part
        ' in the ValidateTime check above.
        ToDate = CDate(Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value).ToString("yyyy-MM-dd") & " " & _
                 drp_EndHour.SelectedValue & ":" & drp_EndMinuts.SelectedValue

        ' Because both values fall on the same day, this in effect rejects an end time earlier
        ' than the start time.
        If CDate(FromDate) > CDate(ToDate) Then
            DisplayMessageBox("To Date  must be Greater than From Date.")
            Exit Sub
        End If
        ' On a False result the helper has already shown its own message, so the handler just
        ' stops.
        If GetFilterExpressionForEmployeeArrayList(FilterExpression) = False Then
            Exit Sub
        End If
        ' The library narrows the list further to the user's CompanyIdList and AccessInvisible
        ' setting. It fills objEmployeeList with Employee objects and reports problems through
        ' objError.
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeDetailsInArraylist(CType(Session("LoginUser"), User).CompanyIdList, CType(Session("LoginUser"), User).AccessInvisible, FilterExpression, objEmployeeList, objError, Nothing)
        If objError.Message = "" Then
            ' An empty employee list is reported as no record, without querying any logs.
            If objEmployeeList.Count <= 0 Then
                DisplayMessageBox("No Record Found")
                Exit Sub
            End If
        Else
            DisplayMessageBox(objError.Message)
            Exit Sub
        End If
        If objError.Message <> "" Then
            Exit Sub
        End If
        ' GetFilterExpressionForAttendenceLogs always yields "" and True, so the combined
        ' expression equals the employee filter, which ends with "EmployeeId>0".
        If GetFilterExpressionForAttendenceLogs(FilterExpressionForLogRecord) = True Then
            FilterExpression = FilterExpressionForLogRecord + FilterExpression
            ' The window is passed as strings. Calculate_Basic_LogSnapshotReport later receives
            ' them through implicit conversion to Date.
            Generate_Daily_Attendence(FilterExpression, FromDate, ToDate, objEmployeeList)
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Appends the LogDate range to the given filter and asks the library for log rows. The ByRef
    ''' parameter hides the page field of the same name, so the caller's dataset receives whatever
    ''' the library assigns.
    ''' </summary>
    Private Sub LoadReportData(ByVal FilterExpression As String, ByVal FromDate As String, ByVal ToDate As String, ByRef ObjSourceDataset As DataSet)
        'Get Employee Data On Selected Filter Criteria
        Dim LocalError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' The "and" joiner is added only when a filter already exists. Coming from the click path,
        ' the filter is never empty.
        If FilterExpression <> "" Then
            FilterExpression = FilterExpression & " and LogDate >= #" & FromDate & " # and "
        Else
            FilterExpression = FilterExpression & "  LogDate >= #" & FromDate & "# and "
        End If
        ' Dates use the # literal syntax of DataTable-style expressions. For example, "…
        ' EmployeeId>0" becomes "… EmployeeId>0 and LogDate >= #D 00:00 # and LogDate <= #D 14:07#
        ' ".
        FilterExpression = FilterExpression & "LogDate <= #" & ToDate & "# "
        eTimeTrackLiteLibrary.Manage.ReportManagement.GetEmployeeLogDetailsByDatasset(ObjSourceDataset, FilterExpression, LocalError, FromDate, ToDate, " Asc")

        ' Errors are only displayed. The caller still decides from the dataset's table count
        ' whether to continue.
        If LocalError.Message <> "" Then
            'Handle Exception
            DisplayMessageBox(LocalError.Message)
        End If
    End Sub

    ''' <summary>
    ''' Recomputes attendance for the filtered employees over the date range. When Recalculate is
    ''' ticked, it first deletes the stored attendance. It then runs each employee through the
    ''' library over one shared OleDb connection, stopping at the first error message.
    ''' </summary>
    Private Sub calculateAttendance(ByVal FromDate As Date, ByVal Todate As Date, ByVal FilterExpression As String)
        'Get EmployeeIdList 
        Dim EmployeeIdArrayList As New ArrayList
        ' This call takes no error object. An empty list simply skips the loop.
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeIdList(EmployeeIdArrayList, CType(Session("LoginUser"), User).CompanyIdList, FilterExpression, " asc")
        Dim Count As Integer = 0
        Dim Attendancedataset As DataSet = Nothing
        Dim LocalError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' Delete Attendance Log By Filter
        If chk_RecalculateAttendance.Checked = True Then
            ' Deleting comes before the loop so recalculated rows do not collide with earlier
            ' ones. A delete error ends the method before the connection is opened.
            eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.DeleteAttendanceLogByFilter(CType(Session("LoginUser"), User).CompanyIdList, FilterExpression, FromDate, Todate, LocalError)

            If LocalError.Message <> "" Then
                DisplayMessageBox(LocalError.Message)
                Exit Sub
            End If
        End If

        ' One connection is opened for all employees and closed after the loop, instead of once
        ' per employee.
        Dim Oldb As OleDb.OleDbConnection = eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.OpenCalculateEmployeeAttendanceConnection()
        While Count < EmployeeIdArrayList.Count
            Dim ErrorMessage As String = ""
            ErrorMessage = eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.CalculateEmployeeAttendance(EmployeeIdArrayList(Count), FromDate, Todate, Attendancedataset, FilterExpression, Oldb, chk_RecalculateAttendance.Checked, False)
            If ErrorMessage <> "" Then
                ' On the first failure the message is shown and the list is dropped, which both
                ' ends the loop and tells the cleanup below that it is already gone.
                DisplayMessageBox(ErrorMessage)
                EmployeeIdArrayList.Clear()
                EmployeeIdArrayList = Nothing
                Exit While
            Else
                Count = Count + 1
            End If
        End While
        eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.CloseCalculateEmployeeAttendanceConnection(Oldb)
        If EmployeeIdArrayList IsNot Nothing Then
            EmployeeIdArrayList.Clear()
            EmployeeIdArrayList = Nothing
        End If
        ' Attendancedataset may still be Nothing. The NullReferenceException from Clear is then
        ' swallowed, and the Finally clears the reference either way.
        Try
            Attendancedataset.Clear()
            Attendancedataset.Dispose()
            Attendancedataset = Nothing
        Catch Ex As Exception
        Finally
            Attendancedataset = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Always returns an empty expression and True, so the log filter adds nothing to the employee
    ''' filter.
    ''' </summary>
    Private Function GetFilterExpressionForAttendenceLogs(ByRef FilterExpression As String) As Boolean
        FilterExpression = ""
        GetFilterExpressionForAttendenceLogs = True
    End Function

    ''' <summary>
    ''' Builds a DataTable-style expression from the employee, company and department options. Every
    ''' clause ends in " and ", and the closing " EmployeeId&gt;0" completes the chain. So the
    ''' result is always a valid expression, even with no filters. Returns False after showing a
    ''' message when a company or department filter has nothing selected.
    ''' </summary>
    Private Function GetFilterExpressionForEmployeeArrayList(ByRef FilterExpression As String) As Boolean
        'get Filter Expression From Employee 
        FilterExpression = ""
        ' The name, code, designation, location, type and category conditions apply only when the
        ' employee filter box is ticked.
        If chk_FilterEmployee.Checked = True Then
            If chk_Exact.Checked = True Then
                If Not txt_EmployeeCode.Text = "" Then
                    ' Single quotes are doubled so the value stays inside its literal; for
                    ' example, O'Neil becomes O''Neil. Exact mode compares with equality.
                    FilterExpression = FilterExpression & " EmployeeCode='" & txt_EmployeeCode.Text.Replace("'", "''") & "' and "
                End If
                If Not txt_EmployeeName.Text = "" Then
                    FilterExpression = FilterExpression & " EmployeeName='" & txt_EmployeeName.Text.Replace("'", "''") & "' and "
                End If
            Else
                If Not txt_EmployeeCode.Text = "" Then
                    ' Partial mode wraps the value in % wildcards, so code "12" also matches "112"
                    ' and "1203".
                    FilterExpression = FilterExpression & " EmployeeCode Like '%" & txt_EmployeeCode.Text.Replace("'", "''") & "%' and "
                End If
                If Not txt_EmployeeName.Text = "" Then
                    FilterExpression = FilterExpression & " EmployeeName Like '%" & txt_EmployeeName.Text.Replace("'", "''") & "%' and "
                End If
            End If
            If drp_EmployeeDesignation.SelectedItem IsNot Nothing Then
                If Not drp_EmployeeDesignation.SelectedItem.Value = "All" Then
                    ' For a DropDownList, Text returns the selected value, so this inserts the
                    ' chosen designation. The "All" entry adds no clause.
                    FilterExpression = FilterExpression & " Designation Like '%" & drp_EmployeeDesignation.Text.Replace("'", "''") & "%' and "
                End If
            End If
            If drp_EmployeeLocation.SelectedItem IsNot Nothing Then
                If Not drp_EmployeeLocation.SelectedValue = "All" Then
                    FilterExpression = FilterExpression & " Location Like '%" & drp_EmployeeLocation.Text.Replace("'", "''") & "%' and "
                End If
            End If
            If drp_EmployeeType.SelectedItem IsNot Nothing Then
                If Not drp_EmployeeType.SelectedItem.Value = "All" Then
                    FilterExpression = FilterExpression & " EmployementType Like '%" & drp_EmployeeType.Text.Replace("'", "''") & "%' and "
                End If
            End If
            ' "0" is the Id of the "All" entry that LoadCategory adds. Any other value is inserted
            ' unquoted as a numeric CategoryId.
            If Not drp_EmployeeCategory.SelectedItem.Value = "0" Then
                FilterExpression = FilterExpression & " CategoryId=" & drp_EmployeeCategory.SelectedValue & " and "
            End If
        End If

        'get filter expression  from company
        If chk_FilterCompany.Checked = True Then
            If Lst_FilterCompany.Rows = 0 Then
                DisplayMessageBox("Please select Atleast One Company.")
                GetFilterExpressionForEmployeeArrayList = False
                Exit Function
            End If
            Dim strCompany As String = ""
            Dim item As ListItem
            Dim intCount As Integer = 0

            ' Collects every selected company Id as "2,5," before the select-all radio is checked.
            For Each item In Lst_FilterCompany.Items
                If item.Selected = True Then
                    strCompany = strCompany & item.Value & ","
                End If
            Next
            ' With select-all chosen, no company clause is added. The user's own CompanyIdList
            ' scope still applies in GetEmployeeDetailsInArraylist.
            If rdo_SelectAllCompany.Checked = False Then
                If Not strCompany = "" Then
                    ' Drops the trailing comma, so "2,5," becomes "2,5" and the clause becomes "
                    ' CompanyId In(2,5) and ".
                    strCompany = strCompany.Substring(0, strCompany.Length - 1)
                    FilterExpression = FilterExpression & " CompanyId In(" & strCompany & ") and "
                Else
                    DisplayMessageBox("Please select Atleast One Company.")
                    GetFilterExpressionForEmployeeArrayList = False
                    Exit Function
                End If
            End If
        End If

        'get Filter Expression From Department
        If chk_FilterDepartment.Checked = True Then
            If Lst_FilterDepartment.Rows = 0 Then
                DisplayMessageBox("Please select Atleast One Department.")
                GetFilterExpressionForEmployeeArrayList = False
                Exit Function
            End If
            Dim strDepartment As String = ""
            Dim item As ListItem
            For Each item In Lst_FilterDepartment.Items
                If item.Selected = True Then
                    strDepartment = strDepartment & item.Value & ","
                End If
            Next
            ' Department selection follows the same rules as companies: select-all adds nothing,
            ' and an empty selection stops with a message.
            If rdo_SelectAllDepartment.Checked = False Then
                If Not strDepartment = "" Then
                    strDepartment = strDepartment.Substring(0, strDepartment.Length - 1)
                    FilterExpression = FilterExpression & " DepartmentId In(" & strDepartment & ") and "
                Else
                    DisplayMessageBox("Please select Atleast One Department.")
                    GetFilterExpressionForEmployeeArrayList = False
                    Exit Function
                End If
            End If
        End If
        ' For example, exact code E1 with companies 2 and 5 gives " EmployeeCode='E1' and
        ' CompanyId In(2,5) and  EmployeeId>0".
        FilterExpression = FilterExpression & " EmployeeId>0"
        GetFilterExpressionForEmployeeArrayList = True
    End Function


    ''' <summary>
    ''' Adds one header row to the ReportDetails table of the typed dataset. The row holds the
    ''' formatted window, the report name, the print time and the logged-in user. The RDLC report
    ''' reads it through the AttendanceDetails_ReportDetails source.
    ''' </summary>
    Private Sub GetReportDetails(ByRef TargetDataset As AttendanceDetails, ByVal FromDate As String, ByVal ToDate As String, ByVal ReportName As String)
        If TargetDataset.Tables("ReportDetails").Columns.Count = 0 Then
            Dim reportdetails As New DataTable
            reportdetails.Columns.Add("ReportName")
            reportdetails.Columns.Add("FromDate")
            reportdetails.Columns.Add("ToDate")
            reportdetails.Columns.Add("PrintDate")
            reportdetails.Columns.Add("UserName")
            reportdetails.Columns.Add("UserRole")
            reportdetails.TableName = "AttendanceDetails_ReportDetails"
            TargetDataset.Tables.Add("ReportDetails")
        End If

        Dim ReportDetailsRow As DataRow

        ReportDetailsRow = TargetDataset.Tables("ReportDetails").NewRow

        ' Both window ends are shown as dates only, so the start and end times of the window do
        ' not appear in the header.
        ReportDetailsRow("FromDate") = CDate(FromDate).ToString("MMM dd yyyy")
        ReportDetailsRow("ToDate") = CDate(ToDate).ToString("MMM dd yyyy")
        ' When a report type was chosen, it is appended in brackets; for example, "Daily
        ' Attendance Report (Punched)".
        If ReportType = "" Then
            ReportDetailsRow("ReportName") = ReportName
        Else
            ReportDetailsRow("ReportName") = ReportName & " (" & ReportType & ")"
        End If
        ReportDetailsRow("PrintDate") = Now.ToString("MMM dd yyyy HH:mm")
        ' LoginUser must be in session. Page_Load only lets the page run when it is present.
        ReportDetailsRow("UserName") = CType(Session("LoginUser"), User).Login
        ReportDetailsRow("UserRole") = CType(Session("LoginUser"), User).RoleName
        TargetDataset.Tables("ReportDetails").Rows.Add(ReportDetailsRow)
    End Sub

    ''' <summary>
    ''' Loads the logs for the window, converts each employee's logs into report rows, then binds
    ''' them and the header row to ReportViewer1 with a layout chosen by report type. The viewer is
    ''' shown only when at least one row was produced.
    ''' </summary>
    Public Sub Generate_Daily_Attendence(ByVal FilterExpression As String, ByVal FromDate As String, ByVal ToDate As String, ByVal objEmployeeList As ArrayList)
        ' The logo switch travels to the report as the string parameter ShowLogo with value "Y" or
        ' "N".
        Dim showLogo As String = "N"
        'show logo
        If chk_ShowCompanyLogo.Checked = True Then
            showLogo = "Y"
        End If

        Dim EmlovyeeCount As Integer = 0
        Dim LocalError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ObjTargetDataset As New AttendanceDetails
        Dim ObjEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee
        ' The dropdown text is the mode key that Calculate_Basic_LogSnapshotReport branches on. It
        ' also chooses the RDLC file below.
        ReportType = drp_ReportType.SelectedItem.Text
        LoadReportData(FilterExpression, FromDate, ToDate, ObjSourceDataset)
        ' A load that produced no table at all stops here. A table with zero rows still goes on,
        ' and every employee is then treated as having no logs.
        If ObjSourceDataset.Tables.Count = 0 Then
            DisplayMessageBox("No Record Exists.")
            Exit Sub
        Else
            While EmlovyeeCount < objEmployeeList.Count
                ' Each ArrayList item is passed as an Employee, and the string window is converted
                ' to Date parameters. Every call scans the same source table for its own
                ' EmployeeId.
                Calculate_Basic_LogSnapshotReport(ObjSourceDataset, ObjTargetDataset, FromDate, ToDate, objEmployeeList(EmlovyeeCount), ReportType)
                EmlovyeeCount = EmlovyeeCount + 1
            End While
        End If
        GetReportDetails(ObjTargetDataset, FromDate, ToDate, "Daily Attendance Report")


        Dim reportViewerdatasource As New ReportDataSource
        ' These names must match the dataset names declared inside the RDLC files, or the report
        ' cannot find its data.
        reportViewerdatasource.Name = "AttendanceDetails_LogRecords"
        reportViewerdatasource.Value = ObjTargetDataset.Tables("LogRecords")

        Dim reportdetailsdatasource As New ReportDataSource
        reportdetailsdatasource.Name = "AttendanceDetails_ReportDetails"
        reportdetailsdatasource.Value = ObjTargetDataset.Tables("ReportDetails")


        ' Reset discards the previous report definition and data so the new path, sources and
        ' parameters apply cleanly.
        Me.ReportViewer1.Reset()
        Me.ReportViewer1.ProcessingMode = ProcessingMode.Local
        Me.ReportViewer1.PageCountMode = PageCountMode.Estimate
        ReportViewer1.BackColor = Drawing.Color.White
        ReportViewer1.LocalReport.EnableExternalImages = True

        Me.ReportViewer1.LocalReport.DataSources.Clear()
        Me.ReportViewer1.LocalReport.DataSources.Add(reportViewerdatasource)
        Me.ReportViewer1.LocalReport.DataSources.Add(reportdetailsdatasource)

        Dim reportParameterList As New List(Of Microsoft.Reporting.WebForms.ReportParameter)()
        Dim rp As New Microsoft.Reporting.WebForms.ReportParameter("ShowLogo", showLogo)
        reportParameterList.Add(rp)
        ' Direction-In and Direction-Out have their own layouts. Every other type, including All,
        ' Punched and Not Punched, uses the shared LogSnapShotReport layout.
        If ReportType = "Direction-In" Then
            Me.ReportViewer1.LocalReport.ReportPath = "Reports/LogSnapShotReportIn.rdlc"
        ElseIf ReportType = "Direction-Out" Then
            Me.ReportViewer1.LocalReport.ReportPath = "Reports/LogSnapShotReportOut.rdlc"
        Else
            Me.ReportViewer1.LocalReport.ReportPath = "Reports/LogSnapShotReport.rdlc"
        End If

        ' Parameters are set after ReportPath so they are matched against the chosen layout's
        ' declared parameters.
        ReportViewer1.LocalReport.SetParameters(reportParameterList)

        ' The ReportDataSource objects hold their own references to the LogRecords and
        ' ReportDetails tables. Removing the tables from the datasets therefore leaves the rows
        ' the viewer renders intact.
        If ObjTargetDataset.Tables("LogRecords").Rows.Count > 0 Then
            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing
            ObjTargetDataset.Tables.Clear()
            ObjTargetDataset.Dispose()
            ObjTargetDataset = Nothing
            GeneratePDFReport()
        Else
            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing
            ObjTargetDataset.Tables.Clear()
            ObjTargetDataset.Dispose()
            ObjTargetDataset = Nothing
            ' When no employee produced a row for the chosen type, the viewer stays hidden and
            ' only the message is shown.
            DisplayMessageBox("No LogRecords exists .")
        End If
    End Sub

    ''' <summary>
    ''' Adds at most one LogRecords row for one employee, based on that employee's logs in the
    ''' source table and the report type. With "All" every employee gets a row, with "Punched" or
    ''' "Not Punched" only those with or without logs do, and with the direction types only those
    ''' whose log count has the right parity. Any other type adds nothing.
    ''' </summary>
    Public Sub Calculate_Basic_LogSnapshotReport(ByVal SourceDataset As DataSet, ByRef TargetDataset As AttendanceDetails, ByVal Fromdate As Date, ByVal ToDate As Date, ByVal ObjEmployee As eTimeTrackLiteLibrary.Data.Master.Employee, ByVal ReportTy As String)

        If TargetDataset.Tables("LogRecords").Columns.Count = 0 Then
            Dim LogRecordsTable As New DataTable
            LogRecordsTable.Columns.Add("EmployeeCode")
            LogRecordsTable.Columns.Add("EmployeeName")
            LogRecordsTable.Columns.Add("Company")
            LogRecordsTable.Columns.Add("Department")
            LogRecordsTable.Columns.Add("EmployementType")
            LogRecordsTable.Columns.Add("Category")
            LogRecordsTable.Columns.Add("LogDate")
            LogRecordsTable.Columns.Add("Direction")
            LogRecordsTable.Columns.Add("DeviceName")
            LogRecordsTable.Columns.Add("Date", System.Type.GetType("System.DateTime"))
            LogRecordsTable.Columns.Add("CompanyLogo")
            TargetDataset.Tables.Add("LogRecords")
        End If

        ' Narrows the source to this employee and sorts by LogDate, so the concatenated times and
        ' the "last log" used below come out in time order.
        Dim DeviceDV As DataView = New DataView(SourceDataset.Tables(0), "EmployeeId=" & ObjEmployee.EmployeeId, "LogDate Asc", DataViewRowState.CurrentRows)
        ' Truncates the window start to midnight. That date goes into the Date column of every row
        ' built here.
        Dim DateCounter As Date = CDate(Fromdate.ToString("yyyy-MM-dd"))
        Dim AttendanceLogRow As DataRow
        ' A single new row is prepared up front. Branches that decide not to show the employee
        ' never add it, and it is discarded.
        AttendanceLogRow = TargetDataset.Tables("LogRecords").NewRow
        'Given Code For showing Row while report type is "All"
        If ReportTy = "All" Then
            If DeviceDV.Count > 0 Then
                Dim count As Integer = 0
                Dim DeviceName As String = ""
                ' Every pass overwrites the same fields, so the row ends up with the last log's
                ' date and details. Only DeviceName accumulates across passes.
                While DeviceDV.Count > count
                    AttendanceLogRow("EmployeeCode") = DeviceDV(count)("EmployeeCode")
                    AttendanceLogRow("EmployeeName") = DeviceDV(count)("EmployeeName")
                    AttendanceLogRow("Department") = DeviceDV(count)("DepartmentSName")
                    AttendanceLogRow("Category") = DeviceDV(count)("CategorySName")
                    AttendanceLogRow("EmployementType") = DeviceDV(count)("EmployementType")
                    AttendanceLogRow("Company") = DeviceDV(count)("CompanySName")
                    AttendanceLogRow("LogDate") = CDate(DeviceDV(count)("LogDate")).ToString("dd-MMM-yyyy")
                    AttendanceLogRow("CompanyLogo") = ObjEmployee.CompanyLogo
                    AttendanceLogRow("Date") = DateCounter.ToString("yyyy-MM-dd")
                    Try
                        ' Times are joined with trailing semicolons; for example, logs at 09:02:11
                        ' and 18:30:05 give "09:02:11;18:30:05;". A log whose value fails CDate is
                        ' left out silently.
                        DeviceName = DeviceName & CDate(DeviceDV(count)("LogDate")).ToString("HH:mm:ss;")
                    Catch Ex As Exception

                    End Try

                    count = count + 1
                End While
                AttendanceLogRow("DeviceName") = DeviceName
                AttendanceLogRow("Direction") = "Punched"
                TargetDataset.Tables("LogRecords").Rows.Add(AttendanceLogRow)
            Else
                'Row Added for not punched row
                AttendanceLogRow("EmployeeCode") = ObjEmployee.EmployeeCode
                AttendanceLogRow("EmployeeName") = ObjEmployee.EmployeeName
                AttendanceLogRow("Department") = ObjEmployee.DepartmentSName
                AttendanceLogRow("Category") = ObjEmployee.CategorySName
                AttendanceLogRow("EmployementType") = ObjEmployee.EmployementType
                AttendanceLogRow("Company") = ObjEmployee.CompanySName
                AttendanceLogRow("CompanyLogo") = ObjEmployee.CompanyLogo
                AttendanceLogRow("LogDate") = DateCounter.ToString("yyyy-MM-dd")
                AttendanceLogRow("DeviceName") = ""
                AttendanceLogRow("Direction") = "Not Punched"
                AttendanceLogRow("Date") = DateCounter.ToString("yyyy-MM-dd")
                TargetDataset.Tables("LogRecords").Rows.Add(AttendanceLogRow)
            End If
        ElseIf ReportTy = "Punched" Then
            ' Punched mode builds the same concatenated row as All but adds nothing for employees
            ' without logs.
            If DeviceDV.Count > 0 Then
                Dim count As Integer = 0
                Dim DeviceName As String = ""
                While DeviceDV.Count > count
                    AttendanceLogRow("EmployeeCode") = DeviceDV(count)("EmployeeCode")
                    AttendanceLogRow("EmployeeName") = DeviceDV(count)("EmployeeName")
                    AttendanceLogRow("Department") = DeviceDV(count)("DepartmentSName")
                    AttendanceLogRow("Category") = DeviceDV(count)("CategorySName")
                    AttendanceLogRow("EmployementType") = DeviceDV(count)("EmployementType")
                    AttendanceLogRow("Company") = DeviceDV(count)("CompanySName")
                    AttendanceLogRow("LogDate") = CDate(DeviceDV(count)("LogDate")).ToString("dd-MMM-yyyy")
                    AttendanceLogRow("Date") = DateCounter.ToString("yyyy-MM-dd")
                    AttendanceLogRow("CompanyLogo") = ObjEmployee.CompanyLogo
                    Try
                        DeviceName = DeviceName & CDate(DeviceDV(count)("LogDate")).ToString("HH:mm:ss;")
                    Catch Ex As Exception

                    End Try

                    count = count + 1
                End While
                AttendanceLogRow("DeviceName") = DeviceName
                AttendanceLogRow("Direction") = "Punched"
                TargetDataset.Tables("LogRecords").Rows.Add(AttendanceLogRow)
            End If
        ElseIf ReportTy = "Not Punched" Then

            ' Not Punched mode adds only employees with no logs in the window, built from their
            ' Employee record.
            If DeviceDV.Count <= 0 Then
                'Row Added for not punched row
                AttendanceLogRow("EmployeeCode") = ObjEmployee.EmployeeCode
                AttendanceLogRow("EmployeeName") = ObjEmployee.EmployeeName
                AttendanceLogRow("Department") = ObjEmployee.DepartmentSName
                AttendanceLogRow("Category") = ObjEmployee.CategorySName
                AttendanceLogRow("EmployementType") = ObjEmployee.EmployementType
                AttendanceLogRow("Company") = ObjEmployee.CompanySName
                AttendanceLogRow("LogDate") = DateCounter.ToString("yyyy-MM-dd")
                AttendanceLogRow("DeviceName") = ""
                AttendanceLogRow("Direction") = "Not Punched"
                AttendanceLogRow("Date") = DateCounter.ToString("yyyy-MM-dd")
                AttendanceLogRow("CompanyLogo") = ObjEmployee.CompanyLogo
                TargetDataset.Tables("LogRecords").Rows.Add(AttendanceLogRow)
            End If
        ElseIf ReportTy = "Direction-In" Then
            ' Fills the identity fields from the first log, then decides from the count whether
            ' the employee appears at all.
            If DeviceDV.Count > 0 Then
                Dim count As Integer = 0
                Dim override As Boolean = False
                AttendanceLogRow("EmployeeCode") = DeviceDV(count)("EmployeeCode")
                AttendanceLogRow("EmployeeName") = DeviceDV(count)("EmployeeName")
                AttendanceLogRow("Department") = DeviceDV(count)("DepartmentSName")
                AttendanceLogRow("Category") = DeviceDV(count)("CategorySName")
                AttendanceLogRow("EmployementType") = DeviceDV(count)("EmployementType")
                AttendanceLogRow("Company") = DeviceDV(count)("CompanySName")
                AttendanceLogRow("LogDate") = CDate(DeviceDV(count)("LogDate")).ToString("dd-MMM-yyyy")
                AttendanceLogRow("Date") = DateCounter.ToString("yyyy-MM-dd")
                AttendanceLogRow("CompanyLogo") = ObjEmployee.CompanyLogo
                Dim DeviceName As String = ""
                Dim remainder As Integer
                Dim t = DeviceDV.Count
                ' Only an odd number of logs (1, 3, 5 and so on) shows the employee, with the time
                ' of the last log. Two logs show nothing.
                remainder = t Mod 2
                If remainder <> 0 Then
                    Try
                        ' The flag is set before the conversion, so a last log that fails CDate
                        ' still adds the row, with an empty time.
                        override = True
                        DeviceName = CDate(DeviceDV(t - 1)("LogDate")).ToString("HH:mm:ss")
                    Catch Ex As Exception
                    End Try
                End If
                If override = True Then
                    AttendanceLogRow("DeviceName") = DeviceName
                    AttendanceLogRow("Direction") = "Punched"
                    TargetDataset.Tables("LogRecords").Rows.Add(AttendanceLogRow)
                End If
            End If
        ElseIf ReportTy = "Direction-Out" Then
            If DeviceDV.Count > 0 Then
                Dim count As Integer = 0
                Dim override As Boolean = False
                AttendanceLogRow("EmployeeCode") = DeviceDV(count)("EmployeeCode")
                AttendanceLogRow("EmployeeName") = DeviceDV(count)("EmployeeName")
                AttendanceLogRow("Department") = DeviceDV(count)("DepartmentSName")
                AttendanceLogRow("Category") = DeviceDV(count)("CategorySName")
                AttendanceLogRow("EmployementType") = DeviceDV(count)("EmployementType")
                AttendanceLogRow("Company") = DeviceDV(count)("CompanySName")
                AttendanceLogRow("CompanyLogo") = ObjEmployee.CompanyLogo
                AttendanceLogRow("LogDate") = CDate(DeviceDV(count)("LogDate")).ToString("dd-MMM-yyyy")
                AttendanceLogRow("Date") = DateCounter.ToString("yyyy-MM-dd")
                Dim DeviceName As String = ""
                Dim remainder As Integer
                Dim t = DeviceDV.Count

                ' The mirror of Direction-In: only an even, non-zero number of logs shows the
                ' employee, with the last log's time. Three logs show nothing.
                remainder = t Mod 2
                If remainder = 0 Then
                    Try
                        override = True
                        DeviceName = CDate(DeviceDV(t - 1)("LogDate")).ToString("HH:mm:ss")
                    Catch Ex As Exception
                    End Try
                End If

                If override = True Then
                    AttendanceLogRow("DeviceName") = DeviceName
                    AttendanceLogRow("Direction") = "Punched"
                    TargetDataset.Tables("LogRecords").Rows.Add(AttendanceLogRow)
                End If
            End If
        End If

        ' Releases the per-employee view before the next employee's call builds its own.
        DeviceDV.Dispose()
        DeviceDV = Nothing

    End Sub

    ''' <summary>
    ''' For each day in the range, spreads one employee's PunchRecords string into numbered LogN
    ''' columns on a single row. Odd slots take "in" punches and even slots take "out" punches. The
    ''' first attendance row for the day supplies the shift name and the punches.
    ''' </summary>
    Public Sub Calculate_DailyINOUTPunch_Report(ByVal SourceDataset As DataSet, ByRef TargetDataset As AttendanceDetails, ByVal Fromdate As Date, ByVal ToDate As Date, ByVal ObjEmployee As eTimeTrackLiteLibrary.Data.Master.Employee)

        If TargetDataset.Tables("LogRecords").Columns.Count = 0 Then
            Dim LogRecordsTable As New DataTable
            LogRecordsTable.Columns.Add("EmployeeCode")
            LogRecordsTable.Columns.Add("EmployeeName")
            LogRecordsTable.Columns.Add("Company")
            LogRecordsTable.Columns.Add("Department")
            LogRecordsTable.Columns.Add("EmployementType")
            LogRecordsTable.Columns.Add("Category")
            LogRecordsTable.Columns.Add("LogDate")
            LogRecordsTable.Columns.Add("Direction")
            LogRecordsTable.Columns.Add("DeviceName")
            LogRecordsTable.Columns.Add("Date", System.Type.GetType("System.DateTime"))
            TargetDataset.Tables.Add("LogRecords")
        End If

        Dim DeviceDV As DataView = New DataView(SourceDataset.Tables(0), "EmployeeId=" & ObjEmployee.EmployeeId, "", DataViewRowState.CurrentRows)
        Dim DateCounter As Date = CDate(Fromdate.ToString("yyyy-MM-dd"))
        If DeviceDV.Table.Rows.Count > 0 Then
            ' Walks the range one day at a time and adds one row per day.
            While DateCounter <= ToDate.ToString("yyyy-MM-dd")
                Dim inout As String
                ' The per-day view is built from a copy of the employee's rows and matched on
                ' AttendanceDate at midnight of the current day.
                Dim ShiftDV As DataView = New DataView(DeviceDV.ToTable(), "AttendanceDate =#" & DateCounter.ToString("yyyy-MM-dd") & " 00:00# ", "", DataViewRowState.CurrentRows)
                Dim Count As Integer = 0
                Dim AttendanceLogRow As DataRow
                AttendanceLogRow = TargetDataset.Tables("LogRecords").NewRow
                AttendanceLogRow("EmployeeCode") = ObjEmployee.EmployeeCode
                AttendanceLogRow("EmployeeName") = ObjEmployee.EmployeeName
                AttendanceLogRow("Department") = ObjEmployee.DepartmentSName
                AttendanceLogRow("Category") = ObjEmployee.CategorySName
                AttendanceLogRow("EmployementType") = ObjEmployee.EmployementType

                AttendanceLogRow("Company") = ObjEmployee.CompanySName
                AttendanceLogRow("Date") = DateCounter.ToString("dd-MMMM-yyyy")
                AttendanceLogRow("ShiftName") = ShiftDV(Count).Item("ShiftSName")
                Dim t As DateTime
                Dim punchList As String = ShiftDV(Count)("PunchRecords")
                ' PunchRecords is a comma-separated list. Each entry is split on ":" into hour,
                ' minute and a direction that ends before "(". For example, "09:05:in(...)" yields
                ' 09, 05 and "in".
                Dim part() As String = punchList.Split(",")

                inout = "in"
                Dim Temp As String = "in"
                Dim punchDirection As String = ""
                ' Slot number of the next LogN column to fill. It starts at Log1, and the loop
                ' stops once slot 10 is reached.
                Dim comparingCount As Integer = 1

                If part.Length > 1 Then
                    While part.Length() > Count + 1
                        If comparingCount = 10 Then
                            Exit While
                        End If

                        Dim t1 As DateTime


                        Dim innerCount As Integer = Count + 1
                        t = DateCounter.ToString("yyyy-MM-dd ") & part(Count).Split(":")(0) & ":" & part(Count).Split(":")(1)
                        ' Punches less than MinDiffBetweenTwoPunch minutes after the current one
                        ' are skipped by moving innerCount past them. With a 5-minute setting, the
                        ' list 09:00, 09:03, 12:00 skips 09:03.
                        If Count + 1 <> part.Length() Then
                            'Handle DeviceLogs if gap between two punch
                            'Less than MinDiffBetweenTwoPunch in minute
                            While part.Length() > innerCount + 1
                                t1 = DateCounter.ToString("yyyy-MM-dd ") & part(innerCount).Split(":")(0) & ":" & part(innerCount).Split(":")(1)
                                If Math.Abs(DateDiff(DateInterval.Minute, t, t1)) < CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).MinDiffBetweenTwoPunch Then
                                    innerCount = innerCount + 1
                                Else
                                    Exit While

                                End If

                            End While
                        End If
                        '' handle incomplete punchrecords
                        If part(Count).Split(":")(2).Split("(")(0) = "" Then
                            punchDirection = inout
                            If inout = "in" Then
                                inout = "out"
                            Else
                                inout = "in"
                            End If

                        Else
                            punchDirection = part(Count).Split(":")(2).Split("(")(0)
                            inout = punchDirection
                        End If

                        '' handle In In or Out Out PunchRecord
                        Count = innerCount
                        ' An "in" on an odd slot or an "out" on an even slot fills that slot. A
                        ' mismatch writes into the following slot and leaves a gap. For example,
                        ' in, in fills Log1 and then Log3, leaving Log2 empty.
                        If punchDirection = "in" And comparingCount Mod 2 = 1 Then
                            AttendanceLogRow("Log" & comparingCount) = t.ToString("HH:mm")
                            comparingCount += 1
                        ElseIf punchDirection = "out" And comparingCount Mod 2 = 0 Then
                            AttendanceLogRow("Log" & comparingCount) = t.ToString("HH:mm")
                            comparingCount += 1
                        Else
                            AttendanceLogRow("Log" & comparingCount + 1) = t.ToString("HH:mm")
                            comparingCount += 2
                        End If

                    End While

                End If
                TargetDataset.Tables("LogRecords").Rows.Add(AttendanceLogRow)
                ' DateAdd moves to the next calendar day until the end date is passed.
                DateCounter = DateAdd(DateInterval.Day, 1, DateCounter)
            End While
        End If

    End Sub

    ''' <summary>
    ''' For each day in the range, turns one employee's attendance row into two LogRecords rows, one
    ''' for IN and one for OUT. Each row carries the punch time and device, or just the date when
    ''' that side has no punch.
    ''' </summary>
    Public Sub Calculate_Last_DayStatus(ByVal SourceDataset As DataSet, ByRef TargetDataset As AttendanceDetails, ByVal Fromdate As String, ByVal ToDate As String, ByVal ObjEmployee As eTimeTrackLiteLibrary.Data.Master.Employee, Optional ByVal IsShortWorkedReport As Boolean = False)
        Dim i As Integer = 0
        Dim DF As New eTimeTrackLiteLibrary.Utilities.DateFormat

        Dim dateCounter As Date = CDate(Fromdate)
        dateCounter = CDate(dateCounter.ToString("yyyy-MM-dd"))

        While dateCounter <= CDate(CDate(ToDate).ToString("yyyy-MM-dd"))
            ' Selects this employee's rows for the day. Only the first match is used.
            Dim dr() As DataRow = SourceDataset.Tables(0).Select("EmployeeId=" & ObjEmployee.EmployeeId & " and " & "AttendanceDate=#" & dateCounter.ToString("yyyy-MM-dd") & "#")

            If dr.Length > 0 Then


                '' IN Date, Device Name and Direction
                Dim InAttendnceLogRow As DataRow
                InAttendnceLogRow = TargetDataset.Tables("LogRecords").NewRow
                InAttendnceLogRow("EmployeeCode") = dr(0)("EmployeeCode")
                InAttendnceLogRow("EmployeeCodeInDevice") = ObjEmployee.DeviceCode
                InAttendnceLogRow("EmployeeName") = dr(0)("EmployeeName")
                InAttendnceLogRow("Department") = dr(0)("DepartmentSName")
                InAttendnceLogRow("Company") = dr(0)("CompanySName")
                InAttendnceLogRow("Date") = dateCounter.ToString("dd-MM-yyyy")
                ' An InTime that formats as 1900-01-01 00:00 is treated as no punch: the log date
                ' is just the day and DeviceName is left empty.
                If CDate(dr(0)("InTime")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                    InAttendnceLogRow("Logdate") = dateCounter.ToString("dd-MM-yyyy")
                Else
                    InAttendnceLogRow("Logdate") = CDate(dr(0)("InTime")).ToString("dd-MM-yyyy HH:mm")
                    InAttendnceLogRow("DeviceName") = dr(0)("InDeviceId")
                End If

                InAttendnceLogRow("Direction") = "IN"
                TargetDataset.Tables("LogRecords").Rows.Add(InAttendnceLogRow)

                '' OUT Date, Device Name, DeviceId and Direction
                Dim OutAttendnceLogRow As DataRow
                OutAttendnceLogRow = TargetDataset.Tables("LogRecords").NewRow
                OutAttendnceLogRow("EmployeeCode") = dr(0)("EmployeeCode")
                OutAttendnceLogRow("EmployeeCodeInDevice") = ObjEmployee.DeviceCode
                OutAttendnceLogRow("EmployeeName") = dr(0)("EmployeeName")
                OutAttendnceLogRow("Department") = dr(0)("DepartmentSName")
                OutAttendnceLogRow("Company") = dr(0)("CompanySName")
                OutAttendnceLogRow("Date") = dateCounter.ToString("dd-MM-yyyy")
                ' The OUT side uses the same empty-time rule, reading OutTime and OutDeviceId.
                If CDate(dr(0)("OutTime")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                    OutAttendnceLogRow("Logdate") = dateCounter.ToString("dd-MM-yyyy")
                Else
                    OutAttendnceLogRow("Logdate") = CDate(dr(0)("OutTime")).ToString("dd-MM-yyyy HH:mm")
                    OutAttendnceLogRow("DeviceName") = dr(0)("OutDeviceId")
                End If

                OutAttendnceLogRow("Direction") = "OUT"
                TargetDataset.Tables("LogRecords").Rows.Add(OutAttendnceLogRow)

                ' Removing the used row shrinks the table for later Select calls and keeps it from
                ' being matched again. Any further rows for the same employee and day stay in the
                ' table.
                SourceDataset.Tables(0).Rows.Remove(dr(0))

            End If
            dr = Nothing
            dateCounter = DateAdd(DateInterval.Day, 1, dateCounter)
        End While
    End Sub

    ''' <summary>
    ''' Converts each day's attendance row for one employee into an AttendanceLog row. Minute counts
    ''' are formatted by DateFormat, shift times are adjusted for a partial weekday, and empty in or
    ''' out punches are blanked. When the IsShortWorkedReport field is set, only days worked shorter
    ''' than the scheduled shift are kept.
    ''' </summary>
    Public Sub Calculate_Daily_Attendance(ByVal SourceDataset As DataSet, ByRef TargetDataset As AttendanceDetails, ByVal Fromdate As String, ByVal ToDate As String, ByVal ObjEmployee As eTimeTrackLiteLibrary.Data.Master.Employee)
        Dim i As Integer = 0
        Dim incomplete As Boolean
        Dim DF As New eTimeTrackLiteLibrary.Utilities.DateFormat

        Dim dateCounter As Date = CDate(CDate(Fromdate).ToString("yyyy-MM-dd"))
        ' An empty source table produces no rows.
        If SourceDataset.Tables(0).Rows.Count = 0 Then

        Else
            incomplete = False

            While dateCounter <= CDate(CDate(ToDate).ToString("yyyy-MM-dd"))

                Dim dr() As DataRow = SourceDataset.Tables(0).Select("EmployeeId=" & ObjEmployee.EmployeeId & " and " & "AttendanceDate=#" & dateCounter.ToString("yyyy-MM-dd") & "#")

                If dr.Length > 0 Then

                    ' Set whenever a day has a row, but not read anywhere in this method.
                    incomplete = True
                    Dim AttendnceLogRow As DataRow
                    AttendnceLogRow = TargetDataset.Tables("AttendanceLog").NewRow
                    AttendnceLogRow("EmployeeCode") = dr(0)("EmployeeCode")
                    AttendnceLogRow("Grade") = ObjEmployee.Grade
                    AttendnceLogRow("Team") = ObjEmployee.Team '' "Team" is considered like Grade
                    AttendnceLogRow("Location") = ObjEmployee.Location
                    AttendnceLogRow("EmployeeName") = dr(0)("EmployeeName")
                    AttendnceLogRow("Department") = dr(0)("DepartmentSName")
                    AttendnceLogRow("Designation") = dr(0)("Designation")
                    AttendnceLogRow("Category") = dr(0)("CategorySName")
                    AttendnceLogRow("EmployementType") = dr(0)("EmployementType")
                    AttendnceLogRow("Company") = dr(0)("CompanySName")
                    AttendnceLogRow("AttendanceDate") = CDate(dr(0)("AttendanceDate")).ToString("dd-MMM-yyyy")
                    AttendnceLogRow("ShiftName") = dr(0)("ShiftSName")
                    AttendnceLogRow("ShiftBeginTime") = dr(0)("BeginTime")
                    AttendnceLogRow("ShiftEndTime") = dr(0)("EndTime")
                    AttendnceLogRow("Grade") = ObjEmployee.Grade
                    AttendnceLogRow("Team") = ObjEmployee.Team

                    AttendnceLogRow("Remarks") = dr(0)("Remarks")

                    ' The 1900-01-01 00:00 time stands for a missing punch, shown as an empty
                    ' InTime with no device.
                    If CDate(dr(0)("InTime")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                        AttendnceLogRow("InTime") = ""
                    Else
                        AttendnceLogRow("InDevice") = dr(0)("InDeviceId")
                        AttendnceLogRow("InTime") = CDate(dr(0)("InTime")).ToString("HH:mm:ss")
                    End If

                    If CDate(dr(0)("OutTime")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                        AttendnceLogRow("OutTime") = ""
                    Else
                        AttendnceLogRow("OutDevice") = dr(0)("OutDeviceId")
                        AttendnceLogRow("OutTime") = CDate(dr(0)("OutTime")).ToString("HH:mm:ss")
                    End If

                    AttendnceLogRow("Duration") = DF.ConvertMinuteToProperFormat(dr(0)("Duration"))
                    ' Duration1 holds raw minutes of worked time plus overtime. Total, below,
                    ' shows the same sum formatted.
                    AttendnceLogRow("Duration1") = CInt(dr(0)("Duration")) + CInt(dr(0)("Overtime"))
                    AttendnceLogRow("LateBy") = DF.ConvertMinuteToProperFormat(dr(0)("LateBy"))
                    AttendnceLogRow("EarlyBy") = DF.ConvertMinuteToProperFormat(dr(0)("EarlyBy"))

                    ' A missed out punch keeps the status but adds " (No OutPunch)" and blanks
                    ' OutTime, even when an OutTime was set above.
                    If CBool(dr(0)("MissedOutPunch")) = True Then

                        AttendnceLogRow("Status") = dr(0)("Status") & " (No OutPunch)"
                        AttendnceLogRow("OutTime") = ""
                    Else
                        AttendnceLogRow("Status") = dr(0)("Status")
                    End If

                    AttendnceLogRow("PunchRecords") = dr(0)("PunchRecords")

                    AttendnceLogRow("Overtime") = DF.ConvertMinuteToProperFormat(dr(0)("Overtime"))

                    AttendnceLogRow("Present") = dr(0)("Present")
                    AttendnceLogRow("Absent") = dr(0)("Absent")
                    AttendnceLogRow("Holiday") = dr(0)("Holiday")
                    AttendnceLogRow("WeeklyOff") = dr(0)("WeeklyOff")
                    AttendnceLogRow("LeaveDuration") = dr(0)("LeaveDuration")
                    AttendnceLogRow("PunchRecords") = dr(0)("PunchRecords")
                    AttendnceLogRow("Total") = DF.ConvertMinuteToProperFormat(CInt(dr(0)("Overtime")) + CInt(dr(0)("Duration")))

                    'THIS CODE CALCULATES INDURATION AND OUTDURATION

                    Dim IntimeCalculate As Integer = 0
                    Dim OutTimeCalculate As Integer = 0
                    ' The span between in and out, minus worked time and overtime, is reported as
                    ' OutDuration, and InDuration is the rest. For example, in at 09:00 and out at
                    ' 18:00 gives 540 minutes; with Duration 480 and Overtime 30, OutDuration is
                    ' 30 and InDuration is 510.
                    OutTimeCalculate = ((Math.Abs(DateDiff(DateInterval.Minute, CDate(dr(0)("OutTime")), CDate(dr(0)("InTime"))))) - dr(0)("Duration") - dr(0)("Overtime"))
                    IntimeCalculate = (Math.Abs(DateDiff(DateInterval.Minute, CDate(dr(0)("OutTime")), CDate(dr(0)("InTime")))) - OutTimeCalculate)
                    AttendnceLogRow("OutDuration") = DF.ConvertMinuteToProperFormat(OutTimeCalculate)
                    AttendnceLogRow("InDuration") = DF.ConvertMinuteToProperFormat(IntimeCalculate)

                    ' A null flag is written back into the source row as False so the CBool below
                    ' cannot fail on DBNull.
                    If IsDBNull(dr(0)("IsPartialDayApplicable")) Then
                        dr(0)("IsPartialDayApplicable") = False
                    End If

                    If CBool(dr(0)("IsPartialDayApplicable")) = True Then
                        ' DayOfWeek counts from Sunday as 0. On the weekday stored in PartialDay,
                        ' the partial-day begin and end times replace the normal shift times.
                        If dateCounter.DayOfWeek = CInt(dr(0)("PartialDay")) Then
                            AttendnceLogRow("ShiftBeginTime") = dr(0)("PartialDayBeginTime")
                            AttendnceLogRow("ShiftEndTime") = dr(0)("PartialDayEndTime")
                        End If
                    End If
                    Dim Shiftbegintime As Date

                    ' Both shift times are placed on today's date only to measure the shift's
                    ' length. When the begin time is later than the end time, the shift crosses
                    ' midnight and the end moves to the next day; for example, 22:00 to 06:00
                    ' becomes 480 minutes.
                    Shiftbegintime = CDate(Now.ToString("yyyy-MM-dd") & " " & AttendnceLogRow("ShiftBeginTime"))
                    Dim Shiftendtime As Date
                    Shiftendtime = CDate(Now.ToString("yyyy-MM-dd") & " " & AttendnceLogRow("ShiftEndTime"))
                    If Shiftbegintime > Shiftendtime Then
                        Shiftendtime = DateAdd(DateInterval.Day, 1, Shiftendtime)
                    End If
                    If IsShortWorkedReport Then


                        Dim Durationtime As Integer = 0
                        ' The scheduled minutes are the shift length minus both breaks. For
                        ' example, 540 − 30 − 30 = 480, so a day with Duration 450 is kept as
                        ' short-worked.
                        Durationtime = Math.Abs(DateDiff(DateInterval.Minute, Shiftbegintime, Shiftendtime)) - CInt(dr(0)("Break1Duration")) - CInt(dr(0)("Break2Duration"))

                        If Durationtime > CInt(dr(0)("Duration")) Then
                            TargetDataset.Tables("AttendanceLog").Rows.Add(AttendnceLogRow)
                        End If
                    Else
                        TargetDataset.Tables("AttendanceLog").Rows.Add(AttendnceLogRow)
                    End If
                    ' The consumed row is removed, as in Calculate_Last_DayStatus, so the next
                    ' Select scans fewer rows.
                    SourceDataset.Tables(0).Rows.Remove(dr(0))
                End If
                dr = Nothing
                dateCounter = DateAdd(DateInterval.Day, 1, dateCounter)

            End While

        End If


    End Sub

    ''' <summary>
    ''' Shows a non-empty message in lblStatus with a bold "Error:" prefix. An empty message clears
    ''' the label.
    ''' </summary>
    Public Sub DisplayMessageBox(ByVal message As String)
        If Not message = "" Then
            lblStatus.Text = "<b>Error:</b>" & message
        Else
            lblStatus.Text = message.ToString
        End If
    End Sub

    ''' <summary>
    ''' Only makes the report area and viewer visible. The viewer itself renders the report that
    ''' Generate_Daily_Attendence configured.
    ''' </summary>
    Private Sub GeneratePDFReport()
        tblReport.Visible = True
        ReportProtoType.VisibleOnLoad = False
        ReportViewer1.Visible = True
    End Sub
    ''' <summary>
    ''' Same visibility switch as GeneratePDFReport.
    ''' </summary>
    Private Sub GenerateImageReport()
        tblReport.Visible = True
        ReportProtoType.VisibleOnLoad = False
        ReportViewer1.Visible = True
    End Sub


    Private Sub LoadDateInToDateDrp()
        ' Fills the year, month and day lists that Page_Load then sets to today and the click
        ' handler reads back.
        LoadCalender(Drp_ToDateYYYY, Drp_ToDateMM, Drp_ToDateDD)
    End Sub
    Private Sub LoadDateInFromDateDrp()
        LoadCalender(Drp_FromDateYYYY, Drp_FromDateMM, Drp_FromDateDD)
    End Sub


    ''' <summary>
    ''' Fills the report-type list with the five mode keys that Calculate_Basic_LogSnapshotReport
    ''' and Generate_Daily_Attendence compare against. The list ends with "All" selected.
    ''' </summary>
    Private Sub LoadReportType()
        Dim count As Integer = 0
        Dim Report() As String = New String(4) {"All", "Punched", "Not Punched", "Direction-In", "Direction-Out"}

        ' Each pass adds an item and selects it, so by the end the last item, Direction-Out, is
        ' selected.
        While Report.Length() > count
            drp_ReportType.Items.Add(Report(count))
            drp_ReportType.Text = Report(count)
            drp_ReportType.SelectedValue = Report(count)
            count = count + 1
        End While
        ' DataSource is assigned without a DataBind call, so the items added above are what the
        ' list shows. SelectedIndex 0 then selects "All".
        drp_ReportType.DataSource = Report
        drp_ReportType.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Binds department Id and Name pairs into the department filter list. On an error or an empty
    ''' result, the list is left unbound without a message.
    ''' </summary>
    Private Sub LoadDepartment()
        Dim ArrDepartmentList As New ArrayList
        eTimeTrackLiteLibrary.Manage.DepartmentManagement.GetDepartmentNamesList(ArrDepartmentList, objError)
        If objError.Message <> "" Then
        ElseIf ArrDepartmentList.Count > 0 Then
            Lst_FilterDepartment.DataSource = ArrDepartmentList
            Lst_FilterDepartment.DataValueField = "Id"
            Lst_FilterDepartment.DataTextField = "Name"
            Lst_FilterDepartment.DataBind()
        End If
        ArrDepartmentList.Clear()
        ArrDepartmentList = Nothing

    End Sub


    ''' <summary>
    ''' Company choices are limited to the user's AccessInvisible setting and CompanyIdList, so the
    ''' filter list offers only companies the user may report on.
    ''' </summary>
    Private Sub LoadCompany()
        Dim ArrCompanyList As New ArrayList
        eTimeTrackLiteLibrary.Manage.CompanyManagement.GetCompanyNamesList(ArrCompanyList, CType(Session("LoginUser"), User).AccessInvisible, CType(Session("LoginUser"), User).CompanyIdList, objError)
        If objError.Message <> "" Then
        ElseIf ArrCompanyList.Count > 0 Then
            Lst_FilterCompany.DataSource = ArrCompanyList
            Lst_FilterCompany.DataValueField = "Id"
            Lst_FilterCompany.DataTextField = "Name"
            Lst_FilterCompany.DataBind()
        End If
        ArrCompanyList.Clear()
        ArrCompanyList = Nothing
    End Sub


    ''' <summary>
    ''' Binds the category dropdown, seeded first with an "All" entry of Id 0.
    ''' GetFilterExpressionForEmployeeArrayList treats that Id as no category filter.
    ''' </summary>
    Private Sub LoadCategory()
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ObjArrCategoryList As New ArrayList
        Dim ObjRecordList As New eTimeTrackLiteLibrary.Data.Common.RecordList
        ObjRecordList.Id = 0
        ObjRecordList.Name = "All"
        ObjArrCategoryList.Add(ObjRecordList)
        eTimeTrackLiteLibrary.Manage.CategoryManagement.GetCategoryNamesList(ObjArrCategoryList, objError)
        If objError.Message <> "" Then
        ElseIf ObjArrCategoryList.Count > 0 Then
            drp_EmployeeCategory.DataSource = ObjArrCategoryList
            drp_EmployeeCategory.DataValueField = "Id"
            drp_EmployeeCategory.DataTextField = "Name"
            drp_EmployeeCategory.DataBind()
        End If


        ObjArrCategoryList.Clear()
        ObjArrCategoryList = Nothing
        ObjRecordList = Nothing
    End Sub


    '' EmployeementType 
    Private Sub LoadEmployeeType()
        ' Builds the employment-type dropdown with a leading "All" entry that adds no filter
        ' clause. Each returned item is read as a String.
        Dim LocalError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ObjArrList As New ArrayList
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeementTypeFromEmployee(ObjArrList, LocalError)
        If LocalError.Message = "" Then
            If ObjArrList.Count > 0 Then
                drp_EmployeeDesignation.DataSource = ObjArrList
                drp_EmployeeType.Items.Add("All")
                Dim str As String
                For Each str In ObjArrList
                    drp_EmployeeType.Items.Add(str)
                Next
            End If
        End If
        ObjArrList.Clear()
        ObjArrList = Nothing
    End Sub

    ''Designation
    Private Sub LoadDesignation()
        ' Builds the designation dropdown with a leading "All" entry that
        ' GetFilterExpressionForEmployeeArrayList skips. Each returned value is read as a String.
        Dim LocalError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ObjArrList As New ArrayList
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetDesignationFromEmployee(ObjArrList, LocalError)
        If LocalError.Message = "" Then
            If ObjArrList.Count > 0 Then
                drp_EmployeeDesignation.DataSource = ObjArrList
                drp_EmployeeDesignation.Items.Add("All")
                Dim str As String
                For Each str In ObjArrList

                    drp_EmployeeDesignation.Items.Add(str)

                Next
            End If
        End If
        ObjArrList.Clear()
        ObjArrList = Nothing
    End Sub
    'Location
    Private Sub LoadLocation()
        ' Builds the location dropdown the same way, with a leading "All" entry. On a library
        ' error it stays empty, and the location filter is then skipped because nothing is
        ' selected.
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ObjArrList As New ArrayList
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetLocationFromEmployee(ObjArrList, objError)
        If objError.Message <> "" Then
        ElseIf ObjArrList.Count > 0 Then
            drp_EmployeeLocation.DataSource = ObjArrList

            drp_EmployeeLocation.Items.Add("All")
            Dim str As String
            For Each str In ObjArrList

                drp_EmployeeLocation.Items.Add(str)

            Next
        End If
        ObjArrList.Clear()
        ObjArrList = Nothing
    End Sub

    ''' <summary>
    ''' Writes the given attendance rows as a CSV download and ends the response. The header order
    ''' must match the order in which the columns are appended per row.
    ''' </summary>
    Public Sub ExportToExcelDailyAttendance(ByVal EmployeeDataTable As DataTable)
        Dim i As Integer
        Dim CSV As String = ""
        CSV = "Date, Employee Code ,Employee Name,Company ,Department,Category ,Degination,Grade ,Team,Shift, In Time ,Out Time , Duration ,Late By ,Early By ,Status ,Punch Records ,Overtime" & vbCrLf
        For i = 0 To EmployeeDataTable.Rows.Count - 1
            ' Every field has its commas replaced by spaces so a value never splits into extra
            ' columns; for example, "Smith, J" becomes "Smith  J".
            CSV = CSV & CDate(EmployeeDataTable.Rows(i).Item("AttendanceDate")).ToString("yyyy-MM-dd").Replace(",", " ")
            CSV = CSV & "," & EmployeeDataTable.Rows(i).Item("EmployeeCode").ToString.Replace(",", " ")
            CSV = CSV & "," & EmployeeDataTable.Rows(i).Item("EmployeeName").ToString.Replace(",", " ")
            CSV = CSV & "," & EmployeeDataTable.Rows(i).Item("Company").ToString.Replace(",", " ")
            CSV = CSV & "," & EmployeeDataTable.Rows(i).Item("Department").ToString.Replace(",", " ")
            CSV = CSV & "," & EmployeeDataTable.Rows(i).Item("Category").ToString.Replace(",", " ")
            CSV = CSV & "," & EmployeeDataTable.Rows(i).Item("Designation").ToString.Replace(",", " ")
            CSV = CSV & "," & EmployeeDataTable.Rows(i).Item("Grade").ToString.Replace(",", " ")
            CSV = CSV & "," & EmployeeDataTable.Rows(i).Item("Team").ToString.Replace(",", " ")
            CSV = CSV & "," & EmployeeDataTable.Rows(i).Item("ShiftName").ToString.Replace(",", " ")
            CSV = CSV & "," & EmployeeDataTable.Rows(i).Item("InTime").ToString.Replace(",", " ")
            CSV = CSV & "," & EmployeeDataTable.Rows(i).Item("OutTime").ToString.Replace(",", " ")
            CSV = CSV & "," & EmployeeDataTable.Rows(i).Item("Duration").ToString.Replace(",", " ")
            CSV = CSV & "," & EmployeeDataTable.Rows(i).Item("LateBy").ToString.Replace(",", " ")
            CSV = CSV & "," & EmployeeDataTable.Rows(i).Item("EarlyBy").ToString.Replace(",", " ")
            CSV = CSV & "," & EmployeeDataTable.Rows(i).Item("Status").ToString.Replace(",", " ")
            CSV = CSV & "," & EmployeeDataTable.Rows(i).Item("PunchRecords").ToString.Replace(",", " ")
            CSV = CSV & "," & EmployeeDataTable.Rows(i).Item("Overtime").ToString.Replace(",", " ") & vbCrLf
        Next

        ' The attachment disposition makes the browser save the data as
        ' DailyAttendanceLogsDetails.csv, and the Excel content type lets a spreadsheet program
        ' open it.
        Response.AddHeader("Content-Disposition", "attachment; filename=DailyAttendanceLogsDetails.csv")
        Response.ContentType = "application/vnd.ms-excel"

        Response.Write(CSV)
        Response.Flush()
        ' Response.End stops the rest of the page from running, so no page markup is added after
        ' the CSV.
        Response.End()
    End Sub
    Protected Sub Page_Unload(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Unload
        ' Any exception raised while disposing the page or the viewer is swallowed, so unloading
        ' never fails the request.
        Try
            MyBase.Dispose()
            ReportViewer1.Dispose()
            MyBase.Dispose()
        Catch ex As Exception
        End Try
    End Sub
End Class
