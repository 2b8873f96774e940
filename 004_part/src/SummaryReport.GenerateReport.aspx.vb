' Runs report generation for a summary-report page when its generate button is clicked. The click
' handler picks a date range from the report's title and the year, month or status selectors,
' loads the employees the logged-in user may see, and then hands the filter, dates and employee
' list to one generator per report family. The yearly and leave generators fill an
' AttendanceDetails dataset per employee, bind its tables to ReportViewer1 as local RDLC data
' sources with a ShowLogo parameter, release their datasets and call GeneratePDFReport.
' ReportName, objError and ObjSourceDataset are page-level members shared between the handler and
' the generators.
Imports System
Imports System.Data
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Collections
Imports eTimeTrackLiteLibrary
Imports System.Collections.Generic
Imports Microsoft.Reporting.WebForms

Partial Class Reports_SummaryReport
    Inherits System.Web.UI.Page

    Protected Sub btn_GenerateReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_GenerateReport.Click
        Dim todate As String
        Dim FilterExpression As String
        Dim fromdate As String
        FilterExpression = ""
        Dim EmployeeList As New ArrayList
        ' ReportName is a page member rather than a local, so the generators and helpers can read
        ' the same title.
        ReportName = ReportProtoType.Title

        If ReportName = "Yearly Summary Report" Or ReportName = "Leave Summary Report" Then
            ' Builds the attendance-year start from the chosen year plus the start month and day
            ' in the session MasterSettings. For example, year 2023, month 4 and day 1 give
            ' 2023-4-1.
            fromdate = CStr(CDate(drp_YearlyFromYear.SelectedValue + "-" + CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).AttendanceYearStartMonth + "-" + CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).AttendanceYearStartDate))
            If ReportName = "Leave Summary Report" Then
                Dim firstAttendanceDay As Date
                ' Today's date with the time part dropped, so it compares cleanly with the
                ' computed year start.
                firstAttendanceDay = CDate(Now.Year & "-" & Now.Month & "-" & Now.Day)

                ' For the leave report, a year that has not started yet is moved back one year.
                ' With 2024 chosen, a start of 2024-04-01 and today 2024-02-10, the range begins
                ' on 2023-04-01 instead.
                If firstAttendanceDay < CDate(fromdate) Then
                    fromdate = CStr(CDate(CStr(CInt(drp_YearlyFromYear.SelectedValue) - 1) + "-" + CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).AttendanceYearStartMonth + "-" + CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).AttendanceYearStartDate))
                End If

            End If


            ' The end is one year after the start, minus a day: 2023-04-01 becomes 2024-04-01 and
            ' then 2024-03-31.
            todate = CStr(DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Year, 1, CDate(fromdate))))
            ' Caps the end at today, so a year still in progress is reported only up to the
            ' current date.
            If CDate(todate) > CDate(Now.ToString("yyyy-MM-dd")) Then
                todate = CStr(CDate(Now.ToString("yyyy-MM-dd")))
            End If
        ElseIf ReportName = "Employee Details Report" Then
            ' ReportType keeps the chosen status for use outside this handler.
            ReportType = drp_status.Text
            ' Single quotes in the status are doubled so they stay inside the quoted literal of
            ' the filter. The trailing "and " is trimmed off further down.
            FilterExpression = "EmployeesStatus='" & drp_status.Text.Replace("'", "''") & "' and "
        ElseIf ReportName = "MUSTER ROLL CUM WAGES REGISTER" Or ReportName = "FORM J" Or ReportName = "Detailed Form J Report" Then
            ' The month reports start on the chosen year and month, using the attendance-year
            ' start day as the day of the month, stored as yyyy-MM-dd.
            fromdate = CDate(drp_SelectYrear.SelectedValue + "-" + drp_SelectMonth.SelectedValue + "-" + CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).AttendanceYearStartDate).ToString("yyyy-MM-dd")
            ' Covers one month less a day, so a start of 2024-02-01 ends on 2024-02-29.
            todate = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 1, CDate(fromdate))).ToString("yyyy-MM-dd")
            If CDate(todate) > CDate(Now.ToString("yyyy-MM-dd")) Then
                todate = CStr(CDate(Now.ToString("yyyy-MM-dd")))
            End If
        ElseIf ReportName = "Employees Shift Scheduler" Then
            ' Same month range as the muster-roll reports, but with no cap at today, so the
            ' scheduler always covers the whole month, future days included.
            fromdate = CDate(drp_SelectYrear.SelectedValue + "-" + drp_SelectMonth.SelectedValue + "-" + CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).AttendanceYearStartDate).ToString("yyyy-MM-dd")
            todate = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 1, CDate(fromdate))).ToString("yyyy-MM-dd")
        ElseIf ReportName = "Monthly PT Report" Then
        ElseIf ReportName = "Monthly ESIC Report" Then
        ElseIf ReportName = "Monthly TDS Report" Then
        ElseIf ReportName = "Monthly PF Report" Then
        ElseIf ReportName = "Monthly OT Details Report" Then
        ElseIf ReportName = "Monthly LOP Report" Then
        End If


        ' objError is reset on each click so that messages from an earlier request are not
        ' reported again.
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' A False result from the filter builder ends the handler here without loading employees.
        If GetFilterExpressionForEmployeeArrayList(FilterExpression) Then
            ' The employee list is limited to the session user's company list and invisible-access
            ' setting, and is filtered by FilterExpression. Rows go into EmployeeList and failures
            ' go into objError.
            eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeDetailsInArraylist(CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, FilterExpression, EmployeeList, objError, Nothing)

            If objError.Message = "" Then
                ' An empty employee list stops the handler with a message before any report work
                ' is done.
                If EmployeeList.Count <= 0 Then
                    DisplayMessageBox("No Record Found")
                    Exit Sub
                ElseIf objError.Message = "" Then
                    ' Removes the last "and" and everything after it. "EmployeesStatus='Active'
                    ' and " becomes "EmployeesStatus='Active' ".
                    If FilterExpression.Length > 0 And FilterExpression.Contains("and") Then
                        FilterExpression = FilterExpression.Substring(0, FilterExpression.LastIndexOf("and"))
                    Else
                        ' With no condition to keep, the filter falls back to CompanyId>0 so that
                        ' later filters still have a valid left-hand side.
                        FilterExpression = " CompanyId>0 "
                    End If
                    If ReportName = "Yearly Summary Report" Then
                        ' Attendance is recalculated over the computed range only for the yearly
                        ' report and only when the box is ticked, before that report reads its
                        ' data.
                        If chk_RecalculateAttendance.Checked = True Then
                            calculateAttendance(CDate(fromdate), CDate(todate), FilterExpression)
                        End If
                    End If
                Else
                    Exit Sub
                End If
            Else
                DisplayMessageBox(objError.Message)
                Exit Sub
            End If
        Else
            Exit Sub
        End If

        ' Dispatches on the title. The payroll-style reports receive no dates. For the employee
        ' details report, fromdate and todate are never assigned, so they are passed on as
        ' Nothing.
        If ReportProtoType.Title = "Yearly Summary Report" Then
            Generate_Yearly_Status_Report(FilterExpression, fromdate, todate, EmployeeList)
        ElseIf ReportProtoType.Title = "Leave Summary Report" Then
            Generate_Leave_Summary_Report(FilterExpression, fromdate, todate, EmployeeList)
        ElseIf ReportProtoType.Title = "MUSTER ROLL CUM WAGES REGISTER" Or ReportProtoType.Title = "FORM J" Or ReportName = "Detailed Form J Report" Then
            Generate_Maharastra_Muster_Roll_Report(FilterExpression, fromdate, todate, EmployeeList)
        ElseIf ReportName = "Monthly PT Report" Then
            Generate_Payslip_Report(FilterExpression, EmployeeList)
        ElseIf ReportName = "Monthly ESIC Report" Then
            Generate_Payslip_Report(FilterExpression, EmployeeList)
        ElseIf ReportName = "Monthly TDS Report" Then
            Generate_Payslip_Report(FilterExpression, EmployeeList)
        ElseIf ReportName = "Monthly PF Report" Then
            Generate_Payslip_Report(FilterExpression, EmployeeList)
        ElseIf ReportName = "Monthly OT Details Report" Then
            Generate_Payslip_Report(FilterExpression, EmployeeList)
        ElseIf ReportName = "Monthly LOP Report" Then
            Generate_Payslip_Report(FilterExpression, EmployeeList)
        ElseIf ReportName = "Generate Pay Slip" Then
            Generate_Payslip_Report(FilterExpression, EmployeeList)
        ElseIf ReportName = "Bank Transfer Statement" Then
            Generate_Payslip_Report(FilterExpression, EmployeeList)
        ElseIf ReportName = "Generate Payslip With Attendance Details" Then
            Generate_Payslip_Report(FilterExpression, EmployeeList)
        ElseIf ReportName = "Form 2A" Then
            Generate_Payslip_Report(FilterExpression, EmployeeList)
        ElseIf ReportName = "Employees Shift Scheduler" Then
            Generate_Employee_Shift_Scheduler(FilterExpression, fromdate, todate, EmployeeList)
        Else
            Generate_Employee_Detail_Report(FilterExpression, fromdate, todate, EmployeeList)
        End If
    End Sub

    Private Sub Generate_Yearly_Status_Report(ByVal FilterExpression As String, ByVal FromDate As String, ByVal ToDate As String, ByVal objEmployeeList As ArrayList)
        Dim Count As Integer
        ' The logo choice travels to the RDLC as the string "Y" or "N" in the ShowLogo parameter.
        Dim ShowCompanyLogo As String = "N"
        If chk_ShowCompanyLogo.Checked Then
            ShowCompanyLogo = "Y"
        End If
        Dim objEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee
        Dim objAttendanceDetails As New AttendanceDetails
        Count = 0
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        ' A second guard for callers that pass an empty list.
        If objEmployeeList.Count < 1 Then
            DisplayMessageBox(" No Employee Exists.")
            Exit Sub
        Else
            Dim ReportName As String

            ReportName = ReportProtoType.Title
            ' Adds the date range to the employee filter with #yyyy-MM-dd# literals, so the range
            ' is inclusive on both ends.
            FilterExpression = FilterExpression + " and AttendanceDate >= #" + CDate(FromDate).ToString("yyyy-MM-dd") + "# and AttendanceDate <= #" + CDate(ToDate).ToString("yyyy-MM-dd") + "#"
            eTimeTrackLiteLibrary.Manage.ReportManagement.LoadReportDataForYearlySummary(FilterExpression, objError, ObjSourceDataset)
            If objError.Message <> "" Then
                DisplayMessageBox(objError.Message)
                Exit Sub
            Else
                ' If the range has no attendance rows, the datasets are released and a message is
                ' shown instead of a report.
                If ObjSourceDataset.Tables(0).Rows.Count > 0 Then

                    While Count < objEmployeeList.Count
                        ' Every employee is processed against the same source dataset and writes
                        ' into the one shared AttendanceDetails object.
                        Me.CalculateYearlySummary(objEmployeeList(Count), CDate(FromDate), CDate(ToDate), ObjSourceDataset, objAttendanceDetails)
                        Count = Count + 1
                    End While
                    ' The Dates and ReportDetails tables are filled before they are read into the
                    ' data sources below.
                    getAttendanceDates(CDate(FromDate), CDate(ToDate), objAttendanceDetails)
                    GetReportDetails(objAttendanceDetails, FromDate, ToDate, ReportName)
                    Dim AttendanceLog As New ReportDataSource
                    ' Each data source name must match a dataset name in the RDLC, or the local
                    ' report cannot bind it.
                    AttendanceLog.Name = "AttendanceDetails_AttendanceLog"
                    AttendanceLog.Value = objAttendanceDetails.Tables("AttendanceLog")

                    Dim ReportDetails As New ReportDataSource
                    ReportDetails.Name = "AttendanceDetails_ReportDetails"
                    ReportDetails.Value = objAttendanceDetails.Tables("ReportDetails")

                    Dim SummaryDetails As New ReportDataSource
                    SummaryDetails.Name = "AttendanceDetails_EmployeeAttendance"
                    SummaryDetails.Value = objAttendanceDetails.Tables("EmployeeAttendance")

                    Dim Dates As New ReportDataSource
                    Dates.Name = "AttendanceDetails_Dates"
                    Dates.Value = objAttendanceDetails.Tables("Dates")

                    ' Reset clears the viewer's earlier report definition and data so that a
                    ' different ReportPath can be loaded on this request.
                    ReportViewer1.Reset()
                    ReportViewer1.ProcessingMode = ProcessingMode.Local
                    ' An estimated page count avoids working out the exact total before the report
                    ' is shown.
                    ReportViewer1.PageCountMode = PageCountMode.Estimate
                    ReportViewer1.BackColor = Drawing.Color.White
                    ' Lets the report load images from external paths.
                    ReportViewer1.LocalReport.EnableExternalImages = True

                    ReportViewer1.LocalReport.DataSources.Clear()

                    ReportViewer1.LocalReport.DataSources.Add(AttendanceLog)
                    ReportViewer1.LocalReport.DataSources.Add(ReportDetails)
                    ReportViewer1.LocalReport.DataSources.Add(SummaryDetails)
                    ReportViewer1.LocalReport.DataSources.Add(Dates)
                    Dim parameters As New List(Of ReportParameter)()
                    Dim param As New ReportParameter("ShowLogo", ShowCompanyLogo)
                    parameters.Add(param)
                    ' ReportPath is set before SetParameters, because the parameters are checked
                    ' against the loaded report definition.
                    ReportViewer1.LocalReport.ReportPath = "Reports/YearlyAttendance_SummaryReport.rdlc"
                    ReportViewer1.LocalReport.SetParameters(parameters)
                    ' The DataTable objects are already held by the ReportDataSource values, so
                    ' clearing and disposing the datasets before GeneratePDFReport only releases
                    ' the containers. ObjSourceDataset is left as Nothing for the next use.
                    ObjSourceDataset.Tables.Clear()
                    ObjSourceDataset.Dispose()
                    ObjSourceDataset = Nothing
                    objAttendanceDetails.Tables.Clear()
                    objAttendanceDetails.Dispose()
                    objAttendanceDetails = Nothing
                    GeneratePDFReport()

                Else
                    ObjSourceDataset.Tables.Clear()
                    ObjSourceDataset.Dispose()
                    ObjSourceDataset = Nothing
                    objAttendanceDetails.Tables.Clear()
                    objAttendanceDetails.Dispose()
                    objAttendanceDetails = Nothing
                    DisplayMessageBox("No AttendanceLog exists .")
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the leave summary for the already computed attendance-year range, one row set per
    ''' employee, and renders LeaveSummary.rdlc with ShowLogo.
    ''' </summary>
    Sub Generate_Leave_Summary_Report(ByVal FilterExpression As String, ByVal FromDate As String, ByVal ToDate As String, ByVal objEmployeeList As ArrayList)

        Dim ShowCompanyLogo As String = "N"
        If chk_ShowCompanyLogo.Checked Then
            ShowCompanyLogo = "Y"
        End If
        Dim objEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee
        Dim listLeaveSummary As New ArrayList
        Dim objAttendanceDetails As New AttendanceDetails
        Dim CountEmployee As Integer = 0
        Dim ObjError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ReportName As String = ReportProtoType.Title
        ' This is the day difference without the end day: 2023-04-01 to 2024-03-31 gives 365.
        Dim LeaveDays As Integer = DateDiff(DateInterval.Day, CDate(FromDate), CDate(ToDate))

        If objEmployeeList.Count < 1 Then
            DisplayMessageBox(" No Employee Exists.")
            Exit Sub
        End If
        ' The employee filter is widened with the from and to dates before the leave entries are
        ' loaded.
        FilterExpression = DatewiseFilterExpressionwithFromDateAndTodate(FilterExpression, CDate(FromDate), CDate(ToDate))

        ' Any load error stops the report before leave types are fetched.
        eTimeTrackLiteLibrary.Manage.ReportManagement.GetLeaveEntryDetailsWithFilterExperession(FilterExpression, ObjError, ObjSourceDataset)
        If ObjError.Message <> "" Then
            DisplayMessageBox(ObjError.Message)
            Exit Sub
        End If
        Dim dv As New DataView
        ' The leave types are fetched once into dv and then reused for every employee.
        eTimeTrackLiteLibrary.Manage.LeaveTypeManagement.GetLeaveTypeDetails(dv, ObjError)
        If ObjError.Message <> "" Then
            DisplayMessageBox(ObjError.Message)
            Exit Sub
        End If

        While CountEmployee < objEmployeeList.Count
            ' Each employee's leave entries are summarised into the shared AttendanceDetails,
            ' using the same range as the filter.
            CalculateLeaveSummary(objEmployeeList(CountEmployee), dv, ObjSourceDataset, objAttendanceDetails, FromDate, ToDate)
            CountEmployee = CountEmployee + 1
        End While
        ' ReportDetails gets the title and the range for the report header, and it is bound
        ' together with LeaveSummary below.
        GetReportDetails(objAttendanceDetails, FromDate, ToDate, ReportName)
        Dim LeaveSummary As New ReportDataSource
        LeaveSummary.Name = "AttendanceDetails_LeaveSummary"
        LeaveSummary.Value = objAttendanceDetails.Tables("LeaveSummary")

        Dim ReportDetails As New ReportDataSource
        ReportDetails.Name = "AttendanceDetails_ReportDetails"
        ReportDetails.Value = objAttendanceDetails.Tables("ReportDetails")

        ' Unlike the yearly report, this one leaves processing mode and page count mode at
        ' whatever Reset restores.
        ReportViewer1.Reset()
        ReportViewer1.LocalReport.EnableExternalImages = True

        ReportViewer1.LocalReport.DataSources.Clear()

        ReportViewer1.LocalReport.DataSources.Add(LeaveSummary)
        ReportViewer1.LocalReport.DataSources.Add(ReportDetails)

        Dim parameters As New List(Of ReportParameter)()
        Dim param As New ReportParameter("ShowLogo", ShowCompanyLogo)
        parameters.Add(param)

        ReportViewer1.LocalReport.ReportPath = "Reports/LeaveSummary.rdlc"
        ReportViewer1.LocalReport.SetParameters(parameters)
        ' Releases both datasets before rendering, because the report data sources already hold
        ' the needed tables.
        ObjSourceDataset.Tables.Clear()
        ObjSourceDataset.Dispose()
        ObjSourceDataset = Nothing
        objAttendanceDetails.Tables.Clear()
        objAttendanceDetails.Dispose()
        objAttendanceDetails = Nothing
        GeneratePDFReport()
    End Sub
End Class
