' Builds a daily exit attendance report page. On first load it checks license limits and the
' GenerateReports permission, then fills the date drop-downs and filter lists from the library. On
' Generate, btn_GenerateReport_Click validates the dates, builds an employee filter expression and
' fetches the matching employees, then passes them to Generate_Daily_Attendence. That method loads
' the raw punch logs once into the page-level ObjSourceDataset and runs a per-employee routine for
' each employee to fill an AttendanceDetails target dataset. It then either streams a CSV file or
' binds the filled tables to ReportViewer1 with an RDLC path chosen from the report type and
' viewer title.
Imports System.Data
Imports System.Drawing
Imports System.ComponentModel
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web
Imports System.IO.Compression
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Web.UI.WebControls.WebControl
Imports Microsoft.Reporting.WebForms
Imports eTimeTrackLiteLibrary.Utilities.CommonFunctions
Imports eTimeTrackLiteLibrary.Manage.AllLogRecordsManagement
Imports eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement
Imports System.Web.SessionState

Partial Class Reports_DailyExitReport
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Shared error holder for the list loaders and the click handler. LoadCategory, LoadLocation
    ''' and the click handler replace it with a fresh object before use, while LoadCompany,
    ''' LoadDepartment and LoadShift reuse whatever object is current, so they see any message a
    ''' previous call left in it.
    ''' </summary>
    Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
    ''' <summary>
    ''' Set from the report-type drop-down at the start of Generate_Daily_Attendence. It then
    ''' selects the per-employee routine, the data source name and the RDLC file, and
    ''' GetReportDetails appends it in parentheses to the report name when it is not empty.
    ''' </summary>
    Dim ReportType As String
    ''' <summary>
    ''' Reset to False on every Generate click and handed to Calculate_Last_DayStatus.
    ''' Calculate_Daily_Attendance reads this field directly to decide whether only short-worked
    ''' days are kept.
    ''' </summary>
    Dim IsShortWorkedReport As Boolean = False
    ''' <summary>
    ''' Holds the raw log rows for one Generate request. LoadReportData fills it and replaces its
    ''' first table with a sorted copy, the per-employee routines read from it, and
    ''' Generate_Daily_Attendence clears, disposes and sets it to Nothing once the report data is
    ''' bound.
    ''' </summary>
    Dim ObjSourceDataset As New DataSet

    ''' <summary>
    ''' Three gates run before any setup: a referrer check, the AuthToken session-versus-cookie
    ''' check and the LoginUser session check. Control setup happens only on the first request, not
    ''' on postbacks, so user selections survive a Generate click.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Pages whose path contains "Default" skip the referrer test. For every other request, a
        ' missing referrer sends the user to LogOut.
        If Not Request.FilePath.Contains("Default") Then
            Dim ShownPage As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                ' Takes the last path segment of the referring URL, for example "Menu.aspx" from
                ' ".../Reports/Menu.aspx". ShownPage stays empty when the request carries no
                ' referrer, which covers typing the address directly.
                ShownPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If ShownPage = "" Then
                ' Response.Redirect with a single argument ends the current response, so none of
                ' the checks or loading below run after it.
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The session value and the AuthToken cookie must both exist and be equal by ordinal
        ' string comparison. A missing value on either side, or any difference between them, logs
        ' the user out.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            ' Instead of redirecting, emits a script that sets window.parent.location, so when the
            ' page is shown inside a frame the outer page navigates to Default.aspx, not just the
            ' frame.
            Response.Write("<script type='text/javascript'>window.parent.location.href='" & "../Default.aspx" & "'</script>")
        ElseIf Not (Page.IsPostBack) Then

            ' The report table and format row stay hidden until GeneratePDFReport makes the table
            ' visible after a successful Generate.
            tblReport.Visible = False
            trReportFormat.Visible = False
            ' License and permission checks run before any list is loaded, so a redirect happens
            ' before the library is queried for lists.
            CheckLicenseKeyLimit()
            CheckPermission()
            ' The calendar drop-downs must be filled first, because setting SelectedValue to
            ' today's parts below requires matching items to exist in each list.
            LoadDateInFromDateDrp()
            LoadDateInToDateDrp()
            LoadReportType()
            ' LoadReportType already selected its single entry, and this selects the same "Basic
            ' Exit Report" again.
            drp_ReportType.Text = "Basic Exit Report"
            LoadSelectStatus()
            LoadCompany()
            LoadDepartment()
            LoadCategory()
            LoadEmployeeType()
            LoadShift()
            LoadDesignation()
            LoadLocation()

            ' Both ranges default to today's day, month and year, so a Generate click without
            ' changes covers only the current day.
            Drp_FromDateDD.SelectedValue = Now.Date.Day
            Drp_FromDateMM.SelectedValue = Now.Date.Month
            Drp_FromDateYYYY.SelectedValue = Now.Date.Year

            Drp_ToDateDD.SelectedValue = Now.Date.Day
            Drp_ToDateMM.SelectedValue = Now.Date.Month
            Drp_ToDateYYYY.SelectedValue = Now.Date.Year

            ' A query string Id of 1 retitles the viewer as the employee-wise report and locks the
            ' report-type drop-down. Generate_Daily_Attendence checks this title before the report
            ' type, so that title alone selects AttlogEmployeeWiseRecord.rdlc.
            Dim Reports As String = Request.QueryString("Id")
            Select Case Reports
                Case 1
                    ReportProtoType.Title = "Employee Wise Attendance Report"
                    drp_ReportType.Enabled = False
            End Select
        End If


    End Sub
    ''' <summary>
    ''' Reads the employee and device counts from the library and compares them with the
    ''' MasterSettings object held in session. The outcome depends on the IsValidLicense and
    ''' IsTrialLicense flags, and any violation redirects to LicenseKeyViolation.aspx.
    ''' </summary>
    Public Sub CheckLicenseKeyLimit()
        Dim NoofEmployee As Integer = 0
        Dim NoofDevice As Integer = 0
        Dim objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.getEmployeeAndDeviceCount(NoofEmployee, NoofDevice, objError)




        ' Neither valid nor trial: redirects when the expiry date is before today, when there are
        ' more than 5 devices, or when there are more than 200 employees.
        If ((CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense = False) And (CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense = False)) Then
            Dim ValidDate As Date = CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).ExpiryDate
            ' Both dates are formatted as fixed-width zero-padded "yyyy-MM-dd" strings, so
            ' comparing the strings orders them the same way as comparing the dates.
            If ((ValidDate.ToString("yyyy-MM-dd") < Now.ToString("yyyy-MM-dd")) Or NoofDevice > 5 Or NoofEmployee > 200) Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf ((CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense = False) And (CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense = True)) Then
            ' A trial license is held only to the 5-device and 200-employee limits; its expiry
            ' date is not checked in this branch.
            If ((NoofDevice > 5 Or NoofEmployee > 200)) Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If

        Else
            ' With a valid license, the licensed device and employee limits are enforced only
            ' while the device count is below 990. For example, with LDevices 10, twelve devices
            ' redirect, but 995 devices skip the comparison entirely.
            If NoofDevice < 990 Then
                If ((NoofDevice > CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LDevices) Or (NoofEmployee > CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LEmployees)) Then
                    Response.Redirect("~/LicenseKeyViolation.aspx")
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Allows the page only when the logged-in user's PermissionNameList contains
    ''' "GenerateReports", and otherwise redirects to UserPermissions.aspx. Page_Load calls it only
    ''' after confirming LoginUser is in session, so the cast has a user to read.
    ''' </summary>
    Public Sub CheckPermission()
        If Not CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("GenerateReports") Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub
    ''' <summary>
    ''' Validates the two selected dates and builds the employee filter. It loads the matching
    ''' employees, then hands the filter, the date bounds and the employee list to
    ''' Generate_Daily_Attendence. Each failed step shows a message in lblStatus and ends the click
    ''' without generating anything.
    ''' </summary>
    Protected Sub btn_GenerateReport_Click(sender As Object, e As EventArgs) Handles btn_GenerateReport.Click
        IsShortWorkedReport = False


        Dim FilterExpression As String = ""
        Dim LogFilterExpression As String = ""
        Dim strFromDate As String
        Dim strToDate As String
        Dim strFullFromDate As String
        Dim strFullToDate As String
        Dim StrReportName As String = ""
        Dim StrFilterEmployeeList As ArrayList
        Dim ArrFilterEmployeeList As ArrayList
        Dim FilterEmployeeList As ArrayList

        Dim Status As String
        FilterEmployeeList = New ArrayList
        ArrFilterEmployeeList = New ArrayList
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        'check for valid dates
        strFromDate = Drp_FromDateYYYY.SelectedItem.Text & "-" & Drp_FromDateMM.SelectedItem.Text & "-" & Drp_FromDateDD.SelectedItem.Text

        ' The Text-based strings built here are overwritten further down before they are used.
        ' Only the Value-based strings are validated and parsed.
        strToDate = Drp_ToDateYYYY.SelectedItem.Text & "-" & Drp_ToDateMM.SelectedItem.Text & "-" & Drp_ToDateDD.SelectedItem.Text

        ' The Value forms are assembled as year-month-day from the three drop-downs. These are the
        ' strings that ValidateTime and CDate see.
        strFullFromDate = Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value

        strFullToDate = Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value


        ' Each combined value goes through ValidateTime before any CDate call below. A False
        ' result shows a message and ends the click.
        If Not ValidateTime(strFullFromDate) Then
            DisplayMessageBox("Invalid From Date.")
            Exit Sub
        End If


        If Not ValidateTime(strFullToDate) Then
            DisplayMessageBox("Invalid To Date.")
            Exit Sub
        End If


        ' Equal dates pass this check, so a from and to on the same day produce a one-day report.
        If CDate(strFullFromDate) > CDate(strFullToDate) Then
            DisplayMessageBox("To Date  must be Greater than From Date.")
            Exit Sub
        End If

        ' Normalised to cover whole days: the from bound becomes "yyyy-MM-dd 00:00:00" and the to
        ' bound becomes "yyyy-MM-dd 23:59:59", whatever padding the drop-down values used.
        strFromDate = CDate(Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value).ToString("yyyy-MM-dd") & " 00:00:00"
        strToDate = CDate(Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value).ToString("yyyy-MM-dd") & " 23:59:59"

        ' The bounds are wrapped in # delimiters, the date literal syntax used by DataTable filter
        ' expressions. Generate_Daily_Attendence and LoadReportData receive these delimited
        ' strings.
        strFromDate = "#" & strFromDate & "#"
        strToDate = "#" & strToDate & "#"


        'Get employee Filter expression and corresponding list

        If GetFilterExpressionForEmployeeArrayList(FilterExpression) Then
            ' The employee search is limited to the logged-in user's CompanyIdList and
            ' AccessInvisible setting on top of the built filter. The list is filled with employee
            ' objects that the report routines later cast to Employee.
            eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeDetailsInArraylist(CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, FilterExpression, FilterEmployeeList, objError, Nothing)
            If objError.Message = "" Then
                ' An empty list means no employee matched the filters. In that case the message is
                ' shown and no log data is loaded at all.
                If FilterEmployeeList.Count <= 0 Then
                    DisplayMessageBox("No Record Found")
                    Exit Sub
                ElseIf objError.Message <> "" Then
                    Exit Sub
                End If
            Else
                ' A library error is shown as is and stops the click before any report work.
                DisplayMessageBox(objError.Message)
                Exit Sub
            End If

        Else
            ' GetFilterExpressionForEmployeeArrayList has already shown its own message when it
            ' returns False, so this branch only leaves the handler.
            Exit Sub
        End If

        ' The filter passed on is the employee filter, ending in EmployeeId>0. LoadReportData adds
        ' the log-date bounds to it.
        Generate_Daily_Attendence(FilterExpression, strFromDate, strToDate, FilterEmployeeList)
        ' The lists are cleared and released once the report has been built or streamed.
        FilterEmployeeList.Clear() : FilterEmployeeList = Nothing
        ArrFilterEmployeeList.Clear() : ArrFilterEmployeeList = Nothing
    End Sub
    ''' <summary>
    ''' Extends the employee filter with log-date bounds and asks the library for matching log rows.
    ''' It then rebuilds the first table in UserId and LogDate order. The upper bound is the end of
    ''' the day after ToDate, because Calculate_Daily_ExitAttendance pairs each day with the
    ''' following day's punches. For example, from and to both on day D fetch logs from D 00:00
    ''' through D+1 23:59:59.
    ''' </summary>
    Private Sub LoadReportData(ByVal FilterExpression As String, ByVal FromDate As String, ByVal ToDate As String, ByRef ObjSourceDataset As DataSet)
        Dim ObjInDataset As DataView
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' The incoming expression always ends with " EmployeeId>0", so appending " and LogDate >=
        ' ..." yields a well-formed chain.
        FilterExpression &= " and LogDate >= #" & CDate(FromDate).ToString("yyyy-MM-dd") & " 00:00# and "
        FilterExpression &= "LogDate <= #" & CDate(ToDate).AddDays(1).ToString("yyyy-MM-dd") & " 23:59:59# "

        Dim error_ As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' The library fills the caller's dataset through the ByRef parameter. Any error it reports
        ' is shown only after the table has been reordered below.
        eTimeTrackLiteLibrary.Manage.ReportManagement.GetEmployeeLogDetailsByDatasset(ObjSourceDataset, FilterExpression, objError, FromDate, ToDate, " Asc")
        ' ToTable copies the rows in the view's sort order, so the rebuilt table is physically
        ' ordered by UserId, then LogDate. Calculate_Daily_ExitAttendance builds unsorted views
        ' and depends on this order to take the last punch of a day and the first punch of the
        ' next day.
        ObjSourceDataset.Tables(0).DefaultView.Sort = "UserId Asc,LogDate Asc"
        ObjInDataset = New DataView
        ObjInDataset = ObjSourceDataset.Tables(0).DefaultView
        ' After Clear and Add the dataset holds exactly one table, the sorted copy, at index 0.
        ObjSourceDataset.Tables.Clear()
        ObjSourceDataset.Tables.Add(ObjInDataset.ToTable)


        ' An error message is displayed but does not stop the caller. Generate_Daily_Attendence
        ' only checks whether any table exists.
        If objError.Message <> "" Then
            DisplayMessageBox(objError.Message)
        End If
    End Sub
    ''' <summary>
    ''' When recalculation is checked, existing attendance logs in the range are deleted first. One
    ''' connection is then shared across all employees, and an error message does not stop the
    ''' loop.
    ''' </summary>
    Private Sub calculateAttendance(ByVal FromDate As Date, ByVal Todate As Date, ByVal FilterExpression As String)
        ' Employee ids are fetched in ascending order for the user's companies and the given
        ' filter. The loop below calculates them in that order.
        Dim EmployeeList As New ArrayList
        'Take the Employee Id list 
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeIdList(EmployeeList, DirectCast(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, FilterExpression, " asc")

        Dim EmployeeCount As Integer = 0
        Dim SourceDataset As DataSet = Nothing

        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        ' Delete log if option is enabled
        If chk_RecalculateAttendance.Checked Then
            eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.DeleteAttendanceLogByFilter(CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, FilterExpression, FromDate, Todate, objError)
            If Not objError.Message = "" Then
                DisplayMessageBox(objError.Message)
                Exit Sub
            End If
        End If

        ' open shared connection for all employee 
        Dim ObjSharedOleDbConnection As OleDbConnection = eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.OpenCalculateEmployeeAttendanceConnection

        ' Each employee is calculated over the same shared connection and the same SourceDataset
        ' variable. Recalculation mode is passed through from the check box, so the library knows
        ' whether existing logs were deleted.
        While EmployeeCount < EmployeeList.Count
            Dim ErrMsg As String = ""
            ErrMsg = eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.CalculateEmployeeAttendance(EmployeeList.Item(EmployeeCount), FromDate, Todate, SourceDataset, FilterExpression, ObjSharedOleDbConnection, chk_RecalculateAttendance.Checked, False)
            If ErrMsg <> "" Then
                DisplayMessageBox(ErrMsg)
            End If
            EmployeeCount += 1
        End While

        'close connection 
        eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.CloseCalculateEmployeeAttendanceConnection(ObjSharedOleDbConnection)

        EmployeeList.Clear() : EmployeeList = Nothing
        Try
            ' If the library never assigned SourceDataset it is still Nothing here, and the empty
            ' Catch absorbs the resulting exception so the method still ends normally.
            SourceDataset.Clear()
            SourceDataset.Dispose()
            SourceDataset = Nothing
        Catch ex As Exception
        Finally
        End Try

    End Sub
    ''' <summary>
    ''' Builds a shift clause from the selected shift list items, for example items 3 and 7 give
    ''' "3,7," which is trimmed to " ShiftId In(3,7) and". Rows is the ListBox's visible-row
    ''' setting, not its item count. A checked shift filter with nothing selected shows a message
    ''' and returns False.
    ''' </summary>
    Private Function GetFilterExpressionForAttendenceLogs(ByRef FilterExpression As String) As Boolean
        FilterExpression = ""

        If chk_FilterShift.Checked Then
            If Lst_FilterShift.Rows <> 0 Then
                Dim FilterKeyId As String = ""
                Dim NoOfKeyItem As Integer = 0
                For Each lstItem As ListItem In Lst_FilterShift.Items
                    If lstItem.Selected = True Then
                        FilterKeyId &= lstItem.Value & ","

                    End If
                Next
                If FilterKeyId <> "" Then
                    FilterKeyId = FilterKeyId.Substring(0, FilterKeyId.Length - 1)
                    FilterExpression &= " ShiftId In(" & FilterKeyId & ") and"
                Else
                    DisplayMessageBox("Please select Atleast One Shift.")
                    Return False
                End If
            Else
                DisplayMessageBox("Please select Atleast One Shift.")

                Return False
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Builds a DataTable-style filter from the employee, company and department options. Each
    ''' clause ends in " and ", and the fixed " EmployeeId&gt;0" closes the chain, so with no filter
    ''' checked the result is just " EmployeeId&gt;0". A True return always means the expression is
    ''' complete, and a False return means a message has already been shown.
    ''' </summary>
    Private Function GetFilterExpressionForEmployeeArrayList(ByRef FilterExpression As String) As Boolean
        FilterExpression = ""

        If chk_FilterEmployee.Checked Then
            If chk_Exact.Checked Then
                If txt_EmployeeCode.Text <> "" Then
                    ' Single quotes are doubled so a value like E'1 becomes the literal 'E''1'
                    ' inside the expression. With exact matching, code E'1 gives "
                    ' EmployeeCode='E''1' and  EmployeeId>0".
                    FilterExpression = FilterExpression & " EmployeeCode='" & txt_EmployeeCode.Text.Replace("'", "''") & "' and "
                End If

                If txt_EmployeeName.Text <> "" Then
                    FilterExpression = FilterExpression & " EmployeeName='" & txt_EmployeeName.Text.Replace("'", "''") & "' and "
                End If
            Else
                If txt_EmployeeCode.Text <> "" Then
                    ' Without exact matching, the code and name become contains-matches through
                    ' Like with % on both sides.
                    FilterExpression = FilterExpression & " EmployeeCode Like '%" & txt_EmployeeCode.Text.Replace("'", "''") & "%' and "
                End If
                If txt_EmployeeName.Text <> "" Then
                    FilterExpression = FilterExpression & " EmployeeName Like '%" & txt_EmployeeName.Text.Replace("'", "''") & "%' and "
                End If
            End If

            ' An entry of "All" in the designation list adds no clause. Any other selection is
            ' matched as a contains-match on Designation.
            If drp_EmployeeDesignation.SelectedItem IsNot Nothing Then
                If drp_EmployeeDesignation.SelectedItem.Value <> "All" Then
                    FilterExpression = FilterExpression & " Designation Like '%" & drp_EmployeeDesignation.Text.Replace("'", "''") & "%' and "
                End If
            End If

            If drp_EmployeeLocation.SelectedItem IsNot Nothing Then
                If drp_EmployeeLocation.SelectedValue <> "All" Then
                    FilterExpression = FilterExpression & " Location Like '%" & drp_EmployeeLocation.Text.Replace("'", "''") & "%' and "
                End If
            End If

            If drp_EmployeeType.SelectedItem IsNot Nothing Then
                If drp_EmployeeType.SelectedItem.Value <> "All" Then
                    FilterExpression = FilterExpression & " EmployementType Like '%" & drp_EmployeeType.Text.Replace("'", "''") & "%' and "
                End If
            End If

            ' Category "0" is the "All" entry that LoadCategory inserts with Id 0. Other ids are
            ' numeric and are written unquoted.
            If Not drp_EmployeeCategory.SelectedItem.Value = "0" Then
                FilterExpression = FilterExpression & " CategoryId=" & drp_EmployeeCategory.SelectedValue & " and "
            End If

        End If

        ' With Select All chosen, the company selection is ignored and no CompanyId clause is
        ' added. Otherwise at least one selected company is required, for example ids 2 and 5 give
        ' " CompanyId In(2,5) and ".
        If chk_FilterCompany.Checked Then
            If Lst_FilterCompany.Rows <> 0 Then
                Dim FilterKeyId As String = ""
                Dim NoOfKeyItem As Integer = 0
                For Each lstItem As ListItem In Lst_FilterCompany.Items
                    If lstItem.Selected = True Then
                        FilterKeyId &= lstItem.Value & ","

                    End If
                Next
                If rdo_SelectAllCompany.Checked = False Then
                    If FilterKeyId <> "" Then
                        FilterKeyId = FilterKeyId.Substring(0, FilterKeyId.Length - 1)
                        FilterExpression &= " CompanyId In(" & FilterKeyId & ") and "
                    Else
                        DisplayMessageBox("Please select Atleast One Company.")
                        Return False
                    End If
                End If

            Else
                DisplayMessageBox("Please select Atleast One Company.")

                Return False
            End If

        End If

        ' Departments follow the same rules as companies. Select All adds nothing, otherwise at
        ' least one selected department is required to build the DepartmentId In(...) clause.
        If chk_FilterDepartment.Checked Then
            If Lst_FilterDepartment.Rows <> 0 Then
                Dim FilterKeyId As String = ""
                For Each lstItem As ListItem In Lst_FilterDepartment.Items
                    If lstItem.Selected = True Then
                        FilterKeyId &= lstItem.Value & ","

                    End If
                Next
                If rdo_SelectAllDepartment.Checked = False Then
                    If FilterKeyId <> "" Then
                        FilterKeyId = FilterKeyId.Substring(0, FilterKeyId.Length - 1)
                        FilterExpression &= " DepartmentId In(" & FilterKeyId & ") and "
                    Else
                        DisplayMessageBox("Please select Atleast One Department.")

                        Return False
                    End If

                End If
            Else
                DisplayMessageBox("Please select Atleast One Department.")

                Return False
            End If

        End If
        FilterExpression &= " EmployeeId>0"
        Return True
    End Function
    ''' <summary>
    ''' Adds one header row for the RDLC: the from and to dates as "MMM dd yyyy", the print time,
    ''' and the logged-in user's login and role name. With ReportType "Basic Exit Report", the name
    ''' "Daily Attendance Report" becomes "Daily Attendance Report (Basic Exit Report)".
    ''' </summary>
    Private Sub GetReportDetails(ByRef TargetDataset As AttendanceDetails, ByVal FromDate As String, ByVal ToDate As String, ByVal ReportName As String)
        Dim ObjRow As DataRow

        ' Table setup happens only while ReportDetails has no columns. A typed dataset that
        ' already defines the table is used as it stands.
        If TargetDataset.Tables("ReportDetails").Columns.Count = 0 Then
            Dim ObjDataTable As New DataTable
            ObjDataTable.Columns.Add("ReportName")
            ObjDataTable.Columns.Add("FromDate")
            ObjDataTable.Columns.Add("ToDate")
            ObjDataTable.Columns.Add("PrintDate")
            ObjDataTable.Columns.Add("UserName")
            ObjDataTable.Columns.Add("UserRole")
            ObjDataTable.TableName = "AttendanceDetails_ReportDetails"
            TargetDataset.Tables.Add("ReportDetails")
        End If
        ObjRow = TargetDataset.Tables("ReportDetails").NewRow

        ObjRow("FromDate") = CDate(FromDate).ToString("MMM dd yyyy")
        ObjRow("ToDate") = CDate(ToDate).ToString("MMM dd yyyy")
        If ReportType = "" Then
            ObjRow("ReportName") = ReportName
        Else
            ObjRow("ReportName") = ReportName & " (" & ReportType & ")"
        End If
        ObjRow("PrintDate") = Now.ToString("MMM dd yyyy HH:mm")
        ObjRow("UserName") = DirectCast(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
        ObjRow("UserRole") = DirectCast(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).RoleName
        TargetDataset.Tables("ReportDetails").Rows.Add(ObjRow)
    End Sub
    ''' <summary>
    ''' Loads the log rows once, then fills TargetDataset employee by employee with the routine
    ''' chosen by report type and viewer title. It then streams a CSV or configures ReportViewer1
    ''' with two data sources: the detail table and the ReportDetails header. The viewer is shown
    ''' only when the detail table has rows, and "No Record Exists." is shown otherwise.
    ''' </summary>
    Public Sub Generate_Daily_Attendence(ByVal FilterExpression As String, ByVal FromDate As String, ByVal ToDate As String, ByVal objEmployeeList As ArrayList)
        ' Becomes the ShowLogo report parameter, "Y" or "N", which is passed only for the Basic
        ' Exit Report.
        Dim CompanyLogo As String = "N"
        If chk_ShowCompanyLogo.Checked = True Then
            CompanyLogo = "Y"
        End If


        Dim ArrCount As Integer = 0
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim TargetDataset As New AttendanceDetails
        Dim ObjLogEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee

        ' Must be set before GetReportDetails runs, since that method appends this value to the
        ' report name.
        ReportType = drp_ReportType.SelectedItem.Text
        LoadReportData(FilterExpression, FromDate, ToDate, ObjSourceDataset)
        ' Only an empty table collection stops here. A table with zero rows still goes through the
        ' employee loop, and the empty case is caught later on the target table.
        If ObjSourceDataset.Tables.Count = 0 Then
            DisplayMessageBox("No Record Exists.")
            Exit Sub
        End If
        ' Every employee is processed against the same source dataset. The routines add rows to
        ' the shared TargetDataset, so the report lists employees in the order of objEmployeeList.
        Do While ArrCount < objEmployeeList.Count
            If ReportType = "IN/OUT Punch Report" Then
                Calculate_DailyINOUTPunch_Report(ObjSourceDataset, TargetDataset, CDate(FromDate), CDate(ToDate), CType(objEmployeeList(ArrCount), eTimeTrackLiteLibrary.Data.Master.Employee))
            ElseIf ReportProtoType.Title = "Last Day Status Report" Then
                Calculate_Last_DayStatus(ObjSourceDataset, TargetDataset, FromDate, ToDate, CType(objEmployeeList(ArrCount), eTimeTrackLiteLibrary.Data.Master.Employee), IsShortWorkedReport)
            Else
                Calculate_Daily_ExitAttendance(ObjSourceDataset, TargetDataset, FromDate, ToDate, CType(objEmployeeList(ArrCount), eTimeTrackLiteLibrary.Data.Master.Employee))
            End If

            ArrCount = ArrCount + 1
        Loop

        ' The CSV branch writes Tables(0) of the target dataset straight to the response and ends
        ' it, so no viewer setup happens for this type.
        If ReportType = "CSV Export" Then
            ExportToExcelDailyAttendance(TargetDataset.Tables(0))
        Else
            GetReportDetails(TargetDataset, FromDate, ToDate, "Daily Attendance Report")
            Dim rd As New ReportDataSource
            ' Data source names must match the dataset names inside the RDLC files. The punch and
            ' day-status reports bind LogRecords, and every other type binds AttendanceLog.
            If ReportType = "IN/OUT Punch Report" Or ReportType = "Last Day Status Report" Then
                rd.Name = "AttendanceDetails_LogRecords"
                rd.Value = TargetDataset.Tables("LogRecords")
            Else
                rd.Name = "AttendanceDetails_AttendanceLog"
                rd.Value = TargetDataset.Tables("AttendanceLog")
            End If


            Dim rdReport = New ReportDataSource()
            rdReport.Name = "AttendanceDetails_ReportDetails"
            rdReport.Value = TargetDataset.Tables("ReportDetails")

            ' Reset drops any report definition and data from a previous postback before local
            ' processing is configured. EnableExternalImages lets the RDLC load images referenced
            ' by path or URL.
            ReportViewer1.Reset()
            ReportViewer1.ProcessingMode = ProcessingMode.Local
            ReportViewer1.PageCountMode = PageCountMode.Estimate
            ReportViewer1.BackColor = Color.White
            ReportViewer1.LocalReport.EnableExternalImages = True

            ' Clearing first keeps data sources from piling up across repeated Generate clicks.
            ReportViewer1.LocalReport.DataSources.Clear()
            ReportViewer1.LocalReport.DataSources.Add(rd)
            ReportViewer1.LocalReport.DataSources.Add(rdReport)

            ' The viewer title set from the query string takes priority. After that, the report
            ' type picks the RDLC, and types with no matching branch keep the path cleared by
            ' Reset.
            If ReportProtoType.Title = "Employee Wise Attendance Report" Then
                ReportViewer1.LocalReport.ReportPath = "Reports/AttlogEmployeeWiseRecord.rdlc"
            ElseIf ReportType = "Basic Exit Report" Then
                ' RpGroupType comes from the group-order drop-down and ShowLogo from the logo
                ' check box. SetParameters follows ReportPath because the parameters are checked
                ' against the loaded definition.
                Dim rpGroupType As String = drp_GroupOrder.SelectedValue
                ReportViewer1.LocalReport.ReportPath = "Reports/DailyAttendance_BasicExitReport.rdlc"
                Dim reportParameterList As New List(Of ReportParameter)

                Dim reportParameterRpGroupType As New ReportParameter("RpGroupType", rpGroupType)
                reportParameterList.Add(reportParameterRpGroupType)
                Dim reportParameterShowLogo As ReportParameter = New ReportParameter("ShowLogo", CompanyLogo)
                reportParameterList.Add(reportParameterShowLogo)
                ReportViewer1.LocalReport.SetParameters(reportParameterList)
            ElseIf ReportType = "Summary Report" Then
                ReportViewer1.LocalReport.ReportPath = "Reports/DailyAttendance_SummaryReport.rdlc"
            ElseIf ReportType = "Detailed Report" Then
                ' The detailed report takes only the grouping parameter and no logo parameter.
                ReportViewer1.LocalReport.ReportPath = "Reports/DailyAttendance_DetailedReport.rdlc"
                Dim rpGroupType As String = drp_GroupOrder.SelectedValue
                Dim reportParameterList As New List(Of ReportParameter)

                Dim reportParameterRpGroupType As New ReportParameter("RpGroupType", rpGroupType)
                reportParameterList.Add(reportParameterRpGroupType)
                ReportViewer1.LocalReport.SetParameters(reportParameterList)
            ElseIf ReportType = "In Out Duration Report" Then
                ReportViewer1.LocalReport.ReportPath = "Reports/EmployeeInoutTimeinHrsReport.rdlc"
            ElseIf ReportType = "IN/OUT Punch Report" Then
                ReportViewer1.LocalReport.ReportPath = "Reports/DailyAttendance_InOutPunchReport.rdlc"
            ElseIf ReportProtoType.Title = "Last Day Status Report" Then
                ReportViewer1.LocalReport.ReportPath = "Reports/DailyAttendanDayStatusReport.rdlc"
            ElseIf ReportType = "Detailed Summary Report" Then
                ReportViewer1.LocalReport.ReportPath = "Reports/DailyAttendance_DetailSummaryReport.rdlc"
            End If



            ' The data sources still hold the DataTable objects themselves, which Tables.Clear
            ' only detaches from their datasets. So both datasets can be released before
            ' GeneratePDFReport shows the viewer.
            If ReportType = "IN/OUT Punch Report" Or ReportType = "Last Day Status Report" Then
                If TargetDataset.Tables("LogRecords").Rows.Count > 0 Then
                    ObjSourceDataset.Tables.Clear()
                    ObjSourceDataset.Dispose()
                    ObjSourceDataset = Nothing

                    TargetDataset.Tables.Clear()
                    TargetDataset.Dispose()
                    TargetDataset = Nothing

                    GeneratePDFReport()
                Else
                    ObjSourceDataset.Tables.Clear()
                    ObjSourceDataset.Dispose()
                    ObjSourceDataset = Nothing

                    TargetDataset.Tables.Clear()
                    TargetDataset.Dispose()
                    TargetDataset = Nothing

                    DisplayMessageBox("No Record Exists.")
                    Exit Sub
                End If
            Else
                ' The row count is read before the datasets are released, because TargetDataset is
                ' Nothing afterwards.
                If TargetDataset.Tables("AttendanceLog").Rows.Count > 0 Then
                    ObjSourceDataset.Tables.Clear()
                    ObjSourceDataset.Dispose()
                    ObjSourceDataset = Nothing

                    TargetDataset.Tables.Clear()
                    TargetDataset.Dispose()
                    TargetDataset = Nothing

                    GeneratePDFReport()
                Else
                    ObjSourceDataset.Tables.Clear()
                    ObjSourceDataset.Dispose()
                    ObjSourceDataset = Nothing

                    TargetDataset.Tables.Clear()
                    TargetDataset.Dispose()
                    TargetDataset = Nothing

                    DisplayMessageBox("No Record Exists.")
                    Exit Sub
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' For each day in the range, writes one LogRecords row holding the employee's details, that
    ''' day's shift name and up to ten punch times in columns Log1 to Log10. Entries are parsed from
    ''' the comma-separated PunchRecords string, where an entry such as "09:05:in(1)" gives hour 09,
    ''' minute 05 and direction "in".
    ''' </summary>
    Public Sub Calculate_DailyINOUTPunch_Report(ByVal SourceDataset As DataSet, ByRef TargetDataset As AttendanceDetails, ByVal Fromdate As Date, ByVal ToDate As Date, ByVal ObjEmployee As eTimeTrackLiteLibrary.Data.Master.Employee)
        Dim dv As DataView
        Dim TempDate As Date
        If TargetDataset.Tables("LogRecords").Columns.Count = 0 Then
            Dim dtRecord As New DataTable
            dtRecord.Columns.Add("EmployeeCode")
            dtRecord.Columns.Add("EmployeeName")
            dtRecord.Columns.Add("Company")
            dtRecord.Columns.Add("Department")
            dtRecord.Columns.Add("EmployementType")
            dtRecord.Columns.Add("Category")
            dtRecord.Columns.Add("LogDate")
            dtRecord.Columns.Add("Direction")
            dtRecord.Columns.Add("DeviceName")
            dtRecord.Columns.Add("Date", GetType(DateTime))
            TargetDataset.Tables.Add("LogRecords")
        End If

        ' Narrows the source rows to this employee. An employee with no rows adds nothing for any
        ' day.
        dv = New DataView(SourceDataset.Tables(0), "EmployeeId=" & ObjEmployee.EmployeeId, "", DataViewRowState.CurrentRows)
        TempDate = CDate(Fromdate.ToString("yyyy-MM-dd"))


        If dv.Count > 0 Then

            Do While TempDate <= CDate(ToDate.ToString("yyyy-MM-dd"))


                ' Picks the attendance row for the current day by matching AttendanceDate at
                ' midnight.
                Dim dvCurrent As DataView = New DataView(dv.ToTable, "AttendanceDate =#" & TempDate.ToString("yyyy-MM-dd") & " 00:00# ", "", DataViewRowState.CurrentRows)


                Dim RowCount As Integer = 0

                Dim InRowData As DataRow
                InRowData = TargetDataset.Tables("LogRecords").NewRow
                InRowData("EmployeeCode") = ObjEmployee.EmployeeCode
                InRowData("EmployeeName") = ObjEmployee.EmployeeName
                InRowData("Department") = ObjEmployee.DepartmentSName
                InRowData("Category") = ObjEmployee.CategorySName
                InRowData("EmployementType") = ObjEmployee.EmployementType
                InRowData("Company") = ObjEmployee.CompanySName
                InRowData("Date") = TempDate.ToString("dd-MMMM-yyyy")
                Dim AttDate As Date
                ' RowCount is still 0 here, so the shift name and punch string come from the first
                ' attendance row of that day.
                InRowData("ShiftName") = dvCurrent.Item(RowCount).Item("ShiftSName")

                Dim PunchArray As String
                PunchArray = CStr(dvCurrent.Item(RowCount).Item("PunchRecords"))

                Dim arrPunch() As String = PunchArray.Split(CChar(","))

                Dim Direction As String = "in"
                Dim FirstDirection As String = "in"
                Dim Time As Date
                Dim FirstRecordDirection As String = ""
                Dim LogCount As Integer = 1

                ' The loop stops one element short of the end. A string that ends in a comma, such
                ' as "09:05:in(1),18:10:out(1),", splits into three parts and only the two punches
                ' are read.
                If arrPunch.Length > 1 Then
                    While arrPunch.Length > RowCount + 1
                        Dim TmpCount As Integer
                        TmpCount = RowCount + 1

                        ' Caps the output at ten columns. LogCount is at most 9 when writing, so
                        ' the highest column written is Log10.
                        If LogCount >= 10 Then
                            Exit While
                        End If


                        ' Only the hour and minute parts of the entry are used, attached to the
                        ' current day's date.
                        AttDate = CDate(TempDate.ToString("yyyy-MM-dd") & " " & arrPunch(RowCount).Split(CChar(":"))(0) & ":" & arrPunch(RowCount).Split(CChar(":"))(1))

                        If RowCount + 1 <> arrPunch.Length Then
                            ' Skips following punches that fall within MinDiffBetweenTwoPunch
                            ' minutes of the current one. With a setting of 5 and punches at
                            ' 09:00, 09:03 and 09:20, the 09:03 entry is passed over and the next
                            ' read starts at 09:20.
                            Do Until Not arrPunch.Length > TmpCount + 1
                                Dim TempAttDate As Date = CDate(TempDate.ToString("yyyy-MM-dd") & " " & arrPunch(TmpCount).Split(CChar(":"))(0) & ":" & arrPunch(TmpCount).Split(CChar(":"))(1))
                                If Math.Abs(DateDiff(DateInterval.Minute, AttDate, TempAttDate)) < CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).MinDiffBetweenTwoPunch Then
                                    TmpCount = TmpCount + 1
                                Else
                                    Exit Do
                                End If
                            Loop

                        End If


                        ' An entry with an empty direction takes the alternating direction,
                        ' starting with "in". An entry with an explicit direction sets the current
                        ' direction to that value.
                        If arrPunch(RowCount).Split(CChar(":"))(2).Split(CChar("("))(0) = "" Then
                            FirstRecordDirection = Direction
                            If Direction = "in" Then
                                Direction = "out"
                            Else
                                Direction = "in"
                            End If
                        Else
                            FirstRecordDirection = arrPunch(RowCount).Split(CChar(":"))(2).Split(CChar("("))(0)
                            Direction = FirstRecordDirection
                        End If

                        RowCount = TmpCount


                        ' "in" punches go to odd Log columns and "out" punches to even ones, and a
                        ' mismatch skips one column. A first punch marked "out" lands in Log2,
                        ' leaving Log1 blank, and LogCount moves to 3.
                        If FirstRecordDirection = "in" And LogCount Mod 2 = 1 Then
                            InRowData("Log" & LogCount) = AttDate.ToString("HH:mm")
                            LogCount += 1
                        ElseIf FirstRecordDirection = "out" And LogCount Mod 2 = 0 Then
                            InRowData("Log" & LogCount) = AttDate.ToString("HH:mm")
                            LogCount += 1
                        Else
                            InRowData("Log" & (LogCount + 1)) = AttDate.ToString("HH:mm")
                            LogCount += 2
                        End If


                    End While

                End If

                ' A row is added for every day even when no punches could be placed, so days with
                ' attendance rows appear with empty Log columns.
                TargetDataset.Tables("LogRecords").Rows.Add(InRowData)


                dvCurrent.Dispose()
                dvCurrent = Nothing

                TempDate = DateAdd(DateInterval.Day, 1, TempDate)
            Loop

        End If

        dv.Dispose()
        dv = Nothing

    End Sub
    ''' <summary>
    ''' For each day in the range, takes the first attendance row for the employee and writes two
    ''' LogRecords rows: an IN row with the in time and device and an OUT row with the out time and
    ''' device. An in or out time of 1900-01-01 00:00 marks a missing punch, and that row shows only
    ''' the date with no device.
    ''' </summary>
    Public Sub Calculate_Last_DayStatus(ByVal SourceDataset As DataSet, ByRef TargetDataset As AttendanceDetails, ByVal Fromdate As String, ByVal ToDate As String, ByVal ObjEmployee As eTimeTrackLiteLibrary.Data.Master.Employee, Optional ByVal IsShortWorkedReport As Boolean = False)
        Dim ArrCount As Integer = 0
        Dim Dateformateobj As New eTimeTrackLiteLibrary.Utilities.DateFormat

        Dim TempDate As Date
        TempDate = CDate(CDate(Fromdate).ToString("yyyy-MM-dd"))
        While TempDate <= CDate(CDate(ToDate).ToString("yyyy-MM-dd"))
            ' The date literal without a time matches AttendanceDate values stored at midnight of
            ' that day.
            Dim RowCollection As DataRow() = SourceDataset.Tables(0).Select("EmployeeId=" & ObjEmployee.EmployeeId & " and AttendanceDate=#" & TempDate.ToString("yyyy-MM-dd") & "#")

            If RowCollection.Length > 0 Then
                Dim ObjInRow, objOutRow As DataRow

                ObjInRow = TargetDataset.Tables("LogRecords").NewRow
                ObjInRow("EmployeeCode") = RowCollection(0)("EmployeeCode")
                ObjInRow("EmployeeCodeInDevice") = ObjEmployee.DeviceCode
                ObjInRow("EmployeeName") = RowCollection(0)("EmployeeName")
                ObjInRow("Department") = RowCollection(0)("DepartmentSName")
                ObjInRow("Company") = RowCollection(0)("CompanySName")
                ObjInRow("Date") = TempDate.ToString("dd-MM-yyyy")
                If CDate(RowCollection(0)("InTime")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                    ObjInRow("Logdate") = TempDate.ToString("dd-MM-yyyy")
                Else
                    ObjInRow("Logdate") = CDate(RowCollection(0)("InTime")).ToString("dd-MM-yyyy HH:mm")
                    ObjInRow("DeviceName") = RowCollection(0)("InDeviceId")
                End If
                ObjInRow("Direction") = "IN"
                TargetDataset.Tables("LogRecords").Rows.Add(ObjInRow)

                objOutRow = TargetDataset.Tables("LogRecords").NewRow
                objOutRow("EmployeeCode") = RowCollection(0)("EmployeeCode")
                objOutRow("EmployeeCodeInDevice") = ObjEmployee.DeviceCode
                objOutRow("EmployeeName") = RowCollection(0)("EmployeeName")
                objOutRow("Department") = RowCollection(0)("DepartmentSName")
                objOutRow("Company") = RowCollection(0)("CompanySName")
                objOutRow("Date") = TempDate.ToString("dd-MM-yyyy")
                If CDate(RowCollection(0)("OutTime")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                    objOutRow("Logdate") = TempDate.ToString("dd-MM-yyyy")
                Else
                    objOutRow("Logdate") = CDate(RowCollection(0)("OutTime")).ToString("dd-MM-yyyy HH:mm")
                    objOutRow("DeviceName") = RowCollection(0)("OutDeviceId")
                End If
                objOutRow("Direction") = "OUT"
                TargetDataset.Tables("LogRecords").Rows.Add(objOutRow)

                ' The consumed row is removed from the source table, so it cannot be matched again
                ' for this or any later employee in the same request.
                SourceDataset.Tables(0).Rows.Remove(RowCollection(0))
            End If

            RowCollection = Nothing
            TempDate = DateAdd(DateInterval.Day, 1, TempDate)
        End While

    End Sub
    ''' <summary>
    ''' Writes one AttendanceLog row per day from the employee's first attendance row of that day.
    ''' The row carries formatted in and out times, durations, status flags and shift times. When
    ''' the page field IsShortWorkedReport is True, the row is kept only if the scheduled hours
    ''' minus breaks exceed the worked duration.
    ''' </summary>
    Public Sub Calculate_Daily_Attendance(ByVal SourceDataset As DataSet, ByRef TargetDataset As AttendanceDetails, ByVal Fromdate As String, ByVal ToDate As String, ByVal ObjEmployee As eTimeTrackLiteLibrary.Data.Master.Employee)
        Dim ArrCount As Integer = 0
        Dim Dateformateobj As New eTimeTrackLiteLibrary.Utilities.DateFormat


        Dim TempDate As Date
        TempDate = CDate(CDate(Fromdate).ToString("yyyy-MM-dd"))

        ' An empty source table means there is nothing for any day, so the date loop is skipped.
        If SourceDataset.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        While TempDate <= CDate(CDate(ToDate).ToString("yyyy-MM-dd"))
            Dim RowCollection As DataRow() = SourceDataset.Tables(0).Select("EmployeeId=" & ObjEmployee.EmployeeId & " and AttendanceDate=#" & TempDate.ToString("yyyy-MM-dd") & "#")


            If RowCollection.Length > 0 Then
                Dim ObjRow As DataRow

                ObjRow = TargetDataset.Tables("AttendanceLog").NewRow
                ObjRow("EmployeeCode") = RowCollection(0)("EmployeeCode")
                ObjRow("Grade") = ObjEmployee.Grade
                ObjRow("Team") = ObjEmployee.Team
                ObjRow("Location") = ObjEmployee.Location
                ObjRow("EmployeeName") = RowCollection(0)("EmployeeName")
                ObjRow("Department") = RowCollection(0)("DepartmentSName")
                ObjRow("Designation") = RowCollection(0)("Designation")
                ObjRow("Category") = RowCollection(0)("CategorySName")
                ObjRow("EmployementType") = RowCollection(0)("EmployementType")
                ObjRow("Company") = RowCollection(0)("CompanySName")
                ObjRow("AttendanceDate") = CDate(RowCollection(0)("AttendanceDate")).ToString("dd-MMM-yyyy")
                ObjRow("ShiftName") = RowCollection(0)("ShiftSName")
                ObjRow("ShiftBeginTime") = RowCollection(0)("BeginTime")
                ObjRow("ShiftEndTime") = RowCollection(0)("EndTime")
                ObjRow("Grade") = ObjEmployee.Grade
                ObjRow("Team") = ObjEmployee.Team

                ' An in or out time of 1900-01-01 00:00 marks a missing punch. It is shown as an
                ' empty time, and no device is set for it.
                If CDate(RowCollection(0)("InTime")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                    ObjRow("InTime") = ""
                Else
                    ObjRow("InDevice") = RowCollection(0)("InDeviceId")
                    ObjRow("InTime") = CDate(RowCollection(0)("InTime")).ToString("HH:mm:ss")
                End If
                If CDate(RowCollection(0)("OutTime")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                    ObjRow("OutTime") = ""
                Else
                    ObjRow("OutDevice") = RowCollection(0)("OutDeviceId")
                    ObjRow("OutTime") = CDate(RowCollection(0)("OutTime")).ToString("HH:mm:ss")
                End If

                ' Duration1 keeps the raw minute sum while the other fields are formatted text.
                ' Duration 480 with Overtime 30 gives Duration1 510, and Total is the formatted
                ' form of the same 510.
                ObjRow("Duration") = Dateformateobj.ConvertMinuteToProperFormat(CInt(RowCollection(0)("Duration")))
                ObjRow("Duration1") = CInt(RowCollection(0)("Duration")) + CInt(RowCollection(0)("Overtime"))
                ObjRow("LateBy") = Dateformateobj.ConvertMinuteToProperFormat(CInt(RowCollection(0)("LateBy")))
                ObjRow("EarlyBy") = Dateformateobj.ConvertMinuteToProperFormat(CInt(RowCollection(0)("EarlyBy")))

                ' A missed out punch adds " (No OutPunch)" to the status and blanks OutTime, even
                ' when an out time was set just above.
                If CBool(RowCollection(0)("MissedOutPunch")) = True Then
                    ObjRow("Status") = RowCollection(0)("Status") & " (No OutPunch)"
                    ObjRow("OutTime") = ""
                Else
                    ObjRow("Status") = RowCollection(0)("Status")
                End If
                ObjRow("PunchRecords") = RowCollection(0)("PunchRecords")
                ObjRow("Overtime") = Dateformateobj.ConvertMinuteToProperFormat(CInt(RowCollection(0)("Overtime")))
                ObjRow("Present") = RowCollection(0)("Present")
                ObjRow("Absent") = RowCollection(0)("Absent")
                ObjRow("Holiday") = RowCollection(0)("Holiday")
                ObjRow("WeeklyOff") = RowCollection(0)("WeeklyOff")
                ObjRow("LeaveDuration") = RowCollection(0)("LeaveDuration")
                ObjRow("PunchRecords") = RowCollection(0)("PunchRecords")
                ObjRow("Total") = Dateformateobj.ConvertMinuteToProperFormat((CInt(RowCollection(0)("Overtime")) + CInt(RowCollection(0)("Duration"))))

                Dim ExtraTime As Integer = 0
                Dim TotalExtraTime As Integer = 0

                ' ExtraTime is the span between in and out minus duration and overtime, which is
                ' time spent outside work. TotalExtraTime is the span minus that, so it equals
                ' duration plus overtime. In 09:00 and out 18:00 give a span of 540; with Duration
                ' 480 and Overtime 0, ExtraTime is 60 and TotalExtraTime is 480.
                ExtraTime = CInt(Math.Abs(DateDiff(DateInterval.Minute, CDate(RowCollection(0)("OutTime")), CDate(RowCollection(0)("InTime")))) - RowCollection(0)("Duration") - RowCollection(0)("Overtime"))
                TotalExtraTime = CInt(Math.Abs(DateDiff(DateInterval.Minute, CDate(RowCollection(0)("OutTime")), CDate(RowCollection(0)("InTime")))) - ExtraTime)

                ObjRow("OutDuration") = Dateformateobj.ConvertMinuteToProperFormat(ExtraTime)
                ObjRow("InDuration") = Dateformateobj.ConvertMinuteToProperFormat(TotalExtraTime)

                ' A DBNull flag is written back into the source row as False before it is read
                ' with CBool.
                If IsDBNull(RowCollection(0)("IsPartialDayApplicable")) Then
                    RowCollection(0)("IsPartialDayApplicable") = False
                End If
                If CBool(RowCollection(0)("IsPartialDayApplicable")) Then
                    ' PartialDay is compared with the numeric DayOfWeek, where Sunday is 0. On the
                    ' matching weekday the partial-day begin and end times replace the normal
                    ' shift times.
                    If TempDate.DayOfWeek = CInt(RowCollection(0)("PartialDay")) Then
                        ObjRow("ShiftBeginTime") = RowCollection(0)("PartialDayBeginTime")
                        ObjRow("ShiftEndTime") = RowCollection(0)("PartialDayEndTime")
                    End If
                End If

                ' Both shift times are placed on today's date, since only the time of day matters.
                ' A begin later than the end means an overnight shift, so the end is moved a day
                ' ahead; 22:00 to 06:00 then spans 480 minutes.
                Dim ShiftInTime As DateTime = CDate(Now.ToString("yyyy-MM-dd") & " " & ObjRow("ShiftBeginTime"))
                Dim ShiftOutTime As DateTime = CDate(Now.ToString("yyyy-MM-dd") & " " & ObjRow("ShiftEndTime"))

                If ShiftInTime > ShiftOutTime Then
                    ShiftOutTime = DateAdd(DateInterval.Day, 1, ShiftOutTime)
                End If

                ' The short-worked limit is the scheduled span minus both break durations. A
                ' 540-minute shift with two 30-minute breaks gives 480, so a day with Duration 450
                ' is kept and a day with 480 is not.
                If IsShortWorkedReport Then
                    Dim ShortWorked As Integer
                    ShortWorked = CInt(Math.Abs(DateDiff(DateInterval.Minute, ShiftInTime, ShiftOutTime)) - CInt(RowCollection(0)("Break1Duration")) - CInt(RowCollection(0)("Break2Duration")))
                    If ShortWorked > CInt(RowCollection(0)("Duration")) Then
                        TargetDataset.Tables("AttendanceLog").Rows.Add(ObjRow)
                    End If
                Else
                    TargetDataset.Tables("AttendanceLog").Rows.Add(ObjRow)
                End If

                SourceDataset.Tables(0).Rows.Remove(RowCollection(0))
            End If

            RowCollection = Nothing
            TempDate = DateAdd(DateInterval.Day, 1, TempDate)
        End While

    End Sub
    ''' <summary>
    ''' Shows any non-empty message in lblStatus with a bold "Error:" prefix. An empty message
    ''' clears the label.
    ''' </summary>
    Public Sub DisplayMessageBox(ByVal message As String)

        If message <> "" Then
            lblStatus.Text = "<b>Error:</b>" & message
        Else
            lblStatus.Text = message.ToString()
        End If
    End Sub
    ''' <summary>
    ''' Only toggles visibility. The report itself was already configured on ReportViewer1 by
    ''' Generate_Daily_Attendence.
    ''' </summary>
    Private Sub GeneratePDFReport()

        tblReport.Visible = True
        ReportProtoType.VisibleOnLoad = False
        ReportViewer1.Visible = True

    End Sub

    Private Sub GenerateImageReport()

        tblReport.Visible = True
        ReportProtoType.VisibleOnLoad = False
        ReportViewer1.Visible = True

    End Sub
    ''' <summary>
    ''' Both calendar loaders hand their three drop-downs to LoadCalender, which fills the year,
    ''' month and day items.
    ''' </summary>
    Private Sub LoadDateInToDateDrp()
        LoadCalender(Drp_ToDateYYYY, Drp_ToDateMM, Drp_ToDateDD)
    End Sub
    Private Sub LoadDateInFromDateDrp()
        LoadCalender(Drp_FromDateYYYY, Drp_FromDateMM, Drp_FromDateDD)
    End Sub
    ''' <summary>
    ''' Each added item also becomes the selected one, so the last entry ends up selected.
    ''' DataSource is assigned without a DataBind call here, so the visible items are the ones added
    ''' with Items.Add.
    ''' </summary>
    Private Sub LoadReportType()
        Dim Counter As Integer = 0
        Dim ReportList() As String = {"Basic Exit Report"}
        While Counter < ReportList.Length
            drp_ReportType.Items.Add(ReportList(Counter))
            drp_ReportType.Text = ReportList(Counter)
            drp_ReportType.SelectedValue = ReportList(Counter)
            Counter += 1
        End While

        drp_ReportType.DataSource = ReportList

    End Sub
    Private Sub LoadSelectStatus()
    End Sub

    ''' <summary>
    ''' Departments are bound with Id as the value and Name as the text. The department filter uses
    ''' those ids in its DepartmentId In(...) clause, and a library error leaves the list empty.
    ''' </summary>
    Private Sub LoadDepartment()
        Dim DepartmentList As New ArrayList

        eTimeTrackLiteLibrary.Manage.DepartmentManagement.GetDepartmentNamesList(DepartmentList, objError)
        If objError.Message <> "" Then
        ElseIf DepartmentList.Count > 0 Then
            Lst_FilterDepartment.DataSource = DepartmentList
            Lst_FilterDepartment.DataValueField = "Id"
            Lst_FilterDepartment.DataTextField = "Name"
            Lst_FilterDepartment.DataBind()
        End If
        DepartmentList.Clear() : DepartmentList = Nothing
    End Sub
    ''' <summary>
    ''' Only companies allowed by the user's AccessInvisible setting and CompanyIdList are fetched.
    ''' Their ids feed the CompanyId In(...) clause.
    ''' </summary>
    Private Sub LoadCompany()
        Dim CompanyList As New ArrayList

        eTimeTrackLiteLibrary.Manage.CompanyManagement.GetCompanyNamesList(CompanyList, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, objError)
        If objError.Message <> "" Then
        ElseIf CompanyList.Count > 0 Then
            Lst_FilterCompany.DataSource = CompanyList
            Lst_FilterCompany.DataValueField = "Id"
            Lst_FilterCompany.DataTextField = "Name"
            Lst_FilterCompany.DataBind()
        End If
        CompanyList.Clear() : CompanyList = Nothing
    End Sub
    ''' <summary>
    ''' An "All" entry with Id 0 is put in the list before the library fills it. The employee filter
    ''' treats category value "0" as no category filter.
    ''' </summary>
    Private Sub LoadCategory()
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ObjCategoryList As New ArrayList
        Dim obj As New eTimeTrackLiteLibrary.Data.Common.RecordList
        obj.Id = 0
        obj.Name = "All"
        ObjCategoryList.Add(obj)

        eTimeTrackLiteLibrary.Manage.CategoryManagement.GetCategoryNamesList(ObjCategoryList, objError)
        If objError.Message <> "" Then
        ElseIf ObjCategoryList.Count > 0 Then
            drp_EmployeeCategory.DataSource = ObjCategoryList
            drp_EmployeeCategory.DataValueField = "Id"
            drp_EmployeeCategory.DataTextField = "Name"
            drp_EmployeeCategory.DataBind()
        End If
        ObjCategoryList.Clear() : ObjCategoryList = Nothing
        obj = Nothing

    End Sub
    ''' <summary>
    ''' Fills the employment-type drop-down with "All" followed by each type string from the
    ''' library. "All" is the value the employee filter skips.
    ''' </summary>
    Private Sub LoadEmployeeType()
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim a_employeementtype As ArrayList
        a_employeementtype = New ArrayList
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeementTypeFromEmployee(a_employeementtype, objError)

        Dim str_employeementtype As String
        If objError.Message = "" Then

            If a_employeementtype.Count > 0 Then
                drp_EmployeeDesignation.DataSource = a_employeementtype

                drp_EmployeeType.Items.Add("All")
                For Each str_employeementtype In a_employeementtype
                    drp_EmployeeType.Items.Add(str_employeementtype)
                Next str_employeementtype
            End If
        End If
        a_employeementtype.Clear() : a_employeementtype = Nothing
    End Sub
    Private Sub LoadShift()

        Dim ShiftList As ArrayList = New ArrayList
        Dim ShiftType As String = "Shift"

        eTimeTrackLiteLibrary.Manage.ShiftManagement.GetShiftNamesListByShiftType(ShiftType, ShiftList, objError)
        If objError.Message <> "" Then
        ElseIf ShiftList.Count > 0 Then
            Lst_FilterShift.DataSource = ShiftList
            Lst_FilterShift.DataValueField = "Id"
            Lst_FilterShift.DataTextField = "Name"
            Lst_FilterShift.DataBind()
        End If


        ShiftList.Clear() : ShiftList = Nothing

    End Sub
    ''' <summary>
    ''' Fills the designation drop-down with "All" followed by each designation string. Items are
    ''' added directly, and the DataSource assignment is not data-bound here.
    ''' </summary>
    Private Sub LoadDesignation()
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim a_Designation As ArrayList
        a_Designation = New ArrayList
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetDesignationFromEmployee(a_Designation, objError)

        'Designation
        Dim str_Designation As String
        If objError.Message = "" Then

            If a_Designation.Count > 0 Then
                drp_EmployeeDesignation.DataSource = a_Designation
                drp_EmployeeDesignation.Items.Add("All")
                For Each str_Designation In a_Designation
                    drp_EmployeeDesignation.Items.Add(str_Designation)
                Next str_Designation
            End If
        End If
        a_Designation.Clear() : a_Designation = Nothing
    End Sub
    ''' <summary>
    ''' Fills the location drop-down with "All" followed by each location string. The location
    ''' filter matches the chosen text with Like.
    ''' </summary>
    Private Sub LoadLocation()
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim a_Location As New ArrayList

        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetLocationFromEmployee(a_Location, objError)

        Dim str_Location As String
        If objError.Message <> "" Then
        ElseIf a_Location.Count > 0 Then
            drp_EmployeeLocation.DataSource = a_Location
            drp_EmployeeLocation.Items.Add("All")
            For Each str_Location In a_Location
                drp_EmployeeLocation.Items.Add(str_Location)
            Next str_Location
        End If

        a_Location.Clear() : a_Location = Nothing
    End Sub
    ''' <summary>
    ''' Writes the rows as comma-separated text: one header line, then one line per row ending with
    ''' CRLF. Commas inside values are replaced by spaces so columns cannot shift, for example
    ''' "Sales, East" becomes "Sales  East". AttendanceDate is parsed and rewritten as yyyy-MM-dd.
    ''' </summary>
    Public Sub ExportToExcelDailyAttendance(ByVal EmployeeDataTable As DataTable)
        Dim count As Integer
        Dim Daily As String = ""
        Daily = "Date, Employee Code ,Employee Name,Company ,Department,Category ,Degination,Grade ,Team, In Time ,Out Time ,"
        Daily += vbCrLf
        For count = 0 To EmployeeDataTable.Rows.Count - 1 Step 1
            Daily = Daily & CDate(EmployeeDataTable.Rows(count).Item("AttendanceDate")).ToString("yyyy-MM-dd").Replace(",", " ")
            Daily = Daily & "," & EmployeeDataTable.Rows(count).Item("EmployeeCode").ToString.Replace(",", " ")
            Daily = Daily & "," & EmployeeDataTable.Rows(count).Item("EmployeeName").ToString.Replace(",", " ")
            Daily = Daily & "," & EmployeeDataTable.Rows(count).Item("Company").ToString.Replace(",", " ")
            Daily = Daily & "," & EmployeeDataTable.Rows(count).Item("Department").ToString.Replace(",", " ")
            Daily = Daily & "," & EmployeeDataTable.Rows(count).Item("Category").ToString.Replace(",", " ")
            Daily = Daily & "," & EmployeeDataTable.Rows(count).Item("Designation").ToString.Replace(",", " ")
            Daily = Daily & "," & EmployeeDataTable.Rows(count).Item("Grade").ToString.Replace(",", " ")
            Daily = Daily & "," & EmployeeDataTable.Rows(count).Item("Team").ToString.Replace(",", " ")
            Daily = Daily & "," & EmployeeDataTable.Rows(count).Item("InTime").ToString.Replace(",", " ")
            Daily = Daily & "," & EmployeeDataTable.Rows(count).Item("OutTime").ToString.Replace(",", " ")
            Daily = Daily & vbCrLf
        Next count
        ' Sent as a downloadable attachment named DailyAttendanceLogsDetails.csv with an Excel
        ' content type, so the browser offers to save or open it.
        Response.AddHeader("Content-Disposition", "attachment; filename=DailyAttendanceLogsDetails.csv")
        Response.ContentType = "application/vnd.ms-excel"
        Response.Write(Daily)
        Response.Flush()
        ' Response.End stops the page here, so no report viewer output follows the CSV.
        Response.End()
    End Sub
    ''' <summary>
    ''' Builds the Basic Exit Report rows. For each day, the in time is the latest punch of that day
    ''' and the out time is the earliest punch of the next day, matched through the employee's
    ''' DeviceCode against UserId. On day D with punches 08:55 and 18:02 and a first punch at 08:50
    ''' on D+1, the row for D shows in 18:02 and out 08:50. A day is added only when either side has
    ''' a punch.
    ''' </summary>
    Public Sub Calculate_Daily_ExitAttendance(ByVal SourceDataset As DataSet, ByRef TargetDataset As AttendanceDetails, ByVal Fromdate As String, ByVal ToDate As String, ByVal ObjEmployee As eTimeTrackLiteLibrary.Data.Master.Employee)
        Dim ArrCount As Integer = 0
        Dim dv As DataView
        Dim Dateformateobj As New eTimeTrackLiteLibrary.Utilities.DateFormat


        Dim TempDate As Date
        TempDate = CDate(CDate(Fromdate).ToString("yyyy-MM-dd"))

        If SourceDataset.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        ' UserId is compared as a quoted string with the device code, not with EmployeeId as in
        ' the other routines.
        dv = New DataView(SourceDataset.Tables(0), "UserId='" & ObjEmployee.DeviceCode & "'", "", DataViewRowState.CurrentRows)
        If dv.Count <= 0 Then
            Exit Sub
        End If

        While TempDate <= CDate(CDate(ToDate).ToString("yyyy-MM-dd"))
            ' Both views copy the employee's rows and filter them without a sort, keeping the
            ' UserId and LogDate order set in LoadReportData. The in view covers the current day
            ' and the out view the next day, which is why the log query reaches one day past
            ' ToDate.
            Dim InDV As DataView = New DataView(dv.ToTable, "LogDate>=#" & TempDate.ToString("yyyy-MM-dd") & " 00:00# and LogDate<=#" & TempDate.ToString("yyyy-MM-dd") & " 23:59:59# ", "", DataViewRowState.CurrentRows)
            Dim OutDV As DataView = New DataView(dv.ToTable, "LogDate>=#" & TempDate.AddDays(1).ToString("yyyy-MM-dd") & " 00:00# and LogDate<=#" & TempDate.AddDays(1).ToString("yyyy-MM-dd") & " 23:59:59# ", "", DataViewRowState.CurrentRows)


            Dim ObjRow As DataRow

            ' Times and devices start as empty strings, so a day with only one side present shows
            ' blanks for the other.
            ObjRow = TargetDataset.Tables("AttendanceLog").NewRow
            ObjRow("AttendanceDate") = TempDate.ToString("dd-MMM-yyyy")
            ObjRow("InTime") = ""
            ObjRow("OutTime") = ""
            ObjRow("InDevice") = ""
            ObjRow("OutDevice") = ""

            Dim IsLogExists As Boolean = False

            If InDV.Count > 0 Then
                ObjRow("EmployeeCode") = InDV.Item(0).Item("EmployeeCode")
                ObjRow("Grade") = ObjEmployee.Grade
                ObjRow("Team") = ObjEmployee.Team
                ObjRow("Location") = ObjEmployee.Location
                ObjRow("EmployeeName") = InDV.Item(0).Item("EmployeeName")
                ObjRow("Department") = InDV.Item(0).Item("DepartmentSName")
                ObjRow("Designation") = InDV.Item(0).Item("Designation")
                ObjRow("Category") = InDV.Item(0).Item("CategorySName")
                ObjRow("EmployementType") = InDV.Item(0).Item("EmployementType")
                ObjRow("Company") = InDV.Item(0).Item("CompanySName")

                ObjRow("Grade") = ObjEmployee.Grade
                ObjRow("Team") = ObjEmployee.Team

                ' A non-null logo is stored as a Base64 string in CompanyLogo. A DBNull logo
                ' leaves the field empty.
                Dim Logo As Byte()
                ObjRow("CompanyLogo") = ""
                If Not IsDBNull(InDV.Item(0).Item("Logo")) Then
                    Logo = Nothing
                    Logo = CType(InDV.Item(0).Item("Logo"), Byte())

                    If Logo Is Nothing Then
                        ObjRow("CompanyLogo") = ""
                    Else
                        ObjRow("CompanyLogo") = Convert.ToBase64String(CType(InDV.Item(0).Item("Logo"), Byte()))
                    End If
                End If

                IsLogExists = True

                ' With one punch that punch is the in time; with several, the last in LogDate
                ' order is used. A 1900-01-01 00:00 value counts as no punch and leaves InTime
                ' empty.
                If InDV.Count = 1 Then
                    If CDate(InDV.Item(0).Item("LogDate")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                        ObjRow("InTime") = ""
                    Else
                        ObjRow("InDevice") = InDV.Item(0).Item("DeviceId")
                        ObjRow("InTime") = CDate(InDV.Item(0).Item("LogDate")).ToString("HH:mm:ss")
                    End If
                Else

                    If CDate(InDV.Item(InDV.Count - 1).Item("LogDate")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                        ObjRow("InTime") = ""
                    Else
                        ObjRow("InDevice") = InDV.Item(InDV.Count - 1).Item("DeviceId")
                        ObjRow("InTime") = CDate(InDV.Item(InDV.Count - 1).Item("LogDate")).ToString("HH:mm:ss")
                    End If
                End If
            End If

            ' The employee columns are written again from the next day's rows, so they are set
            ' even when the current day has no punch.
            If OutDV.Count > 0 Then
                IsLogExists = True

                ObjRow("EmployeeCode") = OutDV.Item(0).Item("EmployeeCode")
                ObjRow("Grade") = ObjEmployee.Grade
                ObjRow("Team") = ObjEmployee.Team
                ObjRow("Location") = ObjEmployee.Location
                ObjRow("EmployeeName") = OutDV.Item(0).Item("EmployeeName")
                ObjRow("Department") = OutDV.Item(0).Item("DepartmentSName")
                ObjRow("Designation") = OutDV.Item(0).Item("Designation")
                ObjRow("Category") = OutDV.Item(0).Item("CategorySName")
                ObjRow("EmployementType") = OutDV.Item(0).Item("EmployementType")
                ObjRow("Company") = OutDV.Item(0).Item("CompanySName")

                ObjRow("Grade") = ObjEmployee.Grade
                ObjRow("Team") = ObjEmployee.Team

                ' The earliest next-day punch becomes the out time unless it is the 1900-01-01
                ' 00:00 no-punch value.
                If CDate(OutDV.Item(0).Item("LogDate")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                    ObjRow("OutTime") = ""
                Else
                    ObjRow("OutDevice") = OutDV.Item(0).Item("DeviceId")
                    ObjRow("OutTime") = CDate(OutDV.Item(0).Item("LogDate")).ToString("HH:mm:ss")
                End If

            End If

            ' Days with no punch on the day itself or on the following day produce no row.
            If IsLogExists Then
                TargetDataset.Tables("AttendanceLog").Rows.Add(ObjRow)
            End If

            TempDate = DateAdd(DateInterval.Day, 1, TempDate)
        End While

    End Sub

    ''' <summary>
    ''' Disposes the page and the report viewer at the end of each request. Any exception during
    ''' disposal is caught and ignored so unloading always completes.
    ''' </summary>
    Protected Sub Page_Unload(sender As Object, e As EventArgs) Handles Me.Unload
        Try
            MyBase.Dispose()
            ReportViewer1.Dispose()
            MyBase.Dispose()
        Catch ex As Exception
        End Try
    End Sub
End Class
