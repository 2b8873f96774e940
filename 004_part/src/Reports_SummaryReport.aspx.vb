' Builds attendance reports such as the muster roll, Form J and the monthly status variants for a
' list of employees, and renders them in the page's ReportViewer.
' Generate_Maharastra_Muster_Roll_Report loads attendance rows for the date range into
' ObjSourceDataset. It then hands each employee to CalculateFormJdetails or
' CalculateBasicMusterRoll, which fill one row per employee in the "EmployeeAttendance" table of
' an AttendanceDetails dataset. Those two methods remove each source row they consume, so
' ObjSourceDataset is shared, mutable state that is used up as employees are processed. The date
' helpers at the end build DataTable Select filter strings with #yyyy-MM-dd# literals.
Imports System.Globalization
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.DataInterface
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Utilities
Imports System.Web
Imports Microsoft.Reporting.WebForms

Partial Class Reports_SummaryReport
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

#Region "Implement Muster Roll Cum WagasRegister"
    ''' <summary>
    ''' FromDate and ToDate arrive as strings and are converted with CType each time they are used,
    ''' so they must parse as dates under the current culture. ReportName picks both the
    ''' per-employee calculation and the .rdlc file; for "Monthly Status Report" the page-level
    ''' ReportType picks the file instead.
    ''' </summary>
    Private Sub Generate_Maharastra_Muster_Roll_Report(ByVal FilterExpression As String, ByVal FromDate As String, ByVal ToDate As String, ByVal objEmployeeList As ArrayList)

        ' Passed to the reports as the "ShowLogo" parameter, but only in the Monthly Status
        ' branches; the muster roll and Form J paths set no parameters.
        Dim ShowCompanyLogo As String = "N"

        If chk_ShowCompanyLogo.Checked = True Then
            ShowCompanyLogo = "Y"
        End If

        Dim objEmployee As New Employee
        Dim EmployeeList As New ArrayList
        Dim ObjSummaryReportTable As New AttendanceDetails

        Dim RowNum As Integer = 0
        Dim objError As New ErrorObj
        Dim Days As Integer
        Dim ReportName As String = ReportProtoType.Title

        ' Whole days between the dates, which the calculators use as an inclusive upper bound. 1
        ' Jan to 31 Jan gives 30, and the loops then run Ctr 0 to 30, covering 31 days.
        Days = DateDiff(DateInterval.Day, CType(FromDate, DateTime), CType(ToDate, DateTime))

        If objEmployeeList.Count < 1 Then
            DisplayMessageBox(" No Employee Exists.")
            Exit Sub
        End If

        ' Fills the shared ObjSourceDataset; an error is shown as a message but execution
        ' continues to the row-count check.
        LoadReportData(FilterExpression, FromDate, ToDate, ObjSourceDataset)

        If ObjSourceDataset.Tables(0).Rows.Count > 0 Then
            ' Employees are processed one at a time against the same source table. Each calculator
            ' deletes the rows it matches, so later employees search a smaller table.
            Do While RowNum < objEmployeeList.Count()
                If ReportName = "Detailed Form J Report" Or ReportName = "FORM J" Then
                    CalculateFormJdetails(CType(objEmployeeList(RowNum), Employee), Days, CType(FromDate, DateTime), ObjSourceDataset, ObjSummaryReportTable)
                Else
                    CalculateBasicMusterRoll(CType(objEmployeeList(RowNum), Employee), Days, CType(FromDate, DateTime), ObjSourceDataset, ObjSummaryReportTable)
                End If
                RowNum = RowNum + 1
            Loop

            ' Runs only after every employee row is built, so the Dates and ReportDetails tables
            ' cover the whole period and report.
            getAttendanceDates(CType(FromDate, DateTime), CType(ToDate, DateTime), ObjSummaryReportTable)
            GetReportDetails(ObjSummaryReportTable, FromDate, ToDate, ReportProtoType.Title)

            Dim AttendanceLog As New ReportDataSource
            ' Each data source name must match a dataset name defined in the .rdlc, or the report
            ' cannot bind its data.
            AttendanceLog.Name = "AttendanceDetails_AttendanceLog"
            AttendanceLog.Value = ObjSummaryReportTable.Tables("AttendanceLog")

            Dim ReportDetails As New ReportDataSource
            ReportDetails.Name = "AttendanceDetails_ReportDetails"
            ReportDetails.Value = ObjSummaryReportTable.Tables("ReportDetails")

            Dim EmployeeAttendance As New ReportDataSource
            EmployeeAttendance.Name = "AttendanceDetails_EmployeeAttendance"
            EmployeeAttendance.Value = ObjSummaryReportTable.Tables("EmployeeAttendance")

            Dim Dates As New ReportDataSource
            Dates.Name = "AttendanceDetails_Dates"
            Dates.Value = ObjSummaryReportTable.Tables("Dates")

            ' Reset drops the previous report definition and data, so the path and parameters set
            ' below start from a clean viewer on every postback.
            ReportViewer1.Reset()
            ReportViewer1.LocalReport.EnableExternalImages = True

            ReportViewer1.LocalReport.DataSources.Clear()
            ReportViewer1.LocalReport.DataSources.Add(AttendanceLog)
            ReportViewer1.LocalReport.DataSources.Add(ReportDetails)
            ReportViewer1.LocalReport.DataSources.Add(EmployeeAttendance)
            ReportViewer1.LocalReport.DataSources.Add(Dates)

            If ReportName = "Monthly Status Report" Then

                If ReportType = "Detailed Work Duration" Then

                    Dim ReportParameters As New List(Of ReportParameter)
                    Dim ReportParameter1 As New ReportParameter("ShowLogo", ShowCompanyLogo)
                    ReportParameters.Add(ReportParameter1)

                    ' The path is set before SetParameters because parameters are checked against
                    ' the report definition that the path loads.
                    ReportViewer1.LocalReport.ReportPath = "Reports/WorkDurationReport.rdlc"
                    ReportViewer1.LocalReport.SetParameters(ReportParameters)
                ElseIf ReportType = "Basic Report" Then
                    ReportViewer1.LocalReport.ReportPath = "Reports/MonthlyStatus_BasicReport.rdlc"
                    ' Grouping is fixed to department here; no control on the page feeds it.
                    Dim RpGroupType As String = "Department Wise"
                    Dim ReportParameters As New List(Of ReportParameter)
                    Dim ReportParameter As New ReportParameter("RpGroupType", RpGroupType)
                    ReportParameters.Add(ReportParameter)
                    Dim ReportParameter1 As New ReportParameter("ShowLogo", ShowCompanyLogo)
                    ReportParameters.Add(ReportParameter1)
                    ReportViewer1.LocalReport.SetParameters(ReportParameters)
                ElseIf ReportType = "Summary Report" Then

                    Dim ReportParameters As New List(Of ReportParameter)
                    Dim ReportParameter As New ReportParameter("ShowLogo", ShowCompanyLogo)
                    ReportParameters.Add(ReportParameter)

                    ReportViewer1.LocalReport.ReportPath = "Reports/MonthlyStatus_SummraryReport.rdlc"
                    ReportViewer1.LocalReport.SetParameters(ReportParameters)
                ElseIf ReportType = "Periodwise Report" Then

                    Dim ReportParameters As New List(Of ReportParameter)
                    Dim ReportParameter As New ReportParameter("ShowLogo", ShowCompanyLogo)
                    ReportParameters.Add(ReportParameter)

                    ReportViewer1.LocalReport.ReportPath = "Reports/PeriodWiseReport.rdlc"
                    ReportViewer1.LocalReport.SetParameters(ReportParameters)
                ElseIf ReportType = "Basic Work Duration" Then

                    Dim ReportParameters As New List(Of ReportParameter)
                    Dim ReportParameter As New ReportParameter("ShowLogo", ShowCompanyLogo)
                    ReportParameters.Add(ReportParameter)

                    ReportViewer1.LocalReport.ReportPath = "Reports/BasicWorkDurationReport.rdlc"
                    ReportViewer1.LocalReport.SetParameters(ReportParameters)
                ElseIf ReportType = "OT Summary" Then


                    Dim ReportParameters As New List(Of ReportParameter)
                    Dim ReportParameter As New ReportParameter("ShowLogo", ShowCompanyLogo)
                    ReportParameters.Add(ReportParameter)

                    ReportViewer1.LocalReport.ReportPath = "Reports/MonthlyOTReport.rdlc"
                    ReportViewer1.LocalReport.SetParameters(ReportParameters)

                End If

            End If

            ' These title checks run after the Monthly Status block and each sets only the path; a
            ' title that matches none of them leaves the viewer without a report path.
            If ReportName = "MUSTER ROLL CUM WAGES REGISTER" Then
                ReportViewer1.LocalReport.ReportPath = "Reports/MusterRoll.rdlc"
            End If

            If ReportName = "FORM J" Then
                ReportViewer1.LocalReport.ReportPath = "Reports/FormJ.rdlc"
            End If

            If ReportName = "Detailed Form J Report" Then
                ReportViewer1.LocalReport.ReportPath = "Reports/DetailedFormJ.rdlc"
            End If


            ' A row exists only for employees who had at least one day with exactly one matching
            ' attendance record, so zero rows means nothing to print.
            If ObjSummaryReportTable.Tables("EmployeeAttendance").Rows.Count > 0 Then
                ' Clearing and disposing the datasets does not empty the report: each
                ' ReportDataSource still holds its own reference to its DataTable, which
                ' GeneratePDFReport then renders.
                ObjSourceDataset.Tables.Clear()
                ObjSourceDataset.Dispose()
                ObjSourceDataset = Nothing

                ObjSummaryReportTable.Tables.Clear()
                ObjSummaryReportTable.Dispose()
                ObjSummaryReportTable = Nothing

                GeneratePDFReport()
            Else
                ObjSourceDataset.Tables.Clear()
                ObjSourceDataset.Dispose()
                ObjSourceDataset = Nothing

                ObjSummaryReportTable.Tables.Clear()
                ObjSummaryReportTable.Dispose()
                ObjSummaryReportTable = Nothing
                DisplayMessageBox("No Record Exists.")
            End If
        Else
            DisplayMessageBox("No AttendanceLog exists .")
        End If

    End Sub
    ''' <summary>
    ''' Builds one Form J row: employee details, then for each day a status cell plus time columns
    ''' named by day number and suffix. "1" is the status, "1d1" in time, "1d2" out time and "1d5"
    ''' worked plus overtime minutes. Only the plain day columns are added on demand; the d1/d2/d5
    ''' columns, and the others written here, must already exist in the EmployeeAttendance schema.
    ''' dsTarget is only filled in, never replaced.
    ''' </summary>
    Private Sub CalculateFormJdetails(ByVal objEmployee As Employee, ByVal Days As Integer, ByVal Fromdate As DateTime, ByVal dsSource As DataSet, ByRef dsTarget As DataSet)

        Dim rowEmployeeAttendance As DataRow
        rowEmployeeAttendance = dsTarget.Tables("EmployeeAttendance").NewRow

        rowEmployeeAttendance("EmployeeId") = objEmployee.EmployeeId
        rowEmployeeAttendance("EmployeeCode") = objEmployee.EmployeeCode
        rowEmployeeAttendance("EmployeeName") = objEmployee.EmployeeName
        rowEmployeeAttendance("Department") = objEmployee.DepartmentSName
        rowEmployeeAttendance("Company") = objEmployee.CompanySName & "," & objEmployee.CompanyAddress
        rowEmployeeAttendance("Designation") = objEmployee.Designation
        rowEmployeeAttendance("DOJ") = objEmployee.DOJ.ToString("dd-MMM-yyy", CultureInfo.InvariantCulture)
        ' Any Gender value other than exactly "Female" is shown as "M".
        If objEmployee.Gender = "Female" Then
            rowEmployeeAttendance("Sex") = "F"
        Else
            rowEmployeeAttendance("Sex") = "M"
        End If

        ' A DOB of 1900-01-01 is treated as unset and leaves Age empty.
        If Not objEmployee.DOB.ToString("yyyy-MM-dd") = "1900-01-01" Then
            ' DateDiff by year counts calendar-year boundaries crossed, so one is taken off when the
            ' birthday has not yet come this year. DOB 31 Dec 1990 against 1 Jan 2024 gives 33.
            rowEmployeeAttendance("Age") = DateDiff(DateInterval.Year, objEmployee.DOB, CType(Now.ToString("yyyy-MM-dd"), DateTime)) - If(objEmployee.DOB.Date.AddYears(CInt(DateDiff(DateInterval.Year, objEmployee.DOB, Now.Date))) > Now.Date, 1, 0)
        End If

        rowEmployeeAttendance("Designation") = objEmployee.Designation

        Dim CurrentDate As DateTime
        Dim Ctr As Integer = 0
        Dim PresentDays As Double
        Dim LeaveTaken As Double
        Dim Duration As Integer
        Dim TotalDuration As Integer = 0
        Dim DaysOnWhichWeekEndWorked As String = ""
        Dim dateFormatter As New DateFormat
        Dim IsPunchExists As Boolean = False
        Dim IsShiftDetailSet As Boolean = False
        Dim dtResult As DataRow()
        CurrentDate = Fromdate

        PresentDays = 0
        LeaveTaken = 0

        While Ctr <= Days

            ' Finds this employee's record for one calendar day; the date is written as an
            ' invariant #yyyy-MM-dd# literal so the Select filter does not depend on culture.
            dtResult = dsSource.Tables(0).Select("EmployeeId=" & objEmployee.EmployeeId & " and AttendanceDate=#" & CurrentDate.ToString("yyyy-MM-dd") & "#")

            ' Day columns are created the first time any employee reaches that day index, so the
            ' table ends up with one column per day of the longest range processed.
            If dsTarget.Tables("EmployeeAttendance").Columns(CStr(Ctr + 1)) Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(CStr(Ctr + 1))
            End If

            ' Only an exact single match counts. With no match the day cell stays empty; with two
            ' or more the day is skipped and those rows are not removed.
            If dtResult.Length = 1 Then

                IsPunchExists = True

                ' Shift, break and timing details come from the first matched day whose ShiftId is
                ' not 1, 3 or 4; later days never overwrite them.
                If IsShiftDetailSet = False And Not CInt(dtResult(0)("ShiftId")) = 1 And Not CInt(dtResult(0)("ShiftId")) = 3 And Not CInt(dtResult(0)("ShiftId")) = 4 Then

                    rowEmployeeAttendance("ShiftBeginTime") = CType(dtResult(0)("BeginTime"), String)
                    rowEmployeeAttendance("ShiftEndTime") = CType(dtResult(0)("EndTime"), String)
                    If Not IsDBNull(dtResult(0)("Break1BeginTime")) Then
                        rowEmployeeAttendance("BreakBeginTime") = CType(dtResult(0)("Break1BeginTime"), String)
                    End If
                    If Not IsDBNull(dtResult(0)("Break1EndTime")) Then
                        rowEmployeeAttendance("BreakEndTime") = CType(dtResult(0)("Break1EndTime"), String)
                    End If

                    If Not Trim(rowEmployeeAttendance("BreakBeginTime").ToString()) = "" And Not Trim(rowEmployeeAttendance("BreakEndTime").ToString()) = "" Then
                        ' Minutes between the two break times, e.g. 13:00 to 13:30 gives 30.
                        rowEmployeeAttendance("BreakDuration") = DateDiff(DateInterval.Minute, CType(rowEmployeeAttendance("BreakBeginTime"), Date), CType(rowEmployeeAttendance("BreakEndTime"), Date))
                    End If

                    IsShiftDetailSet = True
                End If

                PresentDays = PresentDays + CDbl(dtResult(0)("Present"))
                LeaveTaken = LeaveTaken + CDbl(dtResult(0)("LeaveDuration"))

                rowEmployeeAttendance(CStr(Ctr + 1)) = CType(dtResult(0)("StatusCode"), String)

                ' A zero duration is stored as an empty string, so the overtime step below can
                ' tell "no work time" from a number.
                If Not dateFormatter.ConvertMinuteToProperFormat(CInt(dtResult(0)("Duration"))) = "00:00" Then
                    rowEmployeeAttendance(CStr(Ctr + 1) & "d5") = CInt(dtResult(0)("Duration"))
                Else
                    rowEmployeeAttendance(CStr(Ctr + 1) & "d5") = ""
                End If

                ' A time of exactly 00:00 is treated as no punch and the cell is left empty.
                If Not CType(dtResult(0)("InTime"), Date).ToString("HH:mm") = "00:00" Then
                    rowEmployeeAttendance(CStr(Ctr + 1) & "d1") = CType(dtResult(0)("InTime"), Date).ToString("HH:mm")
                End If

                If Not CType(dtResult(0)("OutTime"), Date).ToString("HH:mm") = "00:00" Then

                    ' When the out punch is flagged as missed, the stored OutTime is blanked
                    ' rather than shown.
                    If CBool(dtResult(0)("MissedOutPunch")) = True Then
                        rowEmployeeAttendance(CStr(Ctr + 1) & "d2") = ""
                    Else
                        rowEmployeeAttendance(CStr(Ctr + 1) & "d2") = CType(dtResult(0)("OutTime"), Date).ToString("HH:mm")
                    End If
                End If

                Duration = CInt(dtResult(0)("OverTime"))

                If Not Duration = 0 Then
                    If rowEmployeeAttendance(CStr(Ctr + 1) & "d5") = "" Then
                        rowEmployeeAttendance(CStr(Ctr + 1) & "d5") = Duration
                    Else
                        rowEmployeeAttendance(CStr(Ctr + 1) & "d5") = CInt(rowEmployeeAttendance(CStr(Ctr + 1) & "d5") + Duration)
                    End If
                End If
                If rowEmployeeAttendance(CStr(Ctr + 1) & "d5") <> "" Then
                    rowEmployeeAttendance(CStr(Ctr + 1) & "d5") = dateFormatter.ConvertMinuteToProperFormat(CInt(rowEmployeeAttendance(CStr(Ctr + 1) & "d5")))
                Else
                    ' Days with neither worked time nor overtime show "00:00" instead of an empty
                    ' cell.
                    rowEmployeeAttendance(CStr(Ctr + 1) & "d5") = "00:00"
                End If

                ' Overtime on a weekly off day feeds the weekend totals; each such day of the
                ' month is appended with a trailing comma, giving e.g. "6,13,".
                If CInt(dtResult(0)("WeeklyOff")) = 1 And Not Duration <= 0 Then
                    TotalDuration = TotalDuration + Duration
                    DaysOnWhichWeekEndWorked = DaysOnWhichWeekEndWorked & CType(CurrentDate.Day, String) & ","
                End If

                ' Removing the consumed row shrinks the shared source table for later Select calls
                ' on this and later employees.
                dsSource.Tables(0).Rows.Remove(dtResult(0))
            End If
            dtResult = Nothing

            CurrentDate = DateAdd(DateInterval.Day, 1, CurrentDate)
            Ctr = Ctr + 1
        End While

        rowEmployeeAttendance("LeaveTaken") = LeaveTaken
        rowEmployeeAttendance("PresentDays") = PresentDays
        ' TotalDuration is a sum of overtime minutes and is formatted only once, after the loop.
        rowEmployeeAttendance("TotalWeekendHours") = dateFormatter.ConvertMinuteToProperFormat(TotalDuration)
        rowEmployeeAttendance("DaysOnWhichWeekEndWorked") = DaysOnWhichWeekEndWorked

        ' Employees with no matched day are left out of the report entirely, even though their row
        ' was built.
        If IsPunchExists = True Then
            dsTarget.Tables("EmployeeAttendance").Rows.Add(rowEmployeeAttendance)
        End If

    End Sub
    ''' <summary>
    ''' Simpler form of CalculateFormJdetails for the muster roll and Monthly Status reports. It
    ''' writes only the per-day status code, the shift and break times, and the present and leave
    ''' totals, using the same single-match rule and the same consuming of source rows. It also
    ''' computes Age with the same formula and leaves Age empty for a 1900-01-01 DOB.
    ''' </summary>
    Private Sub CalculateBasicMusterRoll(ByVal objEmployee As Employee, ByVal Days As Integer, ByVal Fromdate As DateTime, ByVal dsSource As DataSet, ByRef dsTarget As DataSet)

        Dim rowEmployeeAttendance As DataRow
        rowEmployeeAttendance = dsTarget.Tables("EmployeeAttendance").NewRow

        rowEmployeeAttendance("EmployeeId") = objEmployee.EmployeeId
        rowEmployeeAttendance("EmployeeCode") = objEmployee.EmployeeCode
        rowEmployeeAttendance("EmployeeName") = objEmployee.EmployeeName
        rowEmployeeAttendance("Department") = objEmployee.DepartmentSName
        rowEmployeeAttendance("Company") = objEmployee.CompanySName & "," & objEmployee.CompanyAddress
        rowEmployeeAttendance("Designation") = objEmployee.Designation
        If objEmployee.Gender = "Female" Then
            rowEmployeeAttendance("Sex") = "F"
        Else
            rowEmployeeAttendance("Sex") = "M"
        End If

        If Not objEmployee.DOB.ToString("yyyy-MM-dd") = "1900-01-01" Then
            rowEmployeeAttendance("Age") = DateDiff(DateInterval.Year, objEmployee.DOB, CType(Now.ToString("yyyy-MM-dd"), DateTime)) - If(objEmployee.DOB.Date.AddYears(CInt(DateDiff(DateInterval.Year, objEmployee.DOB, Now.Date))) > Now.Date, 1, 0)
        End If

        rowEmployeeAttendance("Designation") = objEmployee.Designation

        Dim CurrentDate As DateTime
        Dim Ctr As Integer = 0
        Dim PresentDays As Double
        Dim LeaveTaken As Double

        Dim dateFormatter As New DateFormat
        Dim IsShiftDetailSet As Boolean = False
        Dim IsPunchExists As Boolean = False
        Dim dtResult As DataRow()
        CurrentDate = Fromdate
        PresentDays = 0
        LeaveTaken = 0

        While Ctr <= Days

            ' Same invariant date filter as in CalculateFormJdetails, so each employee-day pair is
            ' looked up independently.
            dtResult = dsSource.Tables(0).Select("EmployeeId=" & objEmployee.EmployeeId & " and AttendanceDate=#" & CurrentDate.ToString("yyyy-MM-dd") & "#")

            If dsTarget.Tables("EmployeeAttendance").Columns(CStr(Ctr + 1)) Is Nothing Then
                dsTarget.Tables("EmployeeAttendance").Columns.Add(CStr(Ctr + 1))
            End If

            If dtResult.Length = 1 Then

                IsPunchExists = True

                ' As in Form J, the first day with a ShiftId other than 1, 3 or 4 fixes the shift
                ' columns. No break duration is computed here.
                If IsShiftDetailSet = False And Not CInt(dtResult(0)("ShiftId")) = 1 And Not CInt(dtResult(0)("ShiftId")) = 3 And Not CInt(dtResult(0)("ShiftId")) = 4 Then

                    rowEmployeeAttendance("ShiftBeginTime") = CType(dtResult(0)("BeginTime"), String)
                    rowEmployeeAttendance("ShiftEndTime") = CType(dtResult(0)("EndTime"), String)
                    If Not IsDBNull(dtResult(0)("Break1BeginTime")) Then
                        rowEmployeeAttendance("BreakBeginTime") = CType(dtResult(0)("Break1BeginTime"), String)
                    End If
                    If Not IsDBNull(dtResult(0)("Break1EndTime")) Then
                        rowEmployeeAttendance("BreakEndTime") = CType(dtResult(0)("Break1EndTime"), String)
                    End If
                    IsShiftDetailSet = True
                End If

                rowEmployeeAttendance(CStr(Ctr + 1)) = CType(dtResult(0)("StatusCode"), String)

                ' Present and LeaveDuration are added as Doubles, so fractional values such as
                ' half days add up exactly as stored.
                PresentDays = PresentDays + CDbl(dtResult(0)("Present"))
                LeaveTaken = LeaveTaken + CDbl(dtResult(0)("LeaveDuration"))

                ' Removes the consumed row so that later employees and days search fewer rows.
                dsSource.Tables(0).Rows.Remove(dtResult(0))
            End If
            dtResult = Nothing

            CurrentDate = DateAdd(DateInterval.Day, 1, CurrentDate)
            Ctr = Ctr + 1
        End While

        rowEmployeeAttendance("LeaveTaken") = LeaveTaken
        rowEmployeeAttendance("PresentDays") = PresentDays

        ' The row is added only if at least one day matched, which is what the caller's row count
        ' checks.
        If IsPunchExists = True Then
            dsTarget.Tables("EmployeeAttendance").Rows.Add(rowEmployeeAttendance)
        End If

    End Sub
    ''' <summary>
    ''' Narrows the caller's filter to the date range and loads the matching attendance rows into
    ''' the dataset passed ByRef. The incoming FilterExpression must already hold a condition,
    ''' because the text appended here begins with " and".
    ''' </summary>
    Private Sub LoadReportData(ByVal FilterExpression As String, ByVal FromDate As String, ByVal ToDate As String, ByRef ObjSourceDataset As DataSet)
        ' Both bounds are inclusive. The dates are converted and formatted as yyyy-MM-dd so the
        ' #...# literals are invariant whatever the input format was.
        FilterExpression = FilterExpression + " and AttendanceDate >= #" + CType(FromDate, DateTime).ToString("yyyy-MM-dd") + "# and AttendanceDate <= #" + CType(ToDate, DateTime).ToString("yyyy-MM-dd") + "#"

        Dim objError As New ErrorObj
        ReportManagement.LoadReportData(FilterExpression, objError, ObjSourceDataset)
        ' An empty message means success; otherwise the message is shown and the caller goes on
        ' with whatever the dataset holds.
        If objError.Message <> "" Then
            DisplayMessageBox(objError.Message)
        End If

    End Sub
    ''' <summary>
    ''' Adds a condition for records whose FromDate to ToDate span overlaps the given range. A
    ''' record matches if it starts inside the range, ends inside it, or covers it entirely. With
    ''' the range 1–31 Jan, a record from 25 Dec to 3 Jan matches by its end date, and one from 20
    ''' Dec to 10 Feb matches by enclosing the range.
    ''' </summary>
    Public Function DatewiseFilterExpressionwithFromDateAndTodate(ByVal FilterExpression As String, ByVal FromDate As DateTime, ByVal ToDate As DateTime) As String
        ' yyyy-MM-dd strings sort in date order, so the string comparison orders the dates
        ' correctly. The warning does not stop the method: the filter is still built and returned.
        If FromDate.ToString("yyyy-MM-dd") > ToDate.ToString("yyyy-MM-dd") Then
            DisplayMessageBox("FromDate should Be less than ToDate")
        End If

        ' The outer parentheses keep the three OR branches together, so the caller's earlier
        ' conditions still apply to every branch.
        FilterExpression = FilterExpression & " and ((FromDate >= #" & FromDate.ToString("yyyy-MM-dd") & "# and "
        FilterExpression = FilterExpression & " FromDate <= #" & ToDate.ToString("yyyy-MM-dd") & "#) or "
        FilterExpression = FilterExpression & " (ToDate >= #" & FromDate.ToString("yyyy-MM-dd") & "# and "
        FilterExpression = FilterExpression & " ToDate <= #" & ToDate.ToString("yyyy-MM-dd") & "# ) or "
        FilterExpression = FilterExpression & " (FromDate <= #" & FromDate.ToString("yyyy-MM-dd") & "# and "
        FilterExpression = FilterExpression & " ToDate >= #" & ToDate.ToString("yyyy-MM-dd") & "# ))"
        Return FilterExpression
    End Function
#End Region

End Class
