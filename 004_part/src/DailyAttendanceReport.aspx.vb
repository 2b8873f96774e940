' Builds a daily attendance report page: the first load checks the session token, the licence
' limits and the GenerateReports permission, then fills the date pickers, the report-type list,
' the status list and the filter lists. Clicking generate validates the chosen dates and turns the
' filter controls into a filter string. It then fetches the matching employees, optionally
' recalculates their attendance, and loads the attendance rows for the date range. Each employee's
' rows are reshaped day by day by one of three builders into an AttendanceDetails dataset. That
' dataset is either streamed out as CSV or bound to a local ReportViewer with an RDLC file picked
' by report type. The fields ReportType, IsShortWorkedReport and ObjSourceDataset carry state
' between these steps within one request.
Imports eTimeTrackLiteLibrary
Imports System
Imports System.Data
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Linq
Imports System.Data.OleDb
Imports System.Collections.Generic
Imports Microsoft.Reporting.WebForms
Imports eTimeTrackLiteLibrary.Data
Imports System.Threading

Partial Class Reports_DailyAttendanceReport
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared error holder. DoReportProcess, LoadCategory and LoadLocation replace it with a fresh
    ''' instance; LoadDepartment, LoadCompany and LoadShift write into whatever instance is current.
    ''' </summary>
    Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
    ''' <summary>
    ''' Text of the selected report type, set in Generate_Daily_Attendence before any rows are
    ''' built; GetReportDetails appends it to the report title in brackets.
    ''' </summary>
    Dim ReportType As String
    ''' <summary>
    ''' Set to True by GetFilterExpressionForAttendenceLogs when "Short Worked" is among the
    ''' selected statuses, and read by Calculate_Daily_Attendance to keep only short days;
    ''' DoReportProcess resets it to False at the start of every run.
    ''' </summary>
    Dim IsShortWorkedReport As Boolean = False
    ''' <summary>
    ''' Receives the attendance rows from LoadReportData; the row builders remove each row they
    ''' consume, so the table shrinks as employees are processed.
    ''' </summary>
    Dim ObjSourceDataset As New DataSet

#Region " Page Evants "

    ''' <summary>
    ''' Page_Load Event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Requests to any path without "Default" in it must arrive with a referrer; the last
        ' segment of the referring URL is taken, and an empty result sends the user to the logout
        ' page.
        If Not Request.FilePath.Contains("Default") Then
            Dim referrer As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                referrer = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If referrer = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' The AuthToken value kept in session must exist and equal the AuthToken cookie; a
        ' mismatch or either one missing ends the visit at the logout page.
        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginUser") Is Nothing Then
            ' With no logged-in user, a script is written that sends the parent window to the
            ' login page, so the rest of the setup is skipped.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            If Not Page.IsPostBack Then
                ' The report area and format row stay hidden until a report has been generated;
                ' GeneratePDFReport makes the report table visible again.
                tblReport.Visible = False
                trReportFormat.Visible = False
                ' Licence and permission checks run before any list is filled, so a redirect
                ' happens before any lookup data is loaded.
                CheckLicenseKeyLimit()
                CheckPermission()
                LoadDateInFromDateDrp()
                LoadDateInToDateDrp()
                LoadReportType()
                ' LoadReportType leaves the last added entry selected, so the default is reset
                ' here to the basic report.
                drp_ReportType.Text = "Basic Report"
                LoadSelectStatus()
                LoadCompany()
                LoadDepartment()
                LoadCategory()
                LoadEmployeeType()
                LoadShift()
                LoadDesignation()
                LoadLocation()
                ' Both date ranges start on today's date; LoadCalender must have filled the day,
                ' month and year lists first, or these values would not match any item.
                Drp_FromDateDD.SelectedValue = Now.Date.Day
                Drp_FromDateMM.SelectedValue = Now.Date.Month
                Drp_FromDateYYYY.SelectedValue = Now.Date.Year
                Drp_ToDateDD.SelectedValue = Now.Date.Day
                Drp_ToDateMM.SelectedValue = Now.Date.Month
                Drp_ToDateYYYY.SelectedValue = Now.Date.Year
                ' The Id query value chooses a fixed report variant: Id 1 renames the page to the
                ' employee-wise report and locks the type list, and Generate_Daily_Attendence
                ' later picks its RDLC from this title.
                Dim ReportProtoTypeId As String = Request.QueryString("Id")
                Select Case ReportProtoTypeId
                    Case 1
                        ReportProtoType.Title = "Employee Wise Attendance Report"
                        drp_ReportType.Enabled = False
                End Select
            End If
        End If
    End Sub

#End Region

#Region " Check Permission And License Key "

    ''' <summary>
    ''' CheckLicenseKeyLimit()
    ''' </summary>
    ''' <remarks></remarks>
    Sub CheckLicenseKeyLimit()
        ' Current employee and device counts are read from the library and compared with the
        ' licence held in the session's MasterSettings.
        Dim Lemployees As Integer = 0
        Dim Ldevices As Integer = 0
        Dim objmasterError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Call eTimeTrackLiteLibrary.Manage.EmployeeManagement.getEmployeeAndDeviceCount(Lemployees, Ldevices, objmasterError)
        ' Neither valid nor trial: the page is blocked when the stored expiry date is before today
        ' or the counts exceed 5 devices or 200 employees. The yyyy-MM-dd strings compare in date
        ' order, e.g. "2024-01-09" < "2024-01-10".
        If ((CType(Session("MasterSettings"), Admin.MasterSettings).IsValidLicense = False) And (CType(Session("MasterSettings"), Admin.MasterSettings).IsTrialLicense = False)) Then
            Dim ExpiryDate As Date = CType(Session("MasterSettings"), Admin.MasterSettings).ExpiryDate
            If (ExpiryDate.ToString("yyyy-MM-dd") < Now.ToString("yyyy-MM-dd") Or Ldevices > 5 Or Lemployees > 200) Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf ((CType(Session("MasterSettings"), Admin.MasterSettings).IsValidLicense = False) And (CType(Session("MasterSettings"), Admin.MasterSettings).IsTrialLicense = True)) Then
            ' Trial licence: the date is not checked, only the same 5-device and 200-employee
            ' limits, so 3 devices with 250 employees is redirected.
            If (Ldevices > 5 Or Lemployees > 200) Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf Ldevices < 990 AndAlso (Ldevices > CType(Session("MasterSettings"), Admin.MasterSettings).LDevices Or Lemployees > CType(Session("MasterSettings"), Admin.MasterSettings).LEmployees) Then
            Response.Redirect("~/LicenseKeyViolation.aspx")
        End If
    End Sub

    ''' <summary>
    ''' Checkpermission()
    ''' </summary>
    ''' <remarks></remarks>
    Sub CheckPermission()
        ' Users whose permission list lacks "GenerateReports" are sent to the permissions page
        ' instead of seeing the report form.
        If CType(Session("LoginUser"), Admin.User).PermissionNameList.Contains("GenerateReports") = False Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub

#End Region

#Region " Button Events "

    ''' <summary>
    ''' btn_GenerateReportClick Event
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub btn_GenerateReport_Click(sender As Object, e As EventArgs) Handles btn_GenerateReport.Click
        ' Blocks the request thread for two seconds before the report work starts.
        Thread.Sleep(2000)
        DoReportProcess()
    End Sub

#End Region

#Region " Main Report Generation "

    ''' <summary>
    ''' DoReportProcess
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DoReportProcess()
        ' The flag is cleared first; only the status filter built later in this run may set it
        ' again.
        IsShortWorkedReport = False
        Dim FilterExpression As String = ""
        Dim FilterExpressionAttandenceLogs As String = ""
        Dim FromDate As String
        Dim ToDate As String
        Dim objEmployeeList As New System.Collections.ArrayList
        Dim objEmployeeCodeList As New ArrayList
        Dim ConvFromDate As String
        Dim ConvToDate As String
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' These Text-based strings are overwritten further down before use; validation and the
        ' date range rely on the selected Values.
        FromDate = Drp_FromDateYYYY.SelectedItem.Text & "-" & Drp_FromDateMM.SelectedItem.Text & "-" & Drp_FromDateDD.SelectedItem.Text
        ToDate = Drp_ToDateYYYY.SelectedItem.Text & "-" & Drp_ToDateMM.SelectedItem.Text & "-" & Drp_ToDateDD.SelectedItem.Text
        ConvFromDate = Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value
        ConvToDate = Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value
        ' Each date is checked on its own first, so a day that does not exist in the chosen month
        ' is rejected before CDate is tried on it.
        If eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(ConvFromDate) = False Then
            DisplayMessageBox("Invalid From Date.")
            Exit Sub
        End If
        If eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(ConvToDate) = False Then
            DisplayMessageBox("Invalid To Date.")
            Exit Sub
        End If
        ' Equal dates are allowed; only a start after the end is rejected.
        If CDate(ConvFromDate) > CDate(ConvToDate) Then
            DisplayMessageBox("To Date  must be Greater than From Date.")
            Exit Sub
        End If
        FromDate = Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value
        ' The range covers whole days, from midnight on the first day to 23:59:59 on the last,
        ' e.g. "2024-03-01 00:00:00" to "2024-03-05 23:59:59".
        FromDate = CDate(FromDate).ToString("yyyy-MM-dd") + " 00:00:00"
        ToDate = Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value
        ToDate = CDate(ToDate).ToString("yyyy-MM-dd") + " 23:59:59"
        ' The values are wrapped in '#' delimiters, the date-literal form used in the filter
        ' strings built later.
        FromDate = "#" + FromDate + "#"
        ToDate = "#" + ToDate + "#"
        ' The employee filter is built first; a False result means a message has already been
        ' shown, so the run stops.
        If GetFilterExpressionForEmployeeArrayList(FilterExpression) = True Then
            ' Employees are limited to the companies and invisible-record access of the logged-in
            ' user as well as the filter string.
            Call eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeDetailsInArraylist(CType(Session("LoginUser"), Admin.User).CompanyIdList, CType(Session("LoginUser"), Admin.User).AccessInvisible, FilterExpression, objEmployeeList, objError, Nothing)
            If objError.Message = "" Then
                If objEmployeeList.Count <= 0 Then
                    DisplayMessageBox("No Record Found")
                    Exit Sub
                Else
                    If objError.Message <> "" Then
                        Exit Sub
                    Else
                        ' Recalculation uses only the employee filter, before the shift and status
                        ' clauses are added, so every matching employee is recalculated whatever
                        ' statuses are chosen.
                        If chk_RecalculateAttendance.Checked = True Then
                            calculateAttendance(CDate(FromDate), CDate(ToDate), FilterExpression)
                        End If
                        If GetFilterExpressionForAttendenceLogs(FilterExpressionAttandenceLogs) = True Then
                            ' The attendance clauses each end in "and", so prefixing them keeps
                            ' the expression valid, e.g. " ShiftId In(3) and" + "
                            ' EmployeeCode='E1' and  EmployeeId>0".
                            FilterExpression = FilterExpressionAttandenceLogs + FilterExpression
                        Else
                            Exit Sub
                        End If

                    End If
                End If
            Else
                DisplayMessageBox(objError.Message)
                Exit Sub
            End If
        Else
            Exit Sub
        End If
        ' The employee list drives the per-employee loop, while the combined filter selects the
        ' attendance rows.
        Call Generate_Daily_Attendence(FilterExpression, FromDate, ToDate, objEmployeeList)
        objEmployeeList.Clear()
        objEmployeeList = Nothing
        objEmployeeCodeList.Clear()
        objEmployeeCodeList = Nothing
    End Sub

    ''' <summary>
    ''' LoadReportData
    ''' </summary>
    ''' <param name="FilterExpression"></param>
    ''' <param name="FromDate"></param>
    ''' <param name="ToDate"></param>
    ''' <param name="ObjSourceDataset"></param>
    ''' <remarks></remarks>
    Private Sub LoadReportData(ByVal FilterExpression As String, ByVal FromDate As String, ByVal ToDate As String, ByRef ObjSourceDataset As DataSet)
        ' Adds the date range on AttendanceDate using only the date part of each bound, so the
        ' time parts added in DoReportProcess do not narrow the last day.
        FilterExpression = FilterExpression & " and AttendanceDate >= #" & CDate(FromDate).ToString("yyyy-MM-dd") & "# and AttendanceDate <= #" & CDate(ToDate).ToString("yyyy-MM-dd") & "#"
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' The dataset parameter is ByRef and shares the name of the page field; the caller passes
        ' that field, so the loaded rows land there.
        Call eTimeTrackLiteLibrary.Manage.ReportManagement.LoadReportData(FilterExpression, objError, ObjSourceDataset)
        ' On failure the message is shown; the caller then sees no tables and stops with its own
        ' message.
        If objError.Message <> "" Then
            DisplayMessageBox(objError.Message)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Recalculates attendance of the filtered employees
    ''' </summary>
    ''' <param name="FromDate"></param>
    ''' <param name="Todate"></param>
    ''' <param name="FilterExpression"></param>
    ''' <remarks></remarks>
    Private Sub calculateAttendance(ByVal FromDate As DateTime, ByVal Todate As DateTime, ByVal FilterExpression As String)
        ' Ids are fetched in ascending order for the same employee filter used to pick the
        ' report's employees.
        Dim EmployeeIdList As New ArrayList
        Call eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeIdList(EmployeeIdList, CType(Session("LoginUser"), Admin.User).CompanyIdList, FilterExpression, " asc")
        Dim i As Integer = 0
        Dim AttendanceDataset As DataSet = Nothing
        Dim objCalcError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' Existing attendance entries for the filtered employees in the range are deleted first,
        ' so the loop rebuilds them; a delete error stops the run before any recalculation.
        If chk_RecalculateAttendance.Checked = True Then
            Call eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.DeleteAttendanceLogByFilter(CType(Session("LoginUser"), Admin.User).CompanyIdList, FilterExpression, FromDate, Todate, objCalcError)
            If objCalcError.Message <> "" Then
                DisplayMessageBox(objCalcError.Message)
                Exit Sub
            End If
        End If
        ' One connection is opened once and shared by every per-employee calculation, then closed
        ' after the loop.
        Dim CalculateConnection As OleDbConnection = eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.OpenCalculateEmployeeAttendanceConnection()
        While i < EmployeeIdList.Count
            Dim PercentCompleted As Integer
            Dim CalculateResult As String = ""
            ' The shared AttendanceDataset variable starts as Nothing and is handed to every call
            ' together with the range, filter and recalculate flag.
            CalculateResult = eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.CalculateEmployeeAttendance(CInt(EmployeeIdList(i)), FromDate, Todate, AttendanceDataset, FilterExpression, CalculateConnection, chk_RecalculateAttendance.Checked, False)
            ' A non-empty result is shown, and the employees after it are still recalculated.
            If CalculateResult <> "" Then
                DisplayMessageBox(CalculateResult)
            End If
            ' Progress is the share of employees handled before this one, e.g. the 3rd of 4 gives
            ' CInt(2 / 4 * 100) = 50.
            PercentCompleted = CInt(i / EmployeeIdList.Count * 100)
            i = i + 1
        End While
        eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.CloseCalculateEmployeeAttendanceConnection(CalculateConnection)
        EmployeeIdList.Clear()
        EmployeeIdList = Nothing
        ' If the dataset is still Nothing here, Clear raises an exception that the empty Catch
        ' swallows; Finally leaves the variable Nothing in both cases.
        Try
            AttendanceDataset.Clear()
            AttendanceDataset.Dispose()
            AttendanceDataset = Nothing
        Catch ex As Exception
        Finally
            AttendanceDataset = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' GetReportDetails For Reports
    ''' </summary>
    ''' <param name="TargetDataset"></param>
    ''' <param name="FromDate"></param>
    ''' <param name="ToDate"></param>
    ''' <param name="ReportName"></param>
    ''' <remarks></remarks>
    Private Sub GetReportDetails(ByRef TargetDataset As AttendanceDetails, ByVal FromDate As String, ByVal ToDate As String, ByVal ReportName As String)
        ' Adds the single header row the RDLC reads for its title, date range, print time and
        ' user.
        Dim ReportDetailNameTable As DataTable
        Dim ReportDetailDr As DataRow
        If TargetDataset.Tables("ReportDetails").Columns.Count = 0 Then
            ReportDetailNameTable = New DataTable
            ReportDetailNameTable.Columns.Add("ReportName")
            ReportDetailNameTable.Columns.Add("FromDate")
            ReportDetailNameTable.Columns.Add("ToDate")
            ReportDetailNameTable.Columns.Add("PrintDate")
            ReportDetailNameTable.Columns.Add("UserName")
            ReportDetailNameTable.Columns.Add("UserRole")
            ReportDetailNameTable.TableName = "AttendanceDetails_ReportDetails"
            TargetDataset.Tables.Add("ReportDetails")
        End If
        ReportDetailDr = TargetDataset.Tables("ReportDetails").NewRow()
        ' Dates are shown as month abbreviation, day and year, e.g. "Mar 01 2024".
        ReportDetailDr("FromDate") = CDate(FromDate).ToString("MMM dd yyyy")
        ReportDetailDr("ToDate") = CDate(ToDate).ToString("MMM dd yyyy")
        ' With a report type selected the title becomes e.g. "Daily Attendance Report (Basic
        ' Report)"; with none, the plain name is used.
        If ReportType = "" Then
            ReportDetailDr("ReportName") = ReportName
        Else
            ReportDetailDr("ReportName") = ReportName & " (" & ReportType & ")"
        End If
        ReportDetailDr("PrintDate") = Now.ToString("MMM dd yyyy HH:mm")
        ' User login and role come from the session user, so the printed header shows who ran the
        ' report.
        ReportDetailDr("UserName") = CType(Session("LoginUser"), Admin.User).Login
        ReportDetailDr("UserRole") = CType(Session("LoginUser"), Admin.User).RoleName
        TargetDataset.Tables("ReportDetails").Rows.Add(ReportDetailDr)
    End Sub

    ''' <summary>
    ''' Calculate_Daily_Attendance
    ''' </summary>
    ''' <param name="FilterExpression"></param>
    ''' <param name="FromDate"></param>
    ''' <param name="ToDate"></param>
    ''' <remarks></remarks>
    Public Sub Generate_Daily_Attendence(ByVal FilterExpression As String, ByVal FromDate As String, ByVal ToDate As String, ByVal objEmployeeList As System.Collections.ArrayList)
        ' The logo switch travels to the RDLC as the text "Y" or "N" in the ShowLogo parameter.
        Dim IsShowCompanyLogo As String = "N"
        Dim i As Integer = 0
        Dim Singleship As New eTimeTrackLiteLibrary.Data.Master.Employee
        Dim TargetDataset As New AttendanceDetails
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ObjrptDataSource As ReportDataSource
        Dim ObjrptDetailDataSource As ReportDataSource
        If chk_ShowCompanyLogo.Checked = True Then
            IsShowCompanyLogo = "Y"
        End If

        ' ReportType must be set before rows are built, since GetReportDetails reads it for the
        ' title.
        ReportType = drp_ReportType.SelectedItem.Text
        Call LoadReportData(FilterExpression, FromDate, ToDate, ObjSourceDataset)
        ' An empty result, including a failed load, ends the run here before any dataset is
        ' shaped.
        If ObjSourceDataset.Tables.Count = 0 Then
            DisplayMessageBox("No Record Exists.")
            Exit Sub
        End If

        ' Each employee is processed over the whole date range by one builder: the IN/OUT punch
        ' layout, the last-day status layout when the page title asks for it, or the standard
        ' attendance layout for all other types.
        While i < objEmployeeList.Count
            If ReportType = "IN/OUT Punch Report" Then
                Calculate_DailyINOUTPunch_Report(ObjSourceDataset, TargetDataset, CDate(FromDate), CDate(ToDate), CType(objEmployeeList(i), eTimeTrackLiteLibrary.Data.Master.Employee))

            ElseIf ReportProtoType.Title = "Last Day Status Report" Then
                Calculate_Last_DayStatus(ObjSourceDataset, TargetDataset, FromDate, ToDate, CType(objEmployeeList(i), eTimeTrackLiteLibrary.Data.Master.Employee), IsShortWorkedReport)
            Else
                Calculate_Daily_Attendance(ObjSourceDataset, TargetDataset, FromDate, ToDate, CType(objEmployeeList(i), eTimeTrackLiteLibrary.Data.Master.Employee))
            End If
            i = i + 1
        End While
        ' CSV export writes the first table of the target dataset straight to the response and
        ' ends it, so no viewer is set up.
        If ReportType = "CSV Export" Then
            ExportToExcelDailyAttendance(TargetDataset.Tables(0))
        Else
            GetReportDetails(TargetDataset, FromDate, ToDate, "Daily Attendance Report")
            ObjrptDataSource = New ReportDataSource

            ' The punch and status layouts fill LogRecords, while every other layout fills
            ' AttendanceLog; the data-source name must match the dataset name inside the chosen
            ' RDLC.
            If ReportType = "IN/OUT Punch Report" Or ReportType = "Last Day Status Report" Then
                ObjrptDataSource.Name = "AttendanceDetails_LogRecords"
                ObjrptDataSource.Value = TargetDataset.Tables("LogRecords")
            Else
                ObjrptDataSource.Name = "AttendanceDetails_AttendanceLog"
                ObjrptDataSource.Value = TargetDataset.Tables("AttendanceLog")
            End If
            ReportViewer1.ProcessingMode = ProcessingMode.Local
            ReportViewer1.PageCountMode = PageCountMode.Estimate
            ReportViewer1.BackColor = Drawing.Color.White
            ObjrptDetailDataSource = New ReportDataSource
            ObjrptDetailDataSource.Name = "AttendanceDetails_ReportDetails"
            ObjrptDetailDataSource.Value = TargetDataset.Tables("ReportDetails")
            ' Reset clears the previous report definition so the new path and parameters apply
            ' cleanly; data sources are also cleared before the two new ones are added.
            ReportViewer1.Reset()
            ' External images are enabled before rendering; the builders also put each company
            ' logo into the rows as a Base64 string.
            ReportViewer1.LocalReport.EnableExternalImages = True
            ReportViewer1.LocalReport.DataSources.Clear()
            ReportViewer1.LocalReport.DataSources.Add(ObjrptDataSource)
            ReportViewer1.LocalReport.DataSources.Add(ObjrptDetailDataSource)
            ' The employee-wise title from Id 1 wins over the selected type and uses its own RDLC
            ' with only the logo parameter.
            If ReportProtoType.Title = "Employee Wise Attendance Report" Then
                Dim parameters As New System.Collections.Generic.List(Of ReportParameter)()
                Dim p1 As New ReportParameter("ShowLogo", IsShowCompanyLogo)
                parameters.Add(p1)
                ReportViewer1.LocalReport.ReportPath = "Reports/AttlogEmployeeWiseRecord.rdlc"

                ReportViewer1.LocalReport.SetParameters(parameters)
            ElseIf ReportType = "Basic Report" Then
                ' The basic and detailed layouts also receive the grouping order from
                ' drp_GroupOrder as RpGroupType.
                Dim GroupType As String = drp_GroupOrder.SelectedValue
                ReportViewer1.LocalReport.ReportPath = "Reports/DailyAttendance_BasicReport.rdlc"
                Dim parameters As New System.Collections.Generic.List(Of ReportParameter)()
                Dim p2 As New ReportParameter("RpGroupType", GroupType)
                parameters.Add(p2)
                Dim p1 As New ReportParameter("ShowLogo", IsShowCompanyLogo)
                parameters.Add(p1)
                ReportViewer1.LocalReport.SetParameters(parameters)
            ElseIf ReportType = "Summary Report" Then
                ReportViewer1.LocalReport.ReportPath = "Reports/DailyAttendance_SummaryReport.rdlc"
                Dim parameters As New System.Collections.Generic.List(Of ReportParameter)()
                Dim p1 As New ReportParameter("ShowLogo", IsShowCompanyLogo)
                parameters.Add(p1)
                ReportViewer1.LocalReport.SetParameters(parameters)
            ElseIf ReportType = "Detailed Report" Then
                ReportViewer1.LocalReport.ReportPath = "Reports/DailyAttendance_DetailedReport.rdlc"
                Dim GroupType As String = drp_GroupOrder.SelectedValue
                Dim parameters As New System.Collections.Generic.List(Of ReportParameter)()
                Dim p2 As New ReportParameter("RpGroupType", GroupType)
                parameters.Add(p2)
                Dim p1 As New ReportParameter("ShowLogo", IsShowCompanyLogo)
                parameters.Add(p1)
                ReportViewer1.LocalReport.SetParameters(parameters)
            ElseIf ReportType = "In Out Duration Report" Then
                Dim parameters As New System.Collections.Generic.List(Of ReportParameter)()
                Dim p1 As New ReportParameter("ShowLogo", IsShowCompanyLogo)
                parameters.Add(p1)
                ReportViewer1.LocalReport.ReportPath = "Reports/EmployeeInoutTimeinHrsReport.rdlc"
                ReportViewer1.LocalReport.SetParameters(parameters)
            ElseIf ReportType = "IN/OUT Punch Report" Then
                Dim parameters As New System.Collections.Generic.List(Of ReportParameter)()
                Dim p1 As New ReportParameter("ShowLogo", IsShowCompanyLogo)
                parameters.Add(p1)
                ReportViewer1.LocalReport.ReportPath = "Reports/DailyAttendance_InOutPunchReport.rdlc"

                ReportViewer1.LocalReport.SetParameters(parameters)
            ElseIf ReportProtoType.Title = "Last Day Status Report" Then
                Dim parameters As New System.Collections.Generic.List(Of ReportParameter)()
                Dim p1 As New ReportParameter("ShowLogo", IsShowCompanyLogo)
                parameters.Add(p1)
                ReportViewer1.LocalReport.ReportPath = "Reports/DailyAttendanDayStatusReport.rdlc"

                ReportViewer1.LocalReport.SetParameters(parameters)
            ElseIf ReportType = "Detailed Summary Report" Then
                Dim parameters As New System.Collections.Generic.List(Of ReportParameter)()
                Dim p1 As New ReportParameter("ShowLogo", IsShowCompanyLogo)
                parameters.Add(p1)
                ReportViewer1.LocalReport.ReportPath = "Reports/DailyAttendance_DetailSummaryReport.rdlc"
                ReportViewer1.LocalReport.SetParameters(parameters)
            End If


            ' The viewer is shown only when at least one row was built; otherwise the "No Record
            ' Exists." message is shown instead.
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
                End If

            Else
                ' Only the AttendanceLog row count decides here; with the short-worked filter,
                ' rows that fail its test are never added, so the report can be empty although
                ' source rows existed.
                If TargetDataset.Tables("AttendanceLog").Rows.Count > 0 Then
                    GeneratePDFReport()
                    TargetDataset.Dispose()
                    TargetDataset = Nothing
                Else
                    DisplayMessageBox("No Record Exists.")
                    TargetDataset.Dispose()
                    TargetDataset = Nothing
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Calculate_DailyINOUTPunch_Report
    ''' </summary>
    ''' <param name="SourceDataset"></param>
    ''' <param name="TargetDataset"></param>
    ''' <param name="Fromdate"></param>
    ''' <param name="ToDate"></param>
    ''' <param name="ObjEmployee"></param>
    ''' <remarks></remarks>
    Public Sub Calculate_DailyINOUTPunch_Report(ByVal SourceDataset As DataSet, ByRef TargetDataset As AttendanceDetails, ByVal Fromdate As Date, ByVal ToDate As Date, ByVal ObjEmployee As eTimeTrackLiteLibrary.Data.Master.Employee)
        ' Builds one row per employee per day with punches laid out in Log1, Log2, … columns, odd
        ' numbers for in punches and even for out.
        Dim LogInDr As DataRow
        Dim Singledate As Date
        If TargetDataset.Tables("LogRecords").Columns.Count = 0 Then
            Dim LogInDataTable As DataTable = New DataTable
            LogInDataTable.Columns.Add("EmployeeCode")
            LogInDataTable.Columns.Add("EmployeeName")
            LogInDataTable.Columns.Add("Company")
            LogInDataTable.Columns.Add("Department")
            LogInDataTable.Columns.Add("EmployementType")
            LogInDataTable.Columns.Add("Category")

            LogInDataTable.Columns.Add("LogDate")
            LogInDataTable.Columns.Add("Direction")
            LogInDataTable.Columns.Add("DeviceName")
            LogInDataTable.Columns.Add("Date", Type.GetType("System.DateTime"))
            LogInDataTable.Columns.Add("CompanyLogo")
            TargetDataset.Tables.Add("LogRecords")
        End If
        ' Both bounds are cut to whole dates so the loop steps one calendar day at a time,
        ' inclusive of the last day.
        Singledate = CDate(Fromdate.ToString("yyyy-MM-dd"))
        While Singledate <= CDate(ToDate.ToString("yyyy-MM-dd"))
            ' Only the first matching row for the employee and day is used; the filter uses the
            ' numeric EmployeeId and a '#'-delimited date.
            Dim SourcedataRows() As DataRow = SourceDataset.Tables(0).Select("EmployeeId=" & ObjEmployee.EmployeeId & " and AttendanceDate=#" & Singledate.ToString("yyyy-MM-dd") & "#")
            If SourcedataRows.Length > 0 Then
                Dim i As Integer = 0
                LogInDr = TargetDataset.Tables("LogRecords").NewRow()
                LogInDr("EmployeeCode") = ObjEmployee.EmployeeCode
                LogInDr("EmployeeName") = ObjEmployee.EmployeeName
                LogInDr("Department") = ObjEmployee.DepartmentSName
                LogInDr("Category") = ObjEmployee.CategorySName
                LogInDr("EmployementType") = ObjEmployee.EmployementType
                LogInDr("Company") = ObjEmployee.CompanySName
                LogInDr("Date") = Singledate.ToString("dd-MMMM-yyyy")
                LogInDr("ShiftName") = SourcedataRows(i).Item("ShiftSName")
                LogInDr("CompanyLogo") = ""
                ' Logo bytes, when present, are stored as a Base64 string; a DBNull or Nothing
                ' value leaves the column empty.
                If Not IsDBNull(SourcedataRows(0).Item("Logo")) Then
                    Dim Data As Byte()
                    Data = Nothing
                    Data = CType(SourcedataRows(0).Item("Logo"), Byte())
                    If Data Is Nothing Then
                        LogInDr("CompanyLogo") = ""
                    Else
                        LogInDr("CompanyLogo") = Convert.ToBase64String(CType(SourcedataRows(0).Item("Logo"), Byte()))
                    End If
                End If
                ' PunchRecords is split on commas; each entry is read as hour, minute and a
                ' direction part whose text before "(" is the direction.
                Dim ListPunchRecords As String = CStr(SourcedataRows(i).Item("PunchRecords"))
                Dim PunchRecords As String() = ListPunchRecords.Split(","c)
                Dim PunchTime As Date
                Dim CompareTime As Date
                Dim Temp As String = "in"
                Dim TempResultFlag As String = "in"
                Dim List As String = ""
                Dim Inflag As Integer = 1
                Dim LogOrder As Integer = 0
                ' A single entry yields no Log columns; the row is still added with only the
                ' employee and day details.
                If PunchRecords.Length > 1 Then
                    While PunchRecords.Length > i + 1
                        ' At most nine slots (Log1 to Log9) are filled; once Inflag reaches 10 the
                        ' rest of the day's punches are ignored.
                        If Inflag >= 10 Then
                            Exit While
                        End If
                        LogOrder = i + 1

                        PunchTime = CDate(Singledate.ToString("yyyy-MM-dd ") & PunchRecords(i).Split(":"c)(0) & ":" & PunchRecords(i).Split(":"c)(1))
                        If (i + 1) <> PunchRecords.Length Then
                            ' Later punches within MinDiffBetweenTwoPunch minutes of the current
                            ' one are skipped. With a limit of 5, entries 09:00, 09:03 and 13:00
                            ' give 09:00 and then jump to 13:00.
                            While PunchRecords.Length > LogOrder + 1
                                CompareTime = CDate(Singledate.ToString("yyyy-MM-dd ") & PunchRecords(LogOrder).Split(":"c)(0) & ":" & PunchRecords(LogOrder).Split(":"c)(1))
                                If Math.Abs(DateDiff(DateInterval.Minute, PunchTime, CompareTime)) < CType(Session("MasterSettings"), Admin.MasterSettings).MinDiffBetweenTwoPunch Then
                                    LogOrder = LogOrder + 1
                                Else
                                    Exit While
                                End If
                            End While
                        End If


                        ' With no direction given, punches alternate starting with "in"; an
                        ' explicit direction is used as is and becomes the point the alternation
                        ' continues from.
                        If PunchRecords(i).Split(":"c)(2).Split("("c)(0) = "" Then
                            TempResultFlag = Temp
                            If Temp = "in" Then
                                Temp = "out"
                            Else
                                Temp = "in"
                            End If
                        Else
                            TempResultFlag = PunchRecords(i).Split(":"c)(2).Split("("c)(0)
                            Temp = TempResultFlag
                        End If
                        ' Jumps past the punches skipped as duplicates, so the next loop pass
                        ' starts at the first distinct one.
                        i = LogOrder
                        ' An in punch fills the next odd slot and an out punch the next even slot;
                        ' when the direction does not fit the slot, one slot is left empty, e.g.
                        ' two ins give Log1 and Log3.
                        If TempResultFlag = "in" And Inflag Mod 2 = 1 Then
                            LogInDr("Log" & Inflag) = PunchTime.ToString("HH:mm")
                            Inflag = Inflag + 1
                        ElseIf TempResultFlag = "out" And Inflag Mod 2 = 0 Then
                            LogInDr("Log" & Inflag) = PunchTime.ToString("HH:mm")
                            Inflag = Inflag + 1
                        Else
                            LogInDr("Log" & Inflag + 1) = PunchTime.ToString("HH:mm")
                            Inflag = Inflag + 2
                        End If

                    End While
                End If

                TargetDataset.Tables("LogRecords").Rows.Add(LogInDr)

                ' The used source row is removed so later Select calls scan fewer rows and no row
                ' is consumed twice.
                SourceDataset.Tables(0).Rows.Remove(SourcedataRows(0))
            End If
            SourcedataRows = Nothing
            Singledate = DateAdd(DateInterval.Day, 1, Singledate)

        End While

    End Sub

    ''' <summary>
    ''' Calculate_Last_DayStatus
    ''' </summary>
    ''' <param name="SourceDataset"></param>
    ''' <param name="TargetDataset"></param>
    ''' <param name="Fromdate"></param>
    ''' <param name="ToDate"></param>
    ''' <param name="ObjEmployee"></param>
    ''' <remarks></remarks>
    Public Sub Calculate_Last_DayStatus(ByVal SourceDataset As DataSet, ByRef TargetDataset As AttendanceDetails, ByVal Fromdate As String, ByVal ToDate As String, ByVal ObjEmployee As eTimeTrackLiteLibrary.Data.Master.Employee, Optional IsShortWorkedReport As Boolean = False)
        ' Produces two rows per employee per day, one for the IN time and one for the OUT time,
        ' with the device of each when the punch exists.
        Dim i As Integer = 0
        Dim ObjDateFormat As New eTimeTrackLiteLibrary.Utilities.DateFormat()
        Dim Singledate As Date = CDate(Fromdate)
        Dim InOutDataRow As DataRow
        Singledate = CDate(Singledate.ToString("yyyy-MM-dd"))
        While Singledate <= CDate(CDate(ToDate).ToString("yyyy-MM-dd"))
            ' Only the first matching row for the employee and day is used.
            Dim SourcedataRows() As DataRow = SourceDataset.Tables(0).Select("EmployeeId=" & ObjEmployee.EmployeeId & " and AttendanceDate=#" & Singledate.ToString("yyyy-MM-dd") & "#")
            If SourcedataRows.Length > 0 Then

                Dim InLogDr As DataRow = TargetDataset.Tables("LogRecords").NewRow()
                InLogDr("EmployeeCode") = SourcedataRows(0).Item("EmployeeCode")
                InLogDr("EmployeeCodeInDevice") = ObjEmployee.DeviceCode
                InLogDr("EmployeeName") = SourcedataRows(0).Item("EmployeeName")
                InLogDr("Department") = SourcedataRows(0).Item("DepartmentSName")
                InLogDr("Company") = SourcedataRows(0).Item("CompanySName")
                InLogDr("Date") = Singledate.ToString("dd-MM-yyyy")
                InLogDr("CompanyLogo") = ""
                If Not IsDBNull(SourcedataRows(0).Item("Logo")) Then
                    Dim Data As Byte()
                    Data = Nothing
                    Data = CType(SourcedataRows(0).Item("Logo"), Byte())
                    If Data Is Nothing Then
                        InLogDr("CompanyLogo") = ""
                    Else
                        InLogDr("CompanyLogo") = Convert.ToBase64String(CType(SourcedataRows(0).Item("Logo"), Byte()))
                    End If
                End If

                ' A time of 1900-01-01 00:00 marks a missing punch: the row then shows only the
                ' day and leaves the device empty.
                If CDate(SourcedataRows(0).Item("InTime")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                    InLogDr("Logdate") = Singledate.ToString("dd-MM-yyyy")
                Else
                    InLogDr("Logdate") = CDate(SourcedataRows(0).Item("InTime")).ToString("dd-MM-yyyy HH:mm")
                    InLogDr("DeviceName") = SourcedataRows(0).Item("InDeviceId")
                End If
                InLogDr("Direction") = "IN"
                TargetDataset.Tables("LogRecords").Rows.Add(InLogDr)
                InOutDataRow = TargetDataset.Tables("LogRecords").NewRow()
                InOutDataRow("EmployeeCode") = SourcedataRows(0).Item("EmployeeCode")
                InOutDataRow("EmployeeCodeInDevice") = ObjEmployee.DeviceCode
                InOutDataRow("EmployeeName") = SourcedataRows(0).Item("EmployeeName")
                InOutDataRow("Department") = SourcedataRows(0).Item("DepartmentSName")
                InOutDataRow("Company") = SourcedataRows(0).Item("CompanySName")
                InOutDataRow("Date") = Singledate.ToString("dd-MM-yyyy")
                ' The OUT row follows the same rule, so a day without an out punch still gets its
                ' OUT line carrying only the date.
                If CDate(SourcedataRows(0).Item("OutTime")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                    InOutDataRow("Logdate") = Singledate.ToString("dd-MM-yyyy")
                Else
                    InOutDataRow("Logdate") = CDate(SourcedataRows(0).Item("OutTime")).ToString("dd-MM-yyyy HH:mm")
                    InOutDataRow("DeviceName") = SourcedataRows(0).Item("OutDeviceId")
                End If


                InOutDataRow("Direction") = "OUT"
                TargetDataset.Tables("LogRecords").Rows.Add(InOutDataRow)


                ' Removing the consumed row keeps each source row to a single use across
                ' employees.
                SourceDataset.Tables(0).Rows.Remove(SourcedataRows(0))
            End If
            SourcedataRows = Nothing
            Singledate = DateAdd(DateInterval.Day, 1, Singledate)

        End While

    End Sub

    ''' <summary>
    ''' Calculate_Daily_Attendance
    ''' </summary>
    ''' <param name="SourceDataset"></param>
    ''' <param name="TargetDataset"></param>
    ''' <param name="Fromdate"></param>
    ''' <param name="ToDate"></param>
    ''' <param name="ObjEmployee"></param>
    ''' <remarks></remarks>
    Public Sub Calculate_Daily_Attendance(ByVal SourceDataset As DataSet, ByRef TargetDataset As AttendanceDetails, ByVal Fromdate As String, ByVal ToDate As String, ByVal ObjEmployee As eTimeTrackLiteLibrary.Data.Master.Employee)
        ' Builds one AttendanceLog row per employee per day from the first matching source row,
        ' converting minute counts into display text.
        Dim i As Integer = 0
        Dim ObjDateFormat As New eTimeTrackLiteLibrary.Utilities.DateFormat()
        Dim Singledate As Date = CDate(Fromdate)
        Singledate = CDate(Singledate.ToString("yyyy-MM-dd"))
        ' An empty source table means no work at all, so the method leaves before looping over the
        ' days.
        If SourceDataset.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If

        While Singledate <= CDate(CDate(ToDate).ToString("yyyy-MM-dd"))
            Dim SourcedataRows() As DataRow = SourceDataset.Tables(0).Select("EmployeeId=" & ObjEmployee.EmployeeId & " and AttendanceDate=#" & Singledate.ToString("yyyy-MM-dd") & "#")
            If SourcedataRows.Length > 0 Then
                Dim AttendanceDr As DataRow = TargetDataset.Tables("AttendanceLog").NewRow()
                AttendanceDr("EmployeeCode") = SourcedataRows(0).Item("EmployeeCode")
                AttendanceDr("Grade") = ObjEmployee.Grade
                AttendanceDr("Team") = ObjEmployee.Team
                AttendanceDr("Location") = ObjEmployee.Location
                AttendanceDr("EmployeeName") = SourcedataRows(0).Item("EmployeeName")
                AttendanceDr("Department") = SourcedataRows(0).Item("DepartmentSName")
                AttendanceDr("Designation") = SourcedataRows(0).Item("Designation")
                AttendanceDr("Category") = SourcedataRows(0).Item("CategorySName")
                AttendanceDr("EmployementType") = SourcedataRows(0).Item("EmployementType")
                AttendanceDr("Company") = SourcedataRows(0).Item("CompanySName")
                AttendanceDr("AttendanceDate") = CDate(SourcedataRows(0).Item("AttendanceDate")).ToString("dd-MMM-yyyy")
                AttendanceDr("ShiftName") = SourcedataRows(0).Item("ShiftSName")
                AttendanceDr("ShiftBeginTime") = SourcedataRows(0).Item("BeginTime")
                AttendanceDr("ShiftEndTime") = SourcedataRows(0).Item("EndTime")
                AttendanceDr("Grade") = ObjEmployee.Grade
                AttendanceDr("Team") = ObjEmployee.Team
                AttendanceDr("IsonOD") = SourcedataRows(0).Item("ContactNo")
                AttendanceDr("CompanyLogo") = ""
                If Not IsDBNull(SourcedataRows(0).Item("Logo")) Then
                    Dim Data As Byte()
                    Data = Nothing
                    Data = CType(SourcedataRows(0).Item("Logo"), Byte())
                    If Data Is Nothing Then
                        AttendanceDr("CompanyLogo") = ""
                    Else
                        AttendanceDr("CompanyLogo") = Convert.ToBase64String(CType(SourcedataRows(0).Item("Logo"), Byte()))
                    End If
                End If

                ' With the contact box checked and a number that is not blank once spaces are
                ' removed, the phone is appended to the remarks, e.g. "Late" and "12 34" give
                ' "Late Ph: 12 34".
                If chk_ContactNo.Checked = True Then
                    If SourcedataRows(0).Item("ContactNo") <> "" Then
                        If SourcedataRows(0).Item("ContactNo").ToString.Replace(" ", "") <> "" Then
                            AttendanceDr("Remarks") = SourcedataRows(0).Item("Remarks") + " Ph: " + SourcedataRows(0).Item("ContactNo")
                        Else
                            AttendanceDr("Remarks") = SourcedataRows(0).Item("Remarks")
                        End If
                    Else
                        AttendanceDr("Remarks") = SourcedataRows(0).Item("Remarks")
                    End If
                Else
                    AttendanceDr("Remarks") = SourcedataRows(0).Item("Remarks")
                End If

                ' The 1900-01-01 00:00 value marks a missing punch and is shown as an empty time
                ' without a device.
                If CDate(SourcedataRows(0).Item("InTime")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                    AttendanceDr("InTime") = ""
                Else
                    AttendanceDr("InDevice") = SourcedataRows(0).Item("InDeviceId")
                    AttendanceDr("InTime") = CDate(SourcedataRows(0).Item("InTime")).ToString("HH:mm:ss")

                End If
                If CDate(SourcedataRows(0).Item("OutTime")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                    AttendanceDr("OutTime") = ""
                Else
                    AttendanceDr("OutDevice") = SourcedataRows(0).Item("OutDeviceId")
                    AttendanceDr("OutTime") = CDate(SourcedataRows(0).Item("OutTime")).ToString("HH:mm:ss")

                End If

                ' Duration, late, early and overtime values are stored as minutes and turned into
                ' display text by ConvertMinuteToProperFormat; Duration1 keeps the raw sum of
                ' worked minutes and overtime.
                AttendanceDr("Duration") = ObjDateFormat.ConvertMinuteToProperFormat(CInt(SourcedataRows(0).Item("Duration")))
                AttendanceDr("Duration1") = CInt(SourcedataRows(0).Item("Duration")) + CInt(SourcedataRows(0).Item("Overtime"))
                AttendanceDr("LateBy") = ObjDateFormat.ConvertMinuteToProperFormat(CInt(SourcedataRows(0).Item("LateBy")))
                AttendanceDr("EarlyBy") = ObjDateFormat.ConvertMinuteToProperFormat(CInt(SourcedataRows(0).Item("EarlyBy")))
                ' A missed out punch is flagged in the status text and blanks the out time even if
                ' one was read above.
                If CBool(SourcedataRows(0).Item("MissedOutPunch")) Then
                    AttendanceDr("Status") = SourcedataRows(0).Item("Status") & " (No OutPunch)"
                    AttendanceDr("OutTime") = ""
                Else
                    AttendanceDr("Status") = SourcedataRows(0).Item("Status")
                End If

                AttendanceDr("PunchRecords") = SourcedataRows(0).Item("PunchRecords")
                AttendanceDr("Overtime") = ObjDateFormat.ConvertMinuteToProperFormat(CInt(SourcedataRows(0).Item("Overtime")))
                AttendanceDr("Present") = SourcedataRows(0).Item("Present")
                AttendanceDr("Absent") = SourcedataRows(0).Item("Absent")
                AttendanceDr("Holiday") = SourcedataRows(0).Item("Holiday")
                AttendanceDr("WeeklyOff") = SourcedataRows(0).Item("WeeklyOff")
                AttendanceDr("LeaveDuration") = SourcedataRows(0).Item("LeaveDuration")
                AttendanceDr("PunchRecords") = SourcedataRows(0).Item("PunchRecords")
                AttendanceDr("Total") = ObjDateFormat.ConvertMinuteToProperFormat(CInt(SourcedataRows(0).Item("Overtime")) + CInt(SourcedataRows(0).Item("Duration")))
                Dim CurrentDuration As Integer = 0
                Dim BreakDuration As Integer = 0
                ' Break time is the span between in and out minus worked and overtime minutes,
                ' e.g. 09:00 to 18:00 is 540, minus 480 worked gives 60; InDuration is the span
                ' minus that break, 480.
                BreakDuration = Math.Abs(DateDiff(DateInterval.Minute, CDate(SourcedataRows(0).Item("OutTime")), CDate(SourcedataRows(0).Item("InTime")))) - SourcedataRows(0).Item("Duration") - SourcedataRows(0).Item("Overtime")
                CurrentDuration = CInt(Math.Abs(DateDiff(DateInterval.Minute, CDate(SourcedataRows(0).Item("OutTime")), CDate(SourcedataRows(0).Item("InTime")))) - BreakDuration)
                AttendanceDr("OutDuration") = ObjDateFormat.ConvertMinuteToProperFormat(BreakDuration)
                AttendanceDr("InDuration") = ObjDateFormat.ConvertMinuteToProperFormat(CurrentDuration)
                ' A DBNull flag is replaced with False in the source row so the CBool test below
                ' does not fail on it.
                If IsDBNull(SourcedataRows(0).Item("IsPartialDayApplicable")) Then
                    SourcedataRows(0).Item("IsPartialDayApplicable") = False
                End If

                If CBool(SourcedataRows(0).Item("IsPartialDayApplicable")) = True Then

                    ' On the configured partial weekday the partial-day begin and end times
                    ' replace the normal shift times in the row.
                    If Singledate.DayOfWeek = CInt(SourcedataRows(0).Item("PartialDay")) Then
                        AttendanceDr("ShiftBeginTime") = SourcedataRows(0).Item("PartialDayBeginTime")
                        AttendanceDr("ShiftEndTime") = SourcedataRows(0).Item("PartialDayEndTime")

                    End If
                End If
                ' Shift times are placed on today's date only to measure their length; an end
                ' before the begin is treated as the next day, so 22:00 to 06:00 counts as 480
                ' minutes.
                Dim ShiftBeginTime As DateTime = CDate(Now.ToString("yyyy-MM-dd") & " " & AttendanceDr("ShiftBeginTime"))
                Dim ShiftEndTime As DateTime = CDate(Now.ToString("yyyy-MM-dd") & " " & AttendanceDr("ShiftEndTime"))
                If ShiftBeginTime > ShiftEndTime Then
                    ShiftEndTime = DateAdd(DateInterval.Day, 1, ShiftEndTime)
                End If
                If IsShortWorkedReport = True Then
                    ' For the short-worked report the expected time is the shift length minus both
                    ' breaks, e.g. 540 − 30 − 30 = 480; a day is kept only when its Duration is
                    ' below that, such as 450.
                    Dim WorkedHours As Integer = CInt(Math.Abs(DateDiff(DateInterval.Minute, ShiftBeginTime, ShiftEndTime)) - CInt(SourcedataRows(0).Item("Break1Duration")) - CInt(SourcedataRows(0).Item("Break2Duration")))
                    If WorkedHours > CInt(SourcedataRows(0).Item("Duration")) Then
                        TargetDataset.Tables("AttendanceLog").Rows.Add(AttendanceDr)
                    End If
                Else
                    TargetDataset.Tables("AttendanceLog").Rows.Add(AttendanceDr)
                End If


                ' The consumed source row is removed so it is not matched again for another
                ' employee or day.
                SourceDataset.Tables(0).Rows.Remove(SourcedataRows(0))
            End If
            SourcedataRows = Nothing
            Singledate = DateAdd(DateInterval.Day, 1, Singledate)
        End While
    End Sub

#End Region

#Region " Get Filter Expression "

    ''' <summary>
    ''' Builds the shift and status clauses placed in front of the employee filter; every clause
    ''' ends in "and" so the employee filter completes the expression. False means a message was
    ''' already shown.
    ''' </summary>
    Private Function GetFilterExpressionForAttendenceLogs(ByRef FilterExpression As String) As Boolean
        FilterExpression = ""
        If chk_FilterShift.Checked = True Then
            If Lst_FilterShift.Rows <> 0 Then
                Dim ShiftIds As String = ""
                Dim ShiftCount As Integer = 0
                ' Selected shift ids are joined with commas and the trailing comma is cut, e.g.
                ' ids 2 and 5 give " ShiftId In(2,5) and".
                For Each li As ListItem In Lst_FilterShift.Items
                    If li.Selected = True Then
                        ShiftIds = ShiftIds & li.Value & ","
                    End If
                Next

                If ShiftIds <> "" Then
                    ShiftIds = ShiftIds.Substring(0, ShiftIds.Length - 1)
                    FilterExpression = FilterExpression + " ShiftId In(" + ShiftIds + ") and"
                Else
                    DisplayMessageBox("Please select Atleast One Shift.")
                    Return False


                End If

            Else
                DisplayMessageBox("Please select Atleast One Shift.")
                Return False
            End If
        End If
        If chk_SelectStatus.Checked = True Then
            If Lst_SelectStatus.Rows <> 0 Then
                Dim Count As Integer = 0
                ' Selected statuses are ORed inside one pair of brackets, e.g. Present and Late
                ' Coming give " ( Present > 0 or LateBy > 0  ) and ".
                FilterExpression = FilterExpression + " ( "
                For Each li As ListItem In Lst_SelectStatus.Items
                    If li.Selected = True Then
                        If Count > 0 Then
                            FilterExpression = FilterExpression + " or "
                        End If
                        Count = Count + 1
                        ' The matching is on item text, so these strings must stay identical to
                        ' those added by LoadSelectStatus; any other text adds nothing except its
                        ' " or ".
                        If li.Text = "Present" Then
                            FilterExpression = FilterExpression + "Present > 0"

                        ElseIf li.Text = "Absent" Then
                            FilterExpression = FilterExpression + "Absent > 0"

                        ElseIf li.Text = "Late Coming" Then
                            FilterExpression = FilterExpression + "LateBy > 0 "

                        ElseIf li.Text = "Early Going" Then
                            FilterExpression = FilterExpression + "EarlyBy > 0"
                        ElseIf li.Text = "Early Coming" Then
                            FilterExpression = FilterExpression + "EarlyComingBy > 0"

                        ElseIf li.Text = "On Leave" Then
                            FilterExpression = FilterExpression + "IsOnLeave=-1 "
                        ElseIf li.Text = "On OutDoor Duty" Then
                            FilterExpression = FilterExpression + "( IsOnSpecialOff=-1 and SpecialOffType='OD')  "
                        ElseIf li.Text = "Short Worked" Then
                            ' Besides the ShiftDuration test, this choice switches
                            ' Calculate_Daily_Attendance to its stricter per-day check.
                            IsShortWorkedReport = True
                            FilterExpression = FilterExpression + "ShiftDuration > Duration  "
                        ElseIf li.Text = "Extra Worked" Then
                            FilterExpression = FilterExpression + "(ShiftDuration < Duration or OverTime>0)"
                        ElseIf li.Text = "Missed Out Punch" Then
                            FilterExpression = FilterExpression + "MissedOutPunch=-1"
                        End If
                    End If
                Next
                ' Checking the status filter without selecting any status is rejected rather than
                ' producing empty brackets.
                If Count = 0 Then
                    DisplayMessageBox("Please select Atleast One Status.")
                    Return False
                End If
                FilterExpression = FilterExpression + " ) and "
            Else
                DisplayMessageBox("Please select Atleast One Status.")
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Get Search FilterExpression
    ''' </summary>
    ''' <param name="FilterExpression"></param>
    ''' <remarks></remarks>
    Private Function GetFilterExpressionForEmployeeArrayList(ByRef FilterExpression As String) As Boolean
        ' Builds the employee filter; each clause ends in " and " and the final " EmployeeId>0"
        ' closes it, so with no filters checked the result is just " EmployeeId>0". False means a
        ' message was already shown.
        FilterExpression = ""
        If chk_FilterEmployee.Checked = True Then
            ' Exact mode compares codes and names with '=', otherwise with Like '%…%'; quotes are
            ' doubled in both, so O'Neil becomes O''Neil.
            If chk_Exact.Checked = True Then
                If txt_EmployeeCode.Text <> "" Then
                    FilterExpression = FilterExpression & " EmployeeCode='" & txt_EmployeeCode.Text.Replace("'", "''") & "' and "
                End If
                If txt_EmployeeName.Text <> "" Then
                    FilterExpression = FilterExpression + " EmployeeName='" + txt_EmployeeName.Text.Replace("'", "''") + "' and "
                End If
            Else
                If txt_EmployeeCode.Text <> "" Then
                    FilterExpression = FilterExpression & " EmployeeCode Like '%" & txt_EmployeeCode.Text.Replace("'", "''") & "%' and "
                End If
                If txt_EmployeeName.Text <> "" Then
                    FilterExpression = FilterExpression + " EmployeeName Like '%" + txt_EmployeeName.Text.Replace("'", "''") + "%' and "
                End If
            End If
            ' Designation, location and type lists skip the "All" entry added by their loaders;
            ' other choices match by Like on the item text.
            If drp_EmployeeDesignation.SelectedItem IsNot Nothing Then
                If drp_EmployeeDesignation.SelectedItem.Value <> "All" Then
                    FilterExpression = FilterExpression + " Designation Like '%" + drp_EmployeeDesignation.Text.Replace("'", "''") + "%' and "
                End If
            End If
            If drp_EmployeeLocation.SelectedItem IsNot Nothing Then
                If drp_EmployeeLocation.SelectedValue <> "All" Then
                    FilterExpression = FilterExpression + " Location Like '%" + drp_EmployeeLocation.Text.Replace("'", "''") + "%' and "
                End If

            End If
            If drp_EmployeeType.SelectedItem IsNot Nothing Then
                If drp_EmployeeType.SelectedItem.Value <> "All" Then
                    FilterExpression = FilterExpression + " EmployementType Like '%" + drp_EmployeeType.Text.Replace("'", "''") + "%' and "
                End If
            End If

            ' The "0" value is the "All" entry that LoadCategory puts first; any other category is
            ' matched by its numeric id.
            If drp_EmployeeCategory.SelectedItem.Value <> "0" Then
                FilterExpression = FilterExpression & " CategoryId=" & drp_EmployeeCategory.SelectedValue & " and "
            End If
        End If

        If chk_FilterCompany.Checked = True Then
            If Lst_FilterCompany.Rows <> 0 Then
                Dim CompanyIds As String = ""
                Dim CompanyCount As Integer = 0
                For Each li As ListItem In Lst_FilterCompany.Items
                    If li.Selected = True Then
                        CompanyIds = CompanyIds & li.Value & ","
                    End If
                Next
                ' With the select-all option on, no company clause is added even when items are
                ' selected, leaving the user's company list to limit the result.
                If rdo_SelectAllCompany.Checked = False Then
                    If CompanyIds <> "" Then
                        CompanyIds = CompanyIds.Substring(0, CompanyIds.Length - 1)
                        FilterExpression = FilterExpression + " CompanyId In(" + CompanyIds + ") and "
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
        If chk_FilterDepartment.Checked = True Then
            If Lst_FilterDepartment.Rows <> 0 Then
                Dim DepartmentIds As String = ""
                For Each li As ListItem In Lst_FilterDepartment.Items
                    If li.Selected = True Then
                        DepartmentIds = DepartmentIds & li.Value & ","
                    End If
                Next
                ' Departments follow the same rule as companies: select-all adds no clause,
                ' otherwise at least one selected id is required.
                If rdo_SelectAllDepartment.Checked = False Then
                    If DepartmentIds <> "" Then
                        DepartmentIds = DepartmentIds.Substring(0, DepartmentIds.Length - 1)
                        FilterExpression = FilterExpression + " DepartmentId In(" + DepartmentIds + ") and "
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

        ' The closing clause gives the last " and " a right-hand side and matches every employee
        ' with a positive id.
        FilterExpression = FilterExpression + " EmployeeId>0"

        Return True
    End Function

#End Region

#Region " Labels Operations Functions "

    ''' <summary>
    ''' Display MessageBox
    ''' </summary>
    ''' <param name="message"></param>
    ''' <remarks></remarks>
    Public Sub DisplayMessageBox(ByVal message As String)

        ' Non-empty messages are prefixed with a bold "Error:" marker; an empty message clears the
        ' label.
        If message <> "" Then
            lblStatus.Text = "<b>Error:</b>" + message
        Else
            lblStatus.Text = message.ToString()
        End If
    End Sub

#End Region

#Region " Report Type & Format "

    ''' <summary>
    ''' Generate PDF Report
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GeneratePDFReport()

        ' Only makes the report table and viewer visible; the viewer must already hold its data
        ' sources and report path.
        tblReport.Visible = True
        ReportProtoType.VisibleOnLoad = False
        ReportViewer1.Visible = True
        ReportViewer1.BackColor = Drawing.Color.White

    End Sub

    ''' <summary>
    ''' Generate Image Report
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GenerateImageReport()

        ' Same as GeneratePDFReport except the viewer background colour is left as it is.
        tblReport.Visible = True
        ReportProtoType.VisibleOnLoad = False
        ReportViewer1.Visible = True

    End Sub

#End Region

#Region " Load Controls "

    ''' <summary>
    ''' LoadDateInToDate
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadDateInToDateDrp()
        ' The day, month and year lists are filled by the library; Page_Load later selects today's
        ' values in them.
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(Drp_ToDateYYYY, Drp_ToDateMM, Drp_ToDateDD)

    End Sub

    ''' <summary>
    ''' LoadDateInFromDate
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadDateInFromDateDrp()
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(Drp_FromDateYYYY, Drp_FromDateMM, Drp_FromDateDD)

    End Sub

    ''' <summary>
    ''' Load ReportType
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadReportType()
        ' Entries here must match the ReportType strings tested in Generate_Daily_Attendence. Each
        ' pass moves the selection, so the last entry ends up selected until Page_Load resets it.
        Dim Count As Integer
        Dim Report As String() = {"Basic Report", "Detailed Report",
          "In Out Duration Report", "Detailed Summary Report",
          "Summary Report", "IN/OUT Punch Report", "CSV Export"}
        For Count = 0 To Report.Length - 1
            drp_ReportType.Items.Add(Report(Count))
            drp_ReportType.Text = Report(Count)
            drp_ReportType.SelectedValue = Report(Count)
        Next
        ' No DataBind call follows, so the items shown are those added in the loop.
        drp_ReportType.DataSource = Report
    End Sub

    ''' <summary>
    ''' LoadSelectStatus
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadSelectStatus()
        Dim Count As Integer
        ' These texts are the exact strings GetFilterExpressionForAttendenceLogs matches to build
        ' each status clause.
        Dim Report As String() = {"Present", "Absent", "Late Coming",
          "Early Going", "Early Coming", "On Leave", "On OutDoor Duty", "Short Worked",
          "Extra Worked", "Missed Out Punch"}
        For Count = 0 To Report.Length - 1
            Lst_SelectStatus.Items.Add(Report(Count))
            Lst_SelectStatus.Text = Report(Count)
            Lst_SelectStatus.SelectedValue = Report(Count)
        Next
        Lst_SelectStatus.DataSource = Report
    End Sub

    ''' <summary>
    ''' LoadDepartment
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadDepartment()
        Dim objdepartmentList As New ArrayList
        ' Departments are bound with Id as value, which GetFilterExpressionForEmployeeArrayList
        ' places in its DepartmentId In(…) clause.
        Call eTimeTrackLiteLibrary.Manage.DepartmentManagement.GetDepartmentNamesList(objdepartmentList, objError)
        If objError.Message <> "" Then
            Exit Sub
        Else
            If objdepartmentList.Count > 0 Then
                Lst_FilterDepartment.DataSource = objdepartmentList
                Lst_FilterDepartment.DataValueField = "Id"
                Lst_FilterDepartment.DataTextField = "Name"
                Lst_FilterDepartment.DataBind()
            End If
        End If
    End Sub

    ''' <summary>
    ''' LoadCompany
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadCompany()
        Dim objcompanyList As New ArrayList
        Dim SRecordList As New eTimeTrackLiteLibrary.Data.Common.RecordList()
        ' Only companies in the user's company list, subject to their invisible-record access, are
        ' offered.
        Call eTimeTrackLiteLibrary.Manage.CompanyManagement.GetCompanyNamesList(objcompanyList, CType(Session("LoginUser"), Admin.User).AccessInvisible, CType(Session("LoginUser"), Admin.User).CompanyIdList, objError)
        If objError.Message <> "" Then
            Exit Sub
        Else
            If objcompanyList.Count > 0 Then
                Lst_FilterCompany.DataSource = objcompanyList
                Lst_FilterCompany.DataValueField = "Id"
                Lst_FilterCompany.DataTextField = "Name"
                Lst_FilterCompany.DataBind()
            End If
        End If
    End Sub

    ''' <summary>
    ''' LoadCategory
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadCategory()
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objCategoryList As New ArrayList
        Dim SRecordList As New eTimeTrackLiteLibrary.Data.Common.RecordList()
        ' An "All" entry with Id 0 goes first; the category clause is skipped when it stays
        ' selected.
        SRecordList.Id = 0
        SRecordList.Name = "All"
        objCategoryList.Add(SRecordList)
        Call eTimeTrackLiteLibrary.Manage.CategoryManagement.GetCategoryNamesList(objCategoryList, objError)
        If objError.Message <> "" Then
            Exit Sub
        Else
            If objCategoryList.Count > 0 Then
                drp_EmployeeCategory.DataSource = objCategoryList
                drp_EmployeeCategory.DataValueField = "Id"
                drp_EmployeeCategory.DataTextField = "Name"
                drp_EmployeeCategory.DataBind()

            End If
        End If
    End Sub

    ''' <summary>
    ''' LoadEmployeeType
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadEmployeeType()
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objExployeeTypeList As New ArrayList
        ' The "All" entry is added before the names, and the type filter skips it by value.
        Call eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeementTypeFromEmployee(objExployeeTypeList, objError)
        If objError.Message = "" Then
            If objExployeeTypeList.Count > 0 Then
                drp_EmployeeDesignation.DataSource = objExployeeTypeList
                drp_EmployeeType.Items.Add("All")
                For Each EmployeeTypeName As String In objExployeeTypeList
                    drp_EmployeeType.Items.Add(EmployeeTypeName)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' LoadShift
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadShift()
        Dim objShiftList As New ArrayList
        Dim SRecordList As New eTimeTrackLiteLibrary.Data.Common.RecordList()
        Dim ShiftType As String = Nothing
        ShiftType = "Shift"
        ' Shifts of type "Shift" are bound with Id as value, which becomes the ShiftId list in the
        ' attendance filter.
        Call eTimeTrackLiteLibrary.Manage.ShiftManagement.GetShiftNamesListByShiftType("Shift", objShiftList, objError)
        If objError.Message <> "" Then
            Exit Sub
        Else
            If objShiftList.Count > 0 Then
                Lst_FilterShift.DataSource = objShiftList
                Lst_FilterShift.DataValueField = "Id"
                Lst_FilterShift.DataTextField = "Name"
                Lst_FilterShift.DataBind()
            End If
        End If
    End Sub

    ''' <summary>
    ''' LoadDesignation
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadDesignation()
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objDesignationList As New ArrayList
        Call eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetDesignationFromEmployee(objDesignationList, objError)
        If objError.Message = "" Then
            If objDesignationList.Count > 0 Then
                drp_EmployeeDesignation.DataSource = objDesignationList
                ' "All" is added first so the designation filter can be skipped by choosing it.
                drp_EmployeeDesignation.Items.Add("All")
                For Each DesignationName As String In objDesignationList
                    drp_EmployeeDesignation.Items.Add(DesignationName)
                Next
            End If
        End If
        objDesignationList.Clear()
        objDesignationList = Nothing
    End Sub

    ''' <summary>
    ''' LoadLocation
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadLocation()
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objLocationList As New ArrayList
        Call eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetLocationFromEmployee(objLocationList, objError)
        If objError.Message <> "" Then
            Exit Sub
        Else
            If objLocationList.Count > 0 Then
                drp_EmployeeLocation.DataSource = objLocationList
                ' "All" first lets the location filter be skipped; only names returned by the
                ' library follow it.
                drp_EmployeeLocation.Items.Add("All")
                For Each LocationName As String In objLocationList
                    drp_EmployeeLocation.Items.Add(LocationName)
                Next
            End If
        End If
        objLocationList.Clear()
        objLocationList = Nothing
    End Sub

#End Region

#Region " Excel Export "

    ''' <summary>
    ''' Writes the given table as CSV with a fixed header and one line per row; commas inside values
    ''' become spaces, since fields are not quoted.
    ''' </summary>
    Public Sub ExportToExcelDailyAttendance(ByVal EmployeeDataTable As System.Data.DataTable)
        Dim strReportText As String = ""
        strReportText = "Date, Employee Code ,Employee Name,Company ,Department,Category ,Degination,"
        strReportText = strReportText & "Grade ,Team,Shift, In Time ,Out Time , Duration ,Late By ,Early By ,"
        strReportText = strReportText & "Status ,Punch Records ,Overtime" & vbCrLf

        Dim i As Integer = 0

        For i = 0 To EmployeeDataTable.Rows.Count - 1
            ' AttendanceDate holds the "dd-MMM-yyyy" text set by Calculate_Daily_Attendance and is
            ' re-parsed here to the yyyy-MM-dd form.
            strReportText = strReportText & CDate(EmployeeDataTable.Rows(i)("AttendanceDate")).ToString("yyyy-MM-dd").Replace(",", " ")
            strReportText = strReportText & "," & EmployeeDataTable.Rows(i)("EmployeeCode").ToString().Replace(",", " ")
            strReportText = strReportText & "," & EmployeeDataTable.Rows(i)("EmployeeName").ToString().Replace(",", " ")
            strReportText = strReportText & "," & EmployeeDataTable.Rows(i)("Company").ToString().Replace(",", " ")
            strReportText = strReportText & "," & EmployeeDataTable.Rows(i)("Department").ToString().Replace(",", " ")
            strReportText = strReportText & "," & EmployeeDataTable.Rows(i)("Category").ToString().Replace(",", " ")
            strReportText = strReportText & "," & EmployeeDataTable.Rows(i)("Designation").ToString().Replace(",", " ")
            strReportText = strReportText & "," & EmployeeDataTable.Rows(i)("Grade").ToString().Replace(",", " ")
            strReportText = strReportText & "," & EmployeeDataTable.Rows(i)("Team").ToString().Replace(",", " ")
            strReportText = strReportText & "," & EmployeeDataTable.Rows(i)("ShiftName").ToString().Replace(",", " ")
            strReportText = strReportText & "," & EmployeeDataTable.Rows(i)("InTime").ToString().Replace(",", " ")
            strReportText = strReportText & "," & EmployeeDataTable.Rows(i)("OutTime").ToString().Replace(",", " ")
            strReportText = strReportText & "," & EmployeeDataTable.Rows(i)("Duration").ToString().Replace(",", " ")
            strReportText = strReportText & "," & EmployeeDataTable.Rows(i)("LateBy").ToString().Replace(",", " ")
            strReportText = strReportText & "," & EmployeeDataTable.Rows(i)("EarlyBy").ToString().Replace(",", " ")
            strReportText = strReportText & "," & EmployeeDataTable.Rows(i)("Status").ToString().Replace(",", " ")
            strReportText = strReportText & "," & EmployeeDataTable.Rows(i)("PunchRecords").ToString().Replace(",", " ")
            strReportText = strReportText & "," & EmployeeDataTable.Rows(i)("Overtime").ToString().Replace(",", " ") & vbCrLf

        Next

        ' The attachment header makes the browser save the text as DailyAttendanceLogsDetails.csv.
        Response.AddHeader("Content-Disposition", "attachment; filename=DailyAttendanceLogsDetails.csv")
        Response.ContentType = "application/vnd.ms-excel"

        ' An ExcelDownloadFlag cookie lasting one day is sent with the file, so the page can tell
        ' a download took place.
        Dim c As New HttpCookie("ExcelDownloadFlag")
        c.Value = "Flag"
        c.Expires = DateTime.Now.AddDays(1)
        Response.AppendCookie(c)

        Response.Write(strReportText)
        Response.Flush()
        ' Ending the response stops the rest of the page from running, so no HTML follows the CSV
        ' text.
        Response.End()
    End Sub

#End Region

    Protected Sub drp_ReportType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles drp_ReportType.SelectedIndexChanged
        ' Changing the type clears the viewer so a report of the previous type is not left on
        ' screen.
        ReportViewer1.Reset()
    End Sub

    Protected Sub Page_Unload(sender As Object, e As EventArgs) Handles Me.Unload
        ' The page and viewer are disposed at unload; any exception from doing so is ignored.
        Try
            MyBase.Dispose()
            ReportViewer1.Dispose()
            MyBase.Dispose()
        Catch ex As Exception

        End Try
    End Sub
End Class
