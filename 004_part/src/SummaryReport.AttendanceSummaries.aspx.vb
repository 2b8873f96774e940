' Builds the rows behind the page's local RDLC reports: per-leave-type summaries, a one-row
' calendar header, month-by-month yearly attendance grids, employee detail records and a shared
' report header row. Most builders write into tables of a typed AttendanceDetails dataset that the
' caller passes in. Generate_Employee_Detail_Report shows the full sequence: fill the detail table
' per employee, append the header row through GetReportDetails, bind both tables to ReportViewer1,
' then call GeneratePDFReport. The methods share page state: Session("LoginUser"), the recalculate
' and logo checkboxes, ReportType, ReportProtoType and the page-level ObjSourceDataset.
#Region "Imports"

Imports System.Collections.Generic
Imports System.Data
Imports System.Data.OleDb
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Manage
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Math
Imports System.Drawing
Imports Microsoft.Reporting.WebForms
Imports System.ComponentModel

#End Region

Partial Class Reports_SummaryReport
    Inherits System.Web.UI.Page

#Region "Calculating Leave Summary"
    ''' <summary>
    ''' Adds one LeaveSummary row per leave type for the employee, for the calendar year of
    ''' FromDate; ToDate and ObjSourceDataset are not read. If either library lookup reports an
    ''' error, a message is shown and no row is added for this employee.
    ''' </summary>
    Public Sub CalculateLeaveSummary(ByVal objemployee As eTimeTrackLiteLibrary.Data.Master.Employee, ByVal objLeaveTypeListView As DataView, ByVal ObjSourceDataset As DataSet, ByRef objTargetDataset As AttendanceDetails, ByVal FromDate As String, ByVal ToDate As String)
        'Carryforward leave not added

        Dim ObjLeaveError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim i As Integer = 0
        Dim ObjEmployeeLeaveSummary As New DataView
        ' Per-employee allowances for the year; a leave type without an entry here falls back to
        ' the type's YearlyLimit below.
        EmployeeLeaveManagement.GetEmployeeLeaveSummary(objemployee.EmployeeId, CDate(FromDate).Year.ToString(), ObjEmployeeLeaveSummary, ObjLeaveError, "")
        If ObjLeaveError.Message <> "" Then
            DisplayMessageBox(ObjLeaveError.Message)
            Exit Sub
        End If
        Dim ObjLeaveTakenSummary As New DataView
        ' Leave records for the year; each row carries LeaveTypeId, FromDate, ToDate and
        ' LeaveStatus, which are summed per type further down.
        EmployeeLeaveManagement.GetLeaveSummary(objemployee.EmployeeId, CDate(FromDate).Year.ToString(), ObjLeaveTakenSummary, ObjLeaveError)
        If ObjLeaveError.Message <> "" Then
            DisplayMessageBox(ObjLeaveError.Message)
            Exit Sub
        End If
        Dim objsummarydetails As DataRow
        Dim LeaveTakenIndex As Integer
        Dim TotalLeaveTaken As Double
        Dim LeaveAllowedIndex As Integer
        Dim LeaveDays As Double

        ' The outer loop walks leave types; each inner lookup rescans the whole employee view for
        ' that type.
        While objLeaveTypeListView.Count > i
            objsummarydetails = objTargetDataset.Tables("LeaveSummary").NewRow
            objsummarydetails("EmployeeCode") = objemployee.EmployeeCode
            objsummarydetails("EmployeeName") = objemployee.EmployeeName
            objsummarydetails("Department") = objemployee.DepartmentSName
            objsummarydetails("Company") = objemployee.CompanySName
            objsummarydetails("LeaveType") = objLeaveTypeListView(i)("LeaveTypeSName")
            objsummarydetails("CompanyLogo") = objemployee.CompanyLogo

            'Leave allowed
            If ObjEmployeeLeaveSummary.Count > 0 Then
                ' Linear search for this leave type's allowance; the first match wins, so a
                ' duplicate entry for the same type is ignored.
                LeaveAllowedIndex = 0
                While ObjEmployeeLeaveSummary.Count <> LeaveAllowedIndex
                    If objLeaveTypeListView(i)("LeaveTypeId") = ObjEmployeeLeaveSummary(LeaveAllowedIndex)("LeaveTypeId") Then
                        objsummarydetails("LeaveAllowed") = ObjEmployeeLeaveSummary(LeaveAllowedIndex)("AllowedLeaves")
                        Exit While
                    End If
                    LeaveAllowedIndex = LeaveAllowedIndex + 1
                End While
                ' The index reaches Count only when the search found no match, so the type's
                ' default yearly limit applies.
                If ObjEmployeeLeaveSummary.Count = LeaveAllowedIndex Then
                    objsummarydetails("LeaveAllowed") = objLeaveTypeListView(i)("YearlyLimit")
                End If
            Else
                objsummarydetails("LeaveAllowed") = objLeaveTypeListView(i)("YearlyLimit")
                ' The gender rule is checked only when the employee has no allowance entries at
                ' all; a type limited to the other gender then gets an allowance of 0 instead of
                ' its YearlyLimit.
                If Not (objemployee.Gender = objLeaveTypeListView(i)("Gender") Or objLeaveTypeListView(i)("Gender") = "All") Then
                    objsummarydetails("LeaveAllowed") = 0
                End If
            End If

            'Leave taken
            LeaveTakenIndex = 0
            TotalLeaveTaken = 0
            If ObjLeaveTakenSummary.Count > 0 Then
                While ObjLeaveTakenSummary.Count > LeaveTakenIndex
                    If objLeaveTypeListView(i)("LeaveTypeId") = ObjLeaveTakenSummary(LeaveTakenIndex)("LeaveTypeId") Then
                        ' Inclusive day count, e.g. a leave from the 3rd to the 5th gives a
                        ' difference of 2, plus 1, so 3 days. Abs keeps the count positive if the
                        ' dates are stored in reverse order.
                        LeaveDays = Math.Abs(DateDiff(DateInterval.Day, CDate(ObjLeaveTakenSummary(LeaveTakenIndex)("FromDate")), CDate(ObjLeaveTakenSummary(LeaveTakenIndex)("ToDate")))) + 1
                        ' The partial-day statuses scale the whole span, so a HalfDay record from
                        ' the 3rd to the 5th counts 1.5 days and a 3/4Day record counts 2.25; any
                        ' other status counts full days.
                        If ObjLeaveTakenSummary(LeaveTakenIndex)("LeaveStatus") = "HalfDay" Then
                            LeaveDays = LeaveDays / 2
                        ElseIf ObjLeaveTakenSummary(LeaveTakenIndex)("LeaveStatus") = "QuarterDay" Then
                            LeaveDays = LeaveDays / 4
                        ElseIf ObjLeaveTakenSummary(LeaveTakenIndex)("LeaveStatus") = "3/4Day" Then
                            LeaveDays = LeaveDays * 0.75
                        End If
                        TotalLeaveTaken = TotalLeaveTaken + LeaveDays
                    End If
                    LeaveTakenIndex = LeaveTakenIndex + 1
                End While
                objsummarydetails("LeaveTaken") = TotalLeaveTaken
            Else
                objsummarydetails("LeaveTaken") = 0
            End If

            'Leave balance
            objsummarydetails("LeaveBalance") = CDbl(objsummarydetails("LeaveAllowed")) - CDbl(objsummarydetails("LeaveTaken"))

            ' The row is added only when the employee's DOR year is at or after the report year,
            ' so employees with a DOR in an earlier year get no rows.
            If objemployee.DOR.Year >= CDate(FromDate).Year Then
                objTargetDataset.Tables("LeaveSummary").Rows.Add(objsummarydetails)
            End If

            i = i + 1
        End While

    End Sub

#End Region

#Region "Retrive report header from report design"

    ''' <summary>
    ''' Appends a single header row to the ReportDetails table with the report title, the date
    ''' range, the print time and the logged-in user. Session("LoginUser") must hold a User;
    ''' otherwise CType yields Nothing and the .Login access throws.
    ''' </summary>
    Private Sub GetReportDetails(ByRef TargetDataset As AttendanceDetails, ByVal FromDate As String, ByVal ToDate As String, ByVal ReportName As String)

        'Report Details
        Dim DrNewRow As DataRow
        If TargetDataset.Tables("ReportDetails").Columns.Count = 0 Then
            Dim CreateAttendanceDetailsTable As DataTable = New DataTable()
            CreateAttendanceDetailsTable.Columns.Add("ReportName")
            CreateAttendanceDetailsTable.Columns.Add("FromDate")
            CreateAttendanceDetailsTable.Columns.Add("ToDate")
            CreateAttendanceDetailsTable.Columns.Add("PrintDate")
            CreateAttendanceDetailsTable.Columns.Add("UserName")
            CreateAttendanceDetailsTable.Columns.Add("UserRole")
            CreateAttendanceDetailsTable.TableName = "AttendanceDetails_ReportDetails"
            TargetDataset.Tables.Add("ReportDetails")
        End If
        DrNewRow = TargetDataset.Tables("ReportDetails").NewRow

        ' The employee details report has no date range, so both dates show today's date.
        If ReportName = "Employee Details Report" Then
            DrNewRow("FromDate") = Now.ToString("MMM dd yyyy")
            DrNewRow("ToDate") = Now.ToString("MMM dd yyyy")
        Else
            DrNewRow("FromDate") = CDate(FromDate).ToString("MMM dd yyyy")
            DrNewRow("ToDate") = CDate(ToDate).ToString("MMM dd yyyy")
        End If

        ' For the random check report, ReportName is left unset so the report prints no title;
        ' otherwise a non-empty page-level ReportType is added in parentheses, e.g. "Name (Type)".
        If ReportName = "Random Check Report" Then
            'no title required
        ElseIf ReportType = "" Then
            DrNewRow("ReportName") = ReportName
        Else
            DrNewRow("ReportName") = ReportName & " (" & ReportType & ")"
        End If


        DrNewRow("PrintDate") = Now.ToString("MMM dd yyyy HH:mm")
        DrNewRow("UserName") = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
        DrNewRow("UserRole") = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).RoleName
        TargetDataset.Tables("ReportDetails").Rows.Add(DrNewRow)
    End Sub


