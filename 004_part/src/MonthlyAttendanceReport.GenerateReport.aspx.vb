' Builds a monthly attendance report for a list of employees and hands it to a local ReportViewer.
' Generate_Monthly_Status_Report loads attendance data for the date range into ObjSourceDataset.
' It then either exports that data to CSV, or runs, for each employee, the calculation that
' matches ReportType, with every call sharing one AttendanceDetails dataset. Four tables of that
' dataset are then bound to the viewer by name, and an .rdlc layout and its parameters are chosen
' from the report title and ReportType. Finally the working datasets are released, and
' GeneratePDFReport is called only when the EmployeeAttendance table has rows; otherwise a message
' is shown.
Imports System
Imports System.Data
Imports System.Collections
Imports System.Collections.Generic
Imports System.Linq
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web.SessionState
Imports Microsoft.VisualBasic
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.DBManager
Imports OboutInc
Imports System.Drawing
Imports System.Data.Common
Imports System.Web.Configuration
Imports System.Security.Cryptography
Imports System.Web.Security
Imports Microsoft.Reporting.WebForms

Partial Public Class Reports_MonthlyAttendanceReport
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState


    ''' <summary>
    ''' Entry point for one report run. FromDate and ToDate are strings parsed with CDate wherever a
    ''' date is needed, so a value that can't be parsed throws InvalidCastException. objEmployeeList
    ''' must hold only Data.Master.Employee objects, since each item is cast with CType in the
    ''' per-employee loop. FilterExpression is only forwarded to LoadReportData.
    ''' </summary>
    Private Sub Generate_Monthly_Status_Report(ByVal FilterExpression As String, ByVal FromDate As String, ByVal ToDate As String, ByVal objEmployeeList As ArrayList)
        'Fetch date difference
        Dim DaysCount As Integer
        ' This is a string, "Y" or "N", because it goes unchanged into the ShowLogo report
        ' parameter, whose value is a string.
        Dim blnShowCompanyLogo As String = "N"
        'Show Company Logo
        If (chk_ShowCompanyLogo.Checked) Then
            blnShowCompanyLogo = "Y"
        End If

        Dim objEmployee As New Data.Master.Employee
        Dim objEmployeeDetailsList As New ArrayList
        ' One dataset is shared by every calculation call, by getAttendanceDates and by
        ' GetReportDetails. Its AttendanceLog, ReportDetails, EmployeeAttendance and Dates tables
        ' are bound to the viewer later.
        Dim objAttendanceDetails As New AttendanceDetails
        Dim intIndex As Integer = 0
        Dim objErrorObj As New Data.Common.ErrorObj
        ' The title, not ReportType, decides whether any .rdlc layout is chosen below: only
        ' "Monthly Status Report" and "Monthly Form 13 Status Report" lead to one.
        Dim ReportName As String = ReportProtoType.Title

        ' DaysCount is a difference in days, not an inclusive count: a range from the 1st to the
        ' 30th gives 29, and a single-day range gives 0. Each calculation method receives this
        ' value together with the parsed FromDate.
        DaysCount = DateDiff(DateInterval.Day, CDate(FromDate), CDate(ToDate))
        ' The list is checked before LoadReportData, so an empty list shows a message and skips
        ' loading entirely.
        If objEmployeeList.Count < 1 Then
            DisplayMessageBox(" No Employee Exists.")
            Exit Sub
        End If
        Dim StrStackTrace As String = "Begin " + Now.ToString("hh:mm:ss.fff")

        ' ObjSourceDataset is passed in here, and its first table is what every later branch
        ' reads.
        Me.LoadReportData(FilterExpression, FromDate, ToDate, ObjSourceDataset)


        ' Both CSV variants work straight from the loaded table and return before the row-count
        ' check, the per-employee calculations and the viewer setup, so no report is rendered for
        ' them.
        If ReportType = "CSV Export" Then
            Me.ExportToExcelMonthlySummaryDetails(ObjSourceDataset.Tables(0), objEmployeeList, FromDate, ToDate, objEmployeeList)
            Exit Sub
        ElseIf ReportType = "Custom CSV Export" Then
            Me.ExportToExcelMonthlySummaryDetailsForSpine(ObjSourceDataset.Tables(0), objEmployeeList, FromDate, ToDate, objEmployeeList)
            Exit Sub
        End If

        StrStackTrace = StrStackTrace + vbNewLine + "Parsing " + Now.ToString("hh:mm:ss.fff")

        ' When the source table has no rows, nothing is calculated or bound, and only the message
        ' at the end of this block is shown.
        If ObjSourceDataset.Tables(0).Rows.Count > 0 Then

            ' The loop walks the employees by index and hands each one to the single calculation
            ' that matches ReportType. A ReportType with no branch here, such as "Monthly Sheet
            ' Designation", passes through the loop without doing anything.
            While intIndex < objEmployeeList.Count

                If (ReportType = "Basic Report") Then

                    Me.CalculateMonthlyStatusReport(CType(objEmployeeList(intIndex), Data.Master.Employee), DaysCount, CDate(FromDate), ObjSourceDataset, objAttendanceDetails)


                ElseIf (ReportType = "Basic Work Duration") Then

                    Me.CalculateBasicWorkingDuration(CType(objEmployeeList(intIndex), Data.Master.Employee), DaysCount, CDate(FromDate), ObjSourceDataset, objAttendanceDetails)

                ElseIf (ReportType = "Detailed Work Duration") Then
                    Me.CalculateDetailedWorkingDuration(CType(objEmployeeList(intIndex), Data.Master.Employee), DaysCount, CDate(FromDate), ObjSourceDataset, objAttendanceDetails)

                ElseIf (ReportType = "Detailed Work Duration(Four Punch)") Then
                    Me.CalculateDetailedWorkingDurationFourPunch(CType(objEmployeeList(intIndex), Data.Master.Employee), DaysCount, CDate(FromDate), ObjSourceDataset, objAttendanceDetails)
                ElseIf (ReportType = "Summary Report") Then

                    Me.CalculateMonthlySummary(CType(objEmployeeList(intIndex), Data.Master.Employee), DaysCount, CDate(FromDate), ObjSourceDataset, objAttendanceDetails)


                ElseIf (ReportType = "Periodwise Report") Then

                    Me.CalculatePeriodwiseReportSummary(CType(objEmployeeList(intIndex), Data.Master.Employee), DaysCount, CDate(FromDate), ObjSourceDataset, objAttendanceDetails)

                ElseIf (ReportType = "OT Summary" Or ReportType = "Monthly Hour Wise Summary") Then

                    ' These two report types share one calculation, so ReportType is passed on for
                    ' it to tell them apart; they differ again only in the .rdlc chosen below.
                    Me.CalculateOTSummary(CType(objEmployeeList(intIndex), Data.Master.Employee), DaysCount, CDate(FromDate), ObjSourceDataset, objAttendanceDetails, ReportType)

                ElseIf (ReportType = "Custom Monthly Status Report") Then

                    Me.CalculateCustomMonthlyStatusReport(CType(objEmployeeList(intIndex), Data.Master.Employee), DaysCount, CDate(FromDate), ObjSourceDataset, objAttendanceDetails)

                ElseIf (ReportType = "Monthly Late Arrival Early Departure Report") Then

                    Me.CalculateMonthlyLateArrivalEarlyDepartureReport(CType(objEmployeeList(intIndex), Data.Master.Employee), DaysCount, CDate(FromDate), ObjSourceDataset, objAttendanceDetails)
                ElseIf (ReportType = "Late+Early Muster Detail") Then

                    Me.CalculateMonthlyLateEarlyMusterReport(CType(objEmployeeList(intIndex), Data.Master.Employee), DaysCount, CDate(FromDate), ObjSourceDataset, objAttendanceDetails)

                ElseIf (ReportType = "Monthly First In Report") Then

                    Me.CalculateMonthlyFirstInDetails(CType(objEmployeeList(intIndex), Data.Master.Employee), DaysCount, CDate(FromDate), ObjSourceDataset, objAttendanceDetails)

                ElseIf (ReportType = "Form13 Report") Then
                    ' Only the Form 13 calculation also takes the parsed ToDate, in addition to
                    ' FromDate and DaysCount.
                    Me.CalculateMonthlyForm13StatusReport(CType(objEmployeeList(intIndex), Data.Master.Employee), DaysCount, CDate(FromDate), ObjSourceDataset, objAttendanceDetails, CDate(ToDate))
                End If



                intIndex = intIndex + 1
            End While

            ' This report is built per row of dtDistinctResult, one per company and designation,
            ' not per employee. Rows with an empty designation are skipped. An exception raised
            ' while computing a row is shown and nothing is rendered.
            If ReportType = "Monthly Sheet Designation" Then
                Dim companyIcount As Integer
                Dim strCompanyId As String
                Dim strDesignation As String
                Dim blnCount As String
                Try
                    For companyIcount = 0 To Me.dtDistinctResult.Rows.Count() - 1
                        ' ToString turns a DBNull cell into an empty string, so a row whose
                        ' Designation is null is skipped by the check below in the same way as an
                        ' empty one.
                        strCompanyId = Me.dtDistinctResult.Rows(companyIcount).Item("CompanyId").ToString
                        strDesignation = Me.dtDistinctResult.Rows(companyIcount).Item("Designation").ToString
                        ' The Count column is read as text and forwarded as it is; its value is
                        ' not checked here.
                        blnCount = Me.dtDistinctResult.Rows(companyIcount).Item("Count").ToString
                        If (Not strDesignation = "") Then
                            Me.CalculateMonthlySheetDesignationSummary(strCompanyId, strDesignation, blnCount, DaysCount, CDate(FromDate), ObjSourceDataset, objAttendanceDetails)
                        End If

                    Next
                Catch ex As Exception
                    DisplayMessageBox(ex.Message)
                    Exit Sub
                End Try

            End If


            StrStackTrace = StrStackTrace + vbNewLine + "getAttendanceDates " + Now.ToString("hh:mm:ss.fff")
            ' This runs after every calculation and before the tables are bound, so whatever it
            ' adds to objAttendanceDetails is in place when the tables are read below.
            Me.getAttendanceDates(CDate(FromDate), CDate(ToDate), objAttendanceDetails)

            StrStackTrace = StrStackTrace + vbNewLine + "GetReportDetails " + Now.ToString("hh:mm:ss.fff")


            Me.GetReportDetails(objAttendanceDetails, FromDate, ToDate, ReportProtoType.Title)
            ' Each ReportDataSource name must match a dataset name defined in the .rdlc chosen
            ' below, or local processing fails at render time. The values are tables looked up by
            ' name in objAttendanceDetails.
            Dim attendanceLogDatasource As New ReportDataSource()
            attendanceLogDatasource.Name = "AttendanceDetails_AttendanceLog"
            attendanceLogDatasource.Value = objAttendanceDetails.Tables("AttendanceLog")

            Dim reportDetailsDatasource As New ReportDataSource()
            reportDetailsDatasource.Name = "AttendanceDetails_ReportDetails"
            reportDetailsDatasource.Value = objAttendanceDetails.Tables("ReportDetails")

            Dim employeeAttendanceDatasource As New ReportDataSource()
            employeeAttendanceDatasource.Name = "AttendanceDetails_EmployeeAttendance"
            employeeAttendanceDatasource.Value = objAttendanceDetails.Tables("EmployeeAttendance")

            Dim datesDatasource As New ReportDataSource()
            datesDatasource.Name = "AttendanceDetails_Dates"
            datesDatasource.Value = objAttendanceDetails.Tables("Dates")

            ' Reset returns the viewer to its default state, so the layout path, data sources and
            ' parameters from an earlier request don't carry over into this one.
            ReportViewer1.Reset()

            ReportViewer1.ProcessingMode = Microsoft.Reporting.WebForms.ProcessingMode.Local
            ' With Estimate, the viewer reports page counts without first processing the whole
            ' report.
            ReportViewer1.PageCountMode = Microsoft.Reporting.WebForms.PageCountMode.Estimate
            ReportViewer1.BackColor = Color.White


            ' External images are turned off, so image references in the layout that point outside
            ' the report are not loaded.
            ReportViewer1.LocalReport.EnableExternalImages = False
            ReportViewer1.LocalReport.DataSources.Clear()
            ReportViewer1.LocalReport.DataSources.Add(attendanceLogDatasource)
            ReportViewer1.LocalReport.DataSources.Add(reportDetailsDatasource)
            ReportViewer1.LocalReport.DataSources.Add(employeeAttendanceDatasource)
            ReportViewer1.LocalReport.DataSources.Add(datesDatasource)


            ' Other titles get data sources but no ReportPath from this method. Within these two
            ' titles, ReportPath is always set before SetParameters, because SetParameters checks
            ' the supplied parameter names against the loaded layout.
            If ReportName = "Monthly Status Report" Or ReportName = "Monthly Form 13 Status Report" Then

                ' Each ReportType maps to its own .rdlc. Most layouts take only ShowLogo, while
                ' the grouped layouts also take RpGroupType.
                If ReportType = "Detailed Work Duration" Then
                    Dim reportparams As List(Of ReportParameter) = New List(Of ReportParameter)
                    'Show logo
                    Dim ShowlogoParameter As New ReportParameter("ShowLogo", blnShowCompanyLogo)
                    reportparams.Add(ShowlogoParameter)
                    ReportViewer1.LocalReport.ReportPath = "Reports/WorkDurationReport.rdlc"
                    ReportViewer1.LocalReport.SetParameters(reportparams)

                ElseIf ReportType = "Detailed Work Duration(Four Punch)" Then
                    Dim reportparams As List(Of ReportParameter) = New List(Of ReportParameter)
                    'Show logo
                    Dim ShowlogoParameter As New ReportParameter("ShowLogo", blnShowCompanyLogo)
                    reportparams.Add(ShowlogoParameter)
                    ReportViewer1.LocalReport.ReportPath = "Reports/WorkDurationReportFourPunch.rdlc"
                    ReportViewer1.LocalReport.SetParameters(reportparams)

                ElseIf ReportType = "Basic Report" Then

                    ReportViewer1.LocalReport.ReportPath = "Reports/MonthlyStatus_BasicReport.rdlc"
                    ' RpGroupType carries the selected value of drp_GroupOrder into the layout;
                    ' the same parameter appears in the Late+Early Muster, First In and Form 13
                    ' branches.
                    Dim GroupTypeValue As String = Me.drp_GroupOrder.SelectedValue
                    Dim reportparams As List(Of ReportParameter) = New List(Of ReportParameter)
                    'Group Type
                    Dim GroupTypeParameter As New ReportParameter("RpGroupType", GroupTypeValue)

                    reportparams.Add(GroupTypeParameter)
                    'Show logo
                    Dim ShowlogoParameter As New ReportParameter("ShowLogo", blnShowCompanyLogo)
                    reportparams.Add(ShowlogoParameter)
                    ReportViewer1.LocalReport.SetParameters(reportparams)

                ElseIf ReportType = "Summary Report" Then
                    Dim reportparams As List(Of ReportParameter) = New List(Of ReportParameter)
                    'Show logo
                    Dim ShowlogoParameter As New ReportParameter("ShowLogo", blnShowCompanyLogo)
                    reportparams.Add(ShowlogoParameter)
                    ReportViewer1.LocalReport.ReportPath = "Reports/MonthlyStatus_SummraryReport.rdlc"
                    ReportViewer1.LocalReport.SetParameters(reportparams)


                ElseIf ReportType = "Periodwise Report" Then


                    Dim reportparams As List(Of ReportParameter) = New List(Of ReportParameter)
                    'Show logo
                    Dim ShowlogoParameter As New ReportParameter("ShowLogo", blnShowCompanyLogo)
                    reportparams.Add(ShowlogoParameter)
                    ReportViewer1.LocalReport.ReportPath = "Reports/PeriodWiseReport.rdlc"
                    ReportViewer1.LocalReport.SetParameters(reportparams)

                ElseIf (ReportType = "Basic Work Duration") Then

                    Dim reportparams As List(Of ReportParameter) = New List(Of ReportParameter)
                    'Show logo
                    Dim ShowlogoParameter As New ReportParameter("ShowLogo", blnShowCompanyLogo)
                    reportparams.Add(ShowlogoParameter)
                    ReportViewer1.LocalReport.ReportPath = "Reports/BasicWorkDurationReport.rdlc"
                    ReportViewer1.LocalReport.SetParameters(reportparams)

                ElseIf (ReportType = "OT Summary") Then

                    Dim reportparams As List(Of ReportParameter) = New List(Of ReportParameter)
                    'Show logo
                    Dim ShowlogoParameter As New ReportParameter("ShowLogo", blnShowCompanyLogo)
                    reportparams.Add(ShowlogoParameter)
                    ReportViewer1.LocalReport.ReportPath = "Reports/MonthlyOTReport.rdlc"
                    ReportViewer1.LocalReport.SetParameters(reportparams)
                ElseIf (ReportType = "Monthly Hour Wise Summary") Then

                    Dim reportparams As List(Of ReportParameter) = New List(Of ReportParameter)
                    'Show logo
                    Dim ShowlogoParameter As New ReportParameter("ShowLogo", blnShowCompanyLogo)
                    reportparams.Add(ShowlogoParameter)
                    ReportViewer1.LocalReport.ReportPath = "Reports/MonthlyOTSummaryHourwise.rdlc"
                    ReportViewer1.LocalReport.SetParameters(reportparams)

                ElseIf (ReportType = "Custom Monthly Status Report") Then

                    Dim reportparams As List(Of ReportParameter) = New List(Of ReportParameter)
                    'Show logo
                    Dim ShowlogoParameter As New ReportParameter("ShowLogo", blnShowCompanyLogo)
                    reportparams.Add(ShowlogoParameter)
                    ReportViewer1.LocalReport.ReportPath = "Reports/CustomMonthlyStatusReport.rdlc"
                    ReportViewer1.LocalReport.SetParameters(reportparams)

                ElseIf (ReportType = "Monthly Late Arrival Early Departure Report") Then

                    Dim reportparams As List(Of ReportParameter) = New List(Of ReportParameter)
                    'Show logo
                    Dim ShowlogoParameter As New ReportParameter("ShowLogo", blnShowCompanyLogo)
                    reportparams.Add(ShowlogoParameter)

                    ' Both heading parameters receive the same value from txt_LateEarlyGraceValue,
                    ' so the late and early columns share one label value.
                    Dim LateArrivalHeading As New ReportParameter("LateArrivalLabel", txt_LateEarlyGraceValue.Value)
                    reportparams.Add(LateArrivalHeading)
                    Dim EarlyDepartureHeading As New ReportParameter("EarlyDepartureLabel", txt_LateEarlyGraceValue.Value)
                    reportparams.Add(EarlyDepartureHeading)

                    ReportViewer1.LocalReport.ReportPath = "Reports/MonthlyLateArrivalEarlyDepartureReport.rdlc"

                    ReportViewer1.LocalReport.SetParameters(reportparams)
                ElseIf (ReportType = "Late+Early Muster Detail") Then

                    ReportViewer1.LocalReport.ReportPath = "Reports/MonthlyLateEarlyMusterReport.rdlc"
                    Dim GroupTypeValue As String = Me.drp_GroupOrder.SelectedValue
                    Dim reportparams As List(Of ReportParameter) = New List(Of ReportParameter)
                    'Group Type
                    Dim GroupTypeParameter As New ReportParameter("RpGroupType", GroupTypeValue)

                    reportparams.Add(GroupTypeParameter)
                    'Show logo
                    Dim ShowlogoParameter As New ReportParameter("ShowLogo", blnShowCompanyLogo)
                    reportparams.Add(ShowlogoParameter)
                    ReportViewer1.LocalReport.SetParameters(reportparams)

                ElseIf (ReportType = "Monthly Sheet Designation") Then

                    ' This layout gets data sources but no parameters, so rendering depends on it
                    ' declaring no parameter that requires a value.
                    ReportViewer1.LocalReport.ReportPath = "Reports/MonthlySheetDesignation.rdlc"

                ElseIf (ReportType = "Monthly First In Report") Then
                    ReportViewer1.LocalReport.ReportPath = "Reports/MonthlyFirstInReport.rdlc"
                    Dim GroupTypeValue As String = Me.drp_GroupOrder.SelectedValue

                    Dim reportparams As List(Of ReportParameter) = New List(Of ReportParameter)
                    'Group Type
                    Dim GroupTypeParameter As New ReportParameter("RpGroupType", GroupTypeValue)

                    reportparams.Add(GroupTypeParameter)
                    'Show logo
                    Dim ShowlogoParameter As New ReportParameter("ShowLogo", blnShowCompanyLogo)
                    reportparams.Add(ShowlogoParameter)
                    ReportViewer1.LocalReport.SetParameters(reportparams)
                ElseIf (ReportType = "Form13 Report") Then
                    ' NumberOfWeeksinMonth chooses between two Form 13 layouts: a value of 6 uses
                    ' the six-week variant, and any other value uses the standard one.
                    If NumberOfWeeksinMonth = 6 Then
                        ReportViewer1.LocalReport.ReportPath = "Reports/Form13_Custom_week6.rdlc"
                    Else
                        ReportViewer1.LocalReport.ReportPath = "Reports/Form13_Custom.rdlc"

                    End If
                    Dim GroupTypeValue As String = Me.drp_GroupOrder.SelectedValue

                    Dim reportparams As List(Of ReportParameter) = New List(Of ReportParameter)
                    'Group Type
                    Dim GroupTypeParameter As New ReportParameter("RpGroupType", GroupTypeValue)

                    reportparams.Add(GroupTypeParameter)
                    'Show logo
                    Dim ShowlogoParameter As New ReportParameter("ShowLogo", blnShowCompanyLogo)
                    reportparams.Add(ShowlogoParameter)
                    ReportViewer1.LocalReport.SetParameters(reportparams)
                End If

            End If
            StrStackTrace = StrStackTrace + vbNewLine + "GetReportDetails " + Now.ToString("hh:mm:ss.fff")

            ' dtDistinctResult is released here for every report type, not only the designation
            ' one, and set to Nothing. A later run therefore needs it filled again before it is
            ' read.
            dtDistinctResult.Dispose()
            dtDistinctResult = Nothing
            ' Whether anything is rendered depends only on EmployeeAttendance having rows. Both
            ' branches release ObjSourceDataset and objAttendanceDetails first.
            If objAttendanceDetails.Tables("EmployeeAttendance").Rows.Count > 0 Then

                Me.ObjSourceDataset.Tables.Clear()
                Me.ObjSourceDataset.Dispose()
                Me.ObjSourceDataset = Nothing

                objAttendanceDetails.Tables.Clear()
                objAttendanceDetails.Dispose()
                objAttendanceDetails = Nothing

                ' GeneratePDFReport is called after ObjSourceDataset has been set to Nothing, so
                ' it must not read that field; the viewer already holds its data sources and
                ' layout.
                Me.GeneratePDFReport()


            Else
                Me.ObjSourceDataset.Tables.Clear()
                Me.ObjSourceDataset.Dispose()
                Me.ObjSourceDataset = Nothing

                objAttendanceDetails.Tables.Clear()
                objAttendanceDetails.Dispose()
                objAttendanceDetails = Nothing
                DisplayMessageBox("No Record Exists.")

            End If

        Else

            ' This is reached when LoadReportData left the first source table empty; the viewer is
            ' not touched.
            DisplayMessageBox("No AttendanceLog exists .")


        End If


    End Sub
End Class