#End Region

#Region "Calculate Attendance"
    ''' <summary>
    ''' Runs attendance calculation for every employee that FilterExpression selects within the
    ''' logged-in user's companies, over the inclusive date range. Errors for one employee are shown
    ''' and the loop moves on to the next employee.
    ''' </summary>
    Private Sub calculateAttendance(ByVal FromDate As Date, ByVal Todate As Date, ByVal FilterExpression As String)

        Dim EmployeeIdObjList As ArrayList
        EmployeeIdObjList = New ArrayList
        ' Employee ids come back in ascending order, so employees are processed in that order.
        EmployeeManagement.GetEmployeeIdList(EmployeeIdObjList, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, FilterExpression, " asc")
        Dim i As Integer = 0
        Dim TblCalculateAttendance As DataSet = Nothing
        Dim ObjAttendanceError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        ' With recalculation on, the existing attendance logs for the filtered employees and the
        ' range are deleted first. The same flag is passed to each per-employee calculation. A
        ' delete failure stops the method before any calculation runs.
        If chk_RecalculateAttendance.Checked Then
            CalculateAttendenceManagement.DeleteAttendanceLogByFilter(CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, FilterExpression, FromDate, Todate, ObjAttendanceError)
            If ObjAttendanceError.Message <> "" Then
                DisplayMessageBox(ObjAttendanceError.Message)
                Exit Sub
            End If
        End If

        Dim Connection As OleDbConnection
        ' One connection serves every employee. It is closed after the loop.
        Connection = CalculateAttendenceManagement.OpenCalculateEmployeeAttendanceConnection()
        While i < EmployeeIdObjList.Count


            Dim CalculateEmployeeAttendanceError As String = ""
            ' TblCalculateAttendance and the shared Connection are passed on every call; a
            ' non-empty return string is an error message for that employee.
            CalculateEmployeeAttendanceError = CalculateAttendenceManagement.CalculateEmployeeAttendance(CInt(EmployeeIdObjList(i)), FromDate, Todate, TblCalculateAttendance, FilterExpression, Connection, chk_RecalculateAttendance.Checked, False)
            If CalculateEmployeeAttendanceError <> "" Then
                DisplayMessageBox(CalculateEmployeeAttendanceError)
            End If

            i += 1
        End While

        ' The connection is closed only here, after the loop, so every employee calculation reuses
        ' the one connection.
        CalculateAttendenceManagement.CloseCalculateEmployeeAttendanceConnection(Connection)

        EmployeeIdObjList.Clear()
        EmployeeIdObjList = Nothing

        Try
            ' If no calculation assigned a dataset, TblCalculateAttendance is still Nothing, Clear
            ' throws, and the empty Catch absorbs it so cleanup never ends the request.
            TblCalculateAttendance.Clear()
            TblCalculateAttendance.Dispose()
            TblCalculateAttendance = Nothing
        Catch ex As Exception

        Finally
            TblCalculateAttendance = Nothing
        End Try

    End Sub
#End Region

#Region "Get Dates"
    ''' <summary>
    ''' Builds a one-row table whose columns "1", "2", ... hold labels of the form "&lt;day of
    ''' month&gt; &lt;weekday letter&gt;" for each date from fromdate to Todate inclusive. These
    ''' labels are used as the calendar header of attendance grids.
    ''' </summary>
    Private Sub getAttendanceDates(ByVal fromdate As DateTime, ByVal Todate As DateTime, ByRef dsTarget As DataSet)
        'Creating Calendar Dates
        Dim dayCount As Integer
        Dim CreateAttendanceDateTable As DataTable = New DataTable()
        CreateAttendanceDateTable.TableName = "AttendanceDetails_Dates"
        dsTarget.Tables.Add(CreateAttendanceDateTable)
        Dim tempdate As DateTime = fromdate
        ' DateDiff counts whole days, so a range from a date to the third day after it gives 3,
        ' and the loop then makes the four columns "1" to "4".
        Dim DrNewRow As DataRow

        'Finding number of days between fromdate and todate
        dayCount = DateDiff(DateInterval.Day, fromdate, Todate)

        'Creating columns for each date
        Dim i As Integer = 0
        While i <= dayCount
            ' Columns are added only if missing, so a table that already has columns from an
            ' earlier, longer range keeps them.
            If dsTarget.Tables("Dates").Columns(CStr(i + 1)) Is Nothing Then
                dsTarget.Tables("Dates").Columns.Add(CStr(i + 1))
            End If

            ' The first pass creates the single row; later passes write into row 0 and
            ' AcceptChanges so the table holds one unchanged row.
            If dsTarget.Tables("Dates").Rows.Count <> 0 Then
                'for first row only
                DrNewRow = dsTarget.Tables("Dates").Rows(0)
                DrNewRow(CStr(i + 1)) = tempdate.Day & " " & GetDayOfTheWeek(tempdate.DayOfWeek)
                DrNewRow.AcceptChanges()
            Else
                DrNewRow = dsTarget.Tables("Dates").NewRow
                DrNewRow(CStr(i + 1)) = tempdate.Day & " " & GetDayOfTheWeek(tempdate.DayOfWeek)
                dsTarget.Tables("Dates").Rows.Add(DrNewRow)
            End If

            tempdate = DateAdd(DateInterval.Day, 1, tempdate)

            i = i + 1
        End While

    End Sub
#End Region


    ''' <summary>
    ''' Maps a DayOfWeek value (Sunday = 0 through Saturday = 6) to a short label. "Th" and "St"
    ''' keep Thursday and Saturday apart from Tuesday and Sunday. Values outside 0 to 6 give an
    ''' empty string.
    ''' </summary>
    Public Function GetDayOfTheWeek(ByVal Day As Integer) As String
        Dim StrDay As String
        Select Case Day
            Case 0
                StrDay = "S"
            Case 1
                StrDay = "M"
            Case 2
                StrDay = "T"
            Case 3
                StrDay = "W"
            Case 4
                StrDay = "Th"
            Case 5
                StrDay = "F"
            Case 6
                StrDay = "St"
            Case Else
                StrDay = ""
        End Select
        Return StrDay
    End Function

#Region "Calculating Other Report"

    ''' <summary>
    ''' Adds one EmployeeAttendance row per month from Fromdate up to ToDate, with each day's status
    ''' code in columns "1" to "31" and totals for that month. Rows are read from the first table of
    ''' dsSource, filtered to this employee.
    ''' </summary>
    Private Sub CalculateYearlySummary(ByVal objEmployee As eTimeTrackLiteLibrary.Data.Master.Employee, ByVal Fromdate As DateTime, ByVal ToDate As DateTime, ByVal dsSource As DataSet, ByRef dsTarget As DataSet)
        Dim dataview As DataView
        Dim DrNewRow As DataRow
        Dim currentmonthdate As DateTime = Fromdate
        dataview = New DataView(dsSource.Tables(0), " EmployeeId=" & objEmployee.EmployeeId, "", DataViewRowState.CurrentRows)
        ' Each outer pass advances currentmonthdate by the number of days in its month, so a start
        ' on the 1st of January moves on to the 1st of February. The loop stops once the date
        ' reaches ToDate.
        While currentmonthdate < ToDate
            DrNewRow = dsTarget.Tables("EmployeeAttendance").NewRow
            Dim NoOfdaysInMonth As Integer
            Dim MonthlyAttendanceCount As Integer = 0
            Dim NoOfAbsent As Double = 0
            Dim filteredview As DataView

            Dim NoOfLeave As Double = 0
            Dim NoOfPresent As Double = 0
            Dim NoOfHoliday As Double = 0
            Dim NoOfWeeklyOff As Double = 0
            Dim tempdate As DateTime
            Dim dataviewAttendance As DataView
            Dim CLleave As Double = 0
            Dim SLleave As Double = 0
            Dim OtherLeave As Double = 0
            Dim PLleave As Double = 0
            Dim WeeklyOffPresent As Double = 0
            Dim HolidayPresent As Double = 0
            Dim AddAttendanceFlag As Boolean = False

            DrNewRow("EmployeeId") = objEmployee.EmployeeId
            DrNewRow("EmployeeCode") = objEmployee.EmployeeCode
            DrNewRow("EmployeeName") = objEmployee.EmployeeName
            DrNewRow("Department") = objEmployee.DepartmentSName
            DrNewRow("Company") = objEmployee.CompanySName

            ' The inner loop covers this many days; a start in the middle of a month therefore
            ' runs into the next month.
            NoOfdaysInMonth = DateTime.DaysInMonth(currentmonthdate.Year, currentmonthdate.Month)

            DrNewRow("MonthName") = currentmonthdate.ToString("MMMM")

            DrNewRow("CompanyLogo") = objEmployee.CompanyLogo

            ' The window runs from the current day to the same day one month later, inclusive; the
            ' day-by-day filter below picks only exact dates from it.
            dataviewAttendance = New DataView(dataview.ToTable, "AttendanceDate >= #" & currentmonthdate.ToString("yyyy-MM-dd") & "# and AttendanceDate <= #" & DateAdd(DateInterval.Month, 1, currentmonthdate).ToString("yyyy-MM-dd") & "#", "", DataViewRowState.CurrentRows)

            While MonthlyAttendanceCount < NoOfdaysInMonth
                ' Day columns are added as needed, so the table grows to 31 columns after the
                ' first 31-day month.
                If dsTarget.Tables("EmployeeAttendance").Columns(CStr(MonthlyAttendanceCount + 1)) Is Nothing Then
                    dsTarget.Tables("EmployeeAttendance").Columns.Add(CStr(MonthlyAttendanceCount + 1))
                End If

                filteredview = New DataView(dataviewAttendance.ToTable, "AttendanceDate= #" & currentmonthdate.ToString("yyyy-MM-dd") & "#", "", DataViewRowState.CurrentRows)

                ' A day counts only if exactly one attendance record matches it; days with no
                ' record or with several records leave the cell empty and add nothing to the
                ' totals.
                If filteredview.Count = 1 Then
                    AddAttendanceFlag = True
                    DrNewRow(CStr(MonthlyAttendanceCount + 1)) = CStr(filteredview(0)("StatusCode"))
                    NoOfPresent = NoOfPresent + CDbl(filteredview(0)("Present"))
                    NoOfAbsent = NoOfAbsent + CDbl(filteredview(0)("Absent"))
                    NoOfWeeklyOff = NoOfWeeklyOff + CDbl(filteredview(0)("WeeklyOff"))
                    NoOfLeave = NoOfLeave + CDbl(filteredview(0)("LeaveDuration"))
                    NoOfHoliday = NoOfHoliday + CDbl(filteredview(0)("Holiday"))

                    ' Presence on a weekly off or a holiday is also counted separately, so
                    ' PresentDays includes the days counted in WeeklyOffPresent and
                    ' HolidayPresent.
                    If CDbl(filteredview(0)("Present")) > 0 And CInt(filteredview(0)("WeeklyOff")) > 0 Then
                        WeeklyOffPresent = WeeklyOffPresent + CDbl(filteredview(0)("Present"))
                    End If

                    If CDbl(filteredview(0)("Present")) > 0 And CInt(filteredview(0)("Holiday")) > 0 Then
                        HolidayPresent = HolidayPresent + CDbl(filteredview(0)("Present"))
                    End If

                    ' The leave duration goes into the PL, CL or SL bucket; records with any other
                    ' LeaveType add their duration to OtherLeave.
                    If CStr(filteredview(0)("LeaveType")) = "PL" Then
                        PLleave = PLleave + CDbl(filteredview(0)("LeaveDuration"))
                    ElseIf CStr(filteredview(0)("LeaveType")) = "CL" Then
                        CLleave = CLleave + CDbl(filteredview(0)("LeaveDuration"))
                    ElseIf CStr(filteredview(0)("LeaveType")) = "SL" Then
                        SLleave = SLleave + CDbl(filteredview(0)("LeaveDuration"))
                    Else
                        OtherLeave = OtherLeave + CDbl(filteredview(0)("LeaveDuration"))
                    End If

                End If

                filteredview.Dispose()
                filteredview = Nothing

                tempdate = DateAdd(DateInterval.Day, 1, currentmonthdate)
                currentmonthdate = tempdate
                MonthlyAttendanceCount = MonthlyAttendanceCount + 1
            End While

            ' A month with no single matched day is skipped entirely, so an employee with no
            ' attendance in a month gets no row for it.
            If AddAttendanceFlag Then
                DrNewRow("PresentDays") = CStr(NoOfPresent)
                DrNewRow("AbsentDays") = CStr(NoOfAbsent)
                DrNewRow("WeeklyOff") = CStr(NoOfWeeklyOff)
                DrNewRow("Holidays") = CStr(NoOfHoliday)
                DrNewRow("LeaveDays") = CStr(NoOfLeave)

                DrNewRow("WeeklyOffPresent") = CStr(WeeklyOffPresent)
                DrNewRow("HolidayPresent") = CStr(HolidayPresent)

                DrNewRow("PL") = CStr(PLleave)
                DrNewRow("SL") = CStr(SLleave)
                DrNewRow("CL") = CStr(CLleave)
                DrNewRow("OtherLeave") = CStr(OtherLeave)

                dsTarget.Tables("EmployeeAttendance").Rows.Add(DrNewRow)
            End If
        End While
        dataview.Dispose()
        dataview = Nothing
    End Sub

#End Region


#Region "Employee Detail Report"

    ''' <summary>
    ''' Builds the employee details report for the given employee list and renders it to PDF, or
    ''' shows a message when no rows were produced. FilterExpression is not read.
    ''' </summary>
    Private Sub Generate_Employee_Detail_Report(ByVal FilterExpression As String, ByVal FromDate As String, ByVal ToDate As String, ByVal objEmployeeList As ArrayList)

        'Retrieving logo flag from GUI
        Dim logoFlag As String = "N"
        ' The logo choice reaches the report as the ShowLogo parameter, with value "Y" or "N".
        If chk_ShowCompanyLogo.Checked = True Then
            logoFlag = "Y"
        End If

        Dim counter As Integer = 0
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim TargetDataset As New AttendanceDetails
        Dim objEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee


        'Calculating dataset for related data  for the report
        While counter < objEmployeeList.Count

            ' Each list entry is passed late-bound as an Employee, so the list must hold Employee
            ' objects.
            CalculateEmployeeDetails(objEmployeeList(counter), TargetDataset)
            counter = counter + 1
        End While
        Dim strReportName As String

        strReportName = ReportProtoType.Title
        GetReportDetails(TargetDataset, FromDate, ToDate, strReportName)


        '****************************************************
        'Writing code for final report printing using datasets

        Dim RptDs_PrimaryDataSource As New ReportDataSource
        ' The data source names must match the dataset names declared in
        ' EmployeeDetails_Report.rdlc, or the report cannot bind them.
        RptDs_PrimaryDataSource.Name = "AttendanceDetails_EmployeeDetails"
        RptDs_PrimaryDataSource.Value = TargetDataset.Tables("EmployeeDetails")

        Dim RptDs_SecondaryDataSource As New ReportDataSource
        RptDs_SecondaryDataSource.Name = "AttendanceDetails_ReportDetails"
        RptDs_SecondaryDataSource.Value = TargetDataset.Tables("ReportDetails")


        'Setting common parts of the report.
        ReportViewer1.Reset()
        ReportViewer1.LocalReport.EnableExternalImages = True
        ReportViewer1.LocalReport.DataSources.Clear()
        ReportViewer1.LocalReport.DataSources.Add(RptDs_PrimaryDataSource)
        ReportViewer1.LocalReport.DataSources.Add(RptDs_SecondaryDataSource)
        ReportViewer1.LocalReport.ReportPath = "Reports/EmployeeDetails_Report.rdlc"
        Dim reportParameterList As New List(Of Microsoft.Reporting.WebForms.ReportParameter)
        Dim reportParameter As Microsoft.Reporting.WebForms.ReportParameter = New ReportParameter("ShowLogo", logoFlag)
        reportParameterList.Add(reportParameter)
        ' SetParameters comes after ReportPath is set, so the ShowLogo parameter is applied to
        ' this report's definition.
        ReportViewer1.LocalReport.SetParameters(reportParameterList)

        If TargetDataset.Tables("EmployeeDetails").Rows.Count > 0 Then
            ' Both branches release the page-level ObjSourceDataset and the target dataset. The
            ' viewer's data sources still hold their own references to the DataTable objects, so
            ' the report can render after Tables.Clear.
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

            DisplayMessageBox("No Employee exists .")
        End If

    End Sub

    ''' <summary>
    ''' Copies one employee's master data into a new EmployeeDetails row, formatting dates as
    ''' dd-MMM-yyyy and encoding the photo as Base64 text.
    ''' </summary>
    Private Sub CalculateEmployeeDetails(ByVal objEmployee As eTimeTrackLiteLibrary.Data.Master.Employee, ByRef dsTarget As AttendanceDetails)
        Dim DrNewRow As DataRow

        DrNewRow = dsTarget.Tables("EmployeeDetails").NewRow

        DrNewRow("EmployeeId") = objEmployee.EmployeeId
        DrNewRow("EmployeeCode") = objEmployee.EmployeeCode
        DrNewRow("EmployeeName") = objEmployee.EmployeeName
        DrNewRow("Department") = objEmployee.DepartmentSName
        DrNewRow("Company") = objEmployee.CompanySName
        DrNewRow("EmployementType") = objEmployee.EmployementType
        DrNewRow("Gender") = objEmployee.Gender
        DrNewRow("DOB") = objEmployee.DOB.ToString("dd-MMM-yyyy")

        ' A DOB of 1900-01-01 is shown blank; the string is parsed back with CDate to compare it
        ' in a fixed format.
        If CDate(DrNewRow("DOB")).ToString("yyyy-MM-dd") = "1900-01-01" Then
            DrNewRow("DOB") = ""
        End If

        DrNewRow("DOJ") = objEmployee.DOJ.ToString("dd-MMM-yyyy")
        DrNewRow("DOC") = objEmployee.DOC.ToString("dd-MMM-yyyy")
        ' The retirement date is shown only for employees whose Status is not "Working".
        If objEmployee.Status <> "Working" Then
            DrNewRow("DOR") = objEmployee.DOR.ToString("dd-MMM-yyyy")
        Else
            DrNewRow("DOR") = ""
        End If

        DrNewRow("CompanyLogo") = objEmployee.CompanyLogo

        DrNewRow("Designation") = objEmployee.Designation
        DrNewRow("Category") = objEmployee.CategorySName

        DrNewRow("FatherName") = objEmployee.FatherName
        DrNewRow("MotherName") = objEmployee.MotherName
        DrNewRow("ContactNumber") = objEmployee.ContactNo
        DrNewRow("ResidentialAddress") = objEmployee.ResidentialAddress
        DrNewRow("PermanentAddress") = objEmployee.PermanentAddress
        DrNewRow("BirthPlace") = objEmployee.PlaceOfBirth
        DrNewRow("Email") = objEmployee.Email
        DrNewRow("Nomenee1") = objEmployee.Nomenee1
        DrNewRow("Nomenee2") = objEmployee.Nomenee2
        DrNewRow("Remarks") = objEmployee.Remarks
        DrNewRow("Location") = objEmployee.Location
        ' If the Base64 conversion throws, the empty Catch leaves Logo unset and the row is still
        ' added.
        Try
            If objEmployee.EmployeePic IsNot Nothing Then
                DrNewRow("Logo") = Convert.ToBase64String(objEmployee.EmployeePic)
            Else
                DrNewRow("Logo") = ""
            End If
        Catch ex As Exception

        End Try
        dsTarget.Tables("EmployeeDetails").Rows.Add(DrNewRow)

    End Sub


#End Region

End Class
