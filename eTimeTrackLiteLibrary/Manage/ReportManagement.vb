Imports eTimeTrackLiteLibrary.Data.Common

Namespace Manage

    ''' <summary>The data the reports are built from.</summary>
    Public Class ReportManagement

        #Region " Attendance "

        ''' <summary>
        ''' The calculated days the condition selects, with their employees' details, company logo
        ''' (Logo) and shift (its short name, times, breaks and partial day), and the minutes the employee
        ''' came before the shift's begin (EarlyComingBy); added to dsReport as a table.
        ''' </summary>
        Public Shared Sub LoadReportData(ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByRef dsReport As DataSet)
            Try
                Dim strSql As String = "SELECT * FROM (SELECT a.*, a.InTime AS InDateTime, a.OutTime AS OutDateTime, GREATEST(a.ShiftDuration - a.Duration, 0) AS LossOfHours," &
                    " IF(YEAR(a.InTime)>1900 AND s.BeginTime<>'', GREATEST(TIMESTAMPDIFF(MINUTE, a.InTime, TIMESTAMP(DATE(a.AttendanceDate), s.BeginTime)), 0), 0) AS EarlyComingBy," &
                    " e.EmployeeCode, e.EmployeeName, e.EmployeeCodeInDevice, e.CompanyId, e.DepartmentId, e.CategoryId, e.Designation, e.EmployementType, e.Location, e.Division, e.SubDepartment, e.Team, e.Grade, e.Gender, e.ContactNo, e.DOJ, e.Status AS EmployeesStatus, e.RecordStatus," &
                    " c.CompanySName, c.CompanyFName, c.CompanyAddress, c.CompanyLogo AS Logo, d.DepartmentSName, d.DepartmentFName, cat.CategorySName," &
                    " s.ShiftSName, s.ShiftFName, s.BeginTime, s.EndTime, s.Break1BeginTime, s.Break1EndTime, COALESCE(s.Break1Duration, 0) AS Break1Duration, COALESCE(s.Break2Duration, 0) AS Break2Duration, s.IsPartialDayApplicable, s.PartialDay, s.PartialDayBeginTime, s.PartialDayEndTime" &
                    " FROM AttendanceLogs a INNER JOIN Employees e ON e.EmployeeId=a.EmployeeId LEFT JOIN Companies c ON c.CompanyId=e.CompanyId LEFT JOIN Departments d ON d.DepartmentId=e.DepartmentId" &
                    " LEFT JOIN Categories cat ON cat.CategoryId=e.CategoryId LEFT JOIN Shifts s ON s.ShiftId=a.ShiftId WHERE e.RecordStatus=1) AS AttendanceLogs"
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                End If
                dsReport.Tables.Add(DatabaseConnection.GetDataTable(strSql & " ORDER BY AttendanceDate, EmployeeCode"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The calculated days the condition selects, as LoadReportData gives them (the matrix and graph reports).</summary>
        Public Shared Sub LoadReportDataForMatrix(ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByRef dsReport As DataSet)
            LoadReportData(strFilterExpression, objError, dsReport)
        End Sub

        ''' <summary>The calculated days the condition selects, as LoadReportData gives them (the yearly summary).</summary>
        Public Shared Sub LoadReportDataForYearlySummary(ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByRef dsReport As DataSet)
            LoadReportData(strFilterExpression, objError, dsReport)
        End Sub

        ''' <summary>The punches of dtCheckTime's day up to that time, with their employees and in/out (AttDirection); added to dsReport as a table.</summary>
        Public Shared Sub LoadRandomCheckReportData(ByRef dsReport As DataSet, ByVal dtCheckTime As Date, ByRef objError As ErrorObj)
            Try
                dsReport.Tables.Add(LogsTable(dtCheckTime.Date, dtCheckTime, "", "", "LogDate >= #" & dtCheckTime.ToString("yyyy-MM-dd") & " 00:00# AND LogDate <= #" & dtCheckTime.ToString("yyyy-MM-dd HH:mm:ss") & "# AND IsApproved<>0", ""))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The status the attendance calculation gave the employee's day, "" when it is not calculated.</summary>
        Public Shared Function GetDayStatusByEmployeeIdAndAttDate(ByVal intEmployeeId As Integer, ByVal dtAttendanceDate As Date, ByRef objError As ErrorObj) As String
            Try
                Return If(DatabaseConnection.ExecuteScalar("SELECT Status FROM AttendanceLogs WHERE EmployeeId=@EmployeeId AND AttendanceDate=@AttendanceDate", "@EmployeeId", intEmployeeId, "@AttendanceDate", dtAttendanceDate.Date), "").ToString()
            Catch ex As Exception
                objError.Message = ex.Message
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' What the shift scheduler resolves each day's shift from, one table each: the employees the
        ''' condition selects with their category's weekly offs (Employee&CategoryDetails, category 1 for
        ''' one without), the employees' and the departments' shift ranges (EmployeeShift,
        ''' Departmentshift) and shifts of a date (EmployeeShiftSchedule) of the range, the shifts and
        ''' shift calendars (ShiftDetails), the calendars' shifts of a date (ShiftCalendershift) and the
        ''' holidays of the range (HolidayDetails).
        ''' </summary>
        Public Shared Sub GetEmployeeShiftSchedulerDetails(ByVal strFilterExpression As String, ByVal strFromDate As String, ByVal strToDate As String, ByRef objError As ErrorObj, ByRef dsReport As DataSet)
            Try
                Dim arrRange As Object() = {"@FromDate", CDate(strFromDate).Date, "@ToDate", CDate(strToDate).Date}
                Dim strEmployees As String = "SELECT * FROM (SELECT e.EmployeeId, e.EmployeeCode, e.EmployeeName, e.CompanyId, e.DepartmentId, e.CategoryId, e.Designation, e.Location, e.EmployementType, e.Status AS EmployeesStatus," &
                    " cat.WeeklyOff1, cat.WeeklyOff2, cat.SundayWeeklyOff, cat.SaturdayWeeklyOff, cat.WhichSaturday FROM Employees e INNER JOIN Categories cat ON cat.CategoryId=(SELECT MAX(CategoryId) FROM Categories WHERE CategoryId IN (e.CategoryId, 1))" &
                    " WHERE e.RecordStatus=1) AS Employees"
                If strFilterExpression.Trim() <> "" Then
                    strEmployees &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                End If
                For Each kvTable As KeyValuePair(Of String, String) In New Dictionary(Of String, String) From {
                        {"Employee&CategoryDetails", strEmployees},
                        {"EmployeeShift", "SELECT EmployeeId, ShiftId, ShiftType, FromDate, ToDate FROM EmployeeShifts WHERE DATE(FromDate)<=@ToDate AND DATE(ToDate)>=@FromDate"},
                        {"Departmentshift", "SELECT CompanyId, DepartmentId, ShiftId, ShiftType, FromDate, ToDate FROM CompanyDepartmentShifts WHERE DATE(FromDate)<=@ToDate AND DATE(ToDate)>=@FromDate"},
                        {"EmployeeShiftSchedule", "SELECT EmployeeId, ShiftDate, ShiftId FROM EmployeeShiftSchedules WHERE ShiftDate BETWEEN @FromDate AND @ToDate"},
                        {"ShiftDetails", "SELECT ShiftId, ShiftSName, ShiftFName, ShiftType, BeginTime, EndTime FROM Shifts"},
                        {"ShiftCalendershift", "SELECT ShiftCalendarId, ShiftDate, ShiftId FROM ShiftCalendarShifts WHERE ShiftDate BETWEEN @FromDate AND @ToDate"},
                        {"HolidayDetails", "SELECT HolidayId, HolidayName, HolidayDate, CompanyId FROM Holidays WHERE DATE(HolidayDate) BETWEEN @FromDate AND @ToDate"}}
                    Dim dtTable As DataTable = DatabaseConnection.GetDataTable(kvTable.Value, arrRange)
                    dtTable.TableName = kvTable.Key
                    dsReport.Tables.Add(dtTable)
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The calculated days the condition selects (their status, late, early and missed punches,
        ''' date, company and department) of the employees of the given companies, with their codes,
        ''' names and company and department short names.
        ''' </summary>
        Public Shared Sub GetGenerateMemoDetails(ByRef dvMemo As DataView, ByVal strCompanyIdList As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            Try
                dvMemo = New DataView(DatabaseConnection.GetDataTable("SELECT * FROM (SELECT a.*, e.EmployeeCode, e.EmployeeName, e.CompanyId, e.DepartmentId, c.CompanySName, d.DepartmentSName" &
                    " FROM AttendanceLogs a INNER JOIN Employees e ON e.EmployeeId=a.EmployeeId LEFT JOIN Companies c ON c.CompanyId=e.CompanyId LEFT JOIN Departments d ON d.DepartmentId=e.DepartmentId" &
                    " WHERE e.RecordStatus=1 AND e.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")) AS AttendanceLogs WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression) & " ORDER BY EmployeeCode"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

        #Region " Logs "

        ''' <summary>
        ''' The punches of the months from strFromDate to strToDate (#...# dates) that the condition
        ''' selects, with their employees' details, company logo (Logo) and device names, ordered by
        ''' LogDate in strSortOrder; added to dsReport as a table.
        ''' </summary>
        Public Shared Sub GetEmployeeLogDetailsByDatasset(ByRef dsReport As DataSet, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strFromDate As String, ByVal strToDate As String, ByVal strSortOrder As String)
            Try
                Dim arrTables As List(Of String) = DeviceManagement.DeviceLogTables(CDate(strFromDate), CDate(strToDate))
                ' Months without punches have no table; the empty DeviceLogs table then gives the columns.
                If arrTables.Count = 0 Then
                    arrTables.Add("DeviceLogs")
                End If
                Dim arrSelects As New List(Of String)
                For Each strTable As String In arrTables
                    arrSelects.Add("SELECT dl.*, '" & strTable & "' AS TableName, e.EmployeeId, e.EmployeeCode, e.EmployeeName, e.CompanyId, e.DepartmentId, e.CategoryId, e.Designation, e.Location, e.EmployementType, e.Status, e.RecordStatus," &
                        " c.CompanySName, c.CompanyLogo AS Logo, d.DepartmentSName, cat.CategorySName, dev.DeviceSName, dev.DeviceFName, dev.SerialNumber" &
                        " FROM " & strTable & " dl INNER JOIN Employees e ON e.EmployeeCodeInDevice=dl.UserId LEFT JOIN Companies c ON c.CompanyId=e.CompanyId LEFT JOIN Departments d ON d.DepartmentId=e.DepartmentId" &
                        " LEFT JOIN Categories cat ON cat.CategoryId=e.CategoryId LEFT JOIN Devices dev ON dev.DeviceId=dl.DeviceId")
                Next
                Dim strSql As String = "SELECT * FROM (" & String.Join(" UNION ALL ", arrSelects) & ") AS dl"
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                End If
                dsReport.Tables.Add(DatabaseConnection.GetDataTable(strSql & " ORDER BY LogDate " & strSortOrder))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The punches (as GetEmployeeLogDetailsByDatasset) with their device's type and the canteen
        ''' item whose code is the punch's work code (CanteenItemSName and the employee's and employer's
        ''' contributions).
        ''' </summary>
        Public Shared Sub GetEmployeeCanteenLogsInDatasset(ByRef dsReport As DataSet, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strFromDate As String, ByVal strToDate As String, ByVal strSortOrder As String)
            Try
                dsReport.Tables.Add(LogsTable(CDate(strFromDate), CDate(strToDate), CanteenColumns, CanteenJoin, strFilterExpression, strSortOrder))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetEmployeeCanteenWorkCodeLogsInDatasset(ByRef dsReport As DataSet, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strFromDate As String, ByVal strToDate As String, ByVal strSortOrder As String)
            GetEmployeeCanteenLogsInDatasset(dsReport, strFilterExpression, objError, strFromDate, strToDate, strSortOrder)
        End Sub

        ''' <summary>
        ''' The manual entries (punches marked "Manual" in C7; DC2 who entered them, DC3 their status)
        ''' of the months from strFromDate to strToDate that the condition selects; strLogType
        ''' "GPSLogsOnly" keeps instead the punches of the mobile application, those with a place.
        ''' </summary>
        Public Shared Sub GetManualEntryDetailsWithFilterExperession(ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByRef dsReport As DataSet, ByVal strFromDate As String, ByVal strToDate As String, ByVal strLogType As String)
            Try
                Dim strKind As String = If(strLogType = "GPSLogsOnly", "Latitude IS NOT NULL AND Latitude<>''", "C7='Manual'")
                dsReport.Tables.Add(LogsTable(CDate(strFromDate), CDate(strToDate), ", dl.C2 AS DC2, dl.C3 AS DC3", "", strKind & If(strFilterExpression.Trim() = "", "", " AND (" & strFilterExpression & ")"), " Asc"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Private Const CanteenColumns As String = ", dev.DeviceType, ci.CanteenItemSName, ci.EmployeeContribution, ci.EmployerContribution"
        Private Const CanteenJoin As String = " LEFT JOIN CanteenItems ci ON ci.CanteenItemCode=dl.WorkCode"

        ''' <summary>
        ''' The punches of the months from dtFromDate to dtToDate with their employees and devices (and
        ''' the columns and joins given) that the condition selects, by LogDate in strSortOrder.
        ''' </summary>
        Friend Shared Function LogsTable(ByVal dtFromDate As Date, ByVal dtToDate As Date, ByVal strColumns As String, ByVal strJoins As String, ByVal strFilterExpression As String, ByVal strSortOrder As String) As DataTable
            Dim arrTables As List(Of String) = DeviceManagement.DeviceLogTables(dtFromDate, dtToDate)
            If arrTables.Count = 0 Then
                arrTables.Add("DeviceLogs")
            End If
            Dim arrSelects As New List(Of String)
            For Each strTable As String In arrTables
                arrSelects.Add("SELECT dl.*, '" & strTable & "' AS TableName, e.EmployeeId, e.EmployeeCode, e.EmployeeName, e.CompanyId, e.DepartmentId, e.CategoryId, e.Designation, e.Location, e.EmployementType, e.Status AS EmployeesStatus," &
                    " c.CompanySName, d.DepartmentSName, dev.DeviceSName, dev.DeviceFName" & strColumns &
                    " FROM " & strTable & " dl INNER JOIN Employees e ON e.EmployeeCodeInDevice=dl.UserId LEFT JOIN Companies c ON c.CompanyId=e.CompanyId LEFT JOIN Departments d ON d.DepartmentId=e.DepartmentId" &
                    " LEFT JOIN Devices dev ON dev.DeviceId=dl.DeviceId" & strJoins & " WHERE e.RecordStatus=1")
            Next
            Dim strSql As String = "SELECT * FROM (" & String.Join(" UNION ALL ", arrSelects) & ") AS dl"
            If strFilterExpression.Trim() <> "" Then
                strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
            End If
            Return DatabaseConnection.GetDataTable(strSql & " ORDER BY LogDate " & strSortOrder)
        End Function

        #End Region

        #Region " Leave And Out Door "

        ''' <summary>
        ''' The leave entries the condition selects (on the entries' dates, approval and their
        ''' employees' details), with their type's short name and Remarks as LeaveRemarks.
        ''' </summary>
        Public Shared Sub GetLeaveEntryDetailsWithFilterExperession(ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByRef dsReport As DataSet)
            EntriesTable("SELECT l.*, l.Remarks AS LeaveRemarks, t.LeaveTypeSName, t.LeaveTypeFName" & EntryEmployeeColumns & " FROM LeaveEntries l LEFT JOIN LeaveTypes t ON t.LeaveTypeId=l.LeaveTypeId" & EntryEmployeeJoin.Replace("{0}", "l"), strFilterExpression, objError, dsReport)
        End Sub

        ''' <summary>The out door entries the condition selects, with Remarks as SpecialEntriesRemarks.</summary>
        Public Shared Sub GetOutDoorEntryDetailsWithFilterExperession(ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByRef dsReport As DataSet)
            EntriesTable("SELECT s.*, s.Remarks AS SpecialEntriesRemarks" & EntryEmployeeColumns & " FROM SpecialEntries s" & EntryEmployeeJoin.Replace("{0}", "s"), strFilterExpression, objError, dsReport)
        End Sub

        Private Const EntryEmployeeColumns As String = ", e.EmployeeCode, e.EmployeeName, e.CompanyId, e.DepartmentId, e.CategoryId, e.Designation, e.Location, e.EmployementType, c.CompanySName, d.DepartmentSName"
        Private Const EntryEmployeeJoin As String = " INNER JOIN Employees e ON e.EmployeeId={0}.EmployeeId LEFT JOIN Companies c ON c.CompanyId=e.CompanyId LEFT JOIN Departments d ON d.DepartmentId=e.DepartmentId WHERE e.RecordStatus=1"

        Private Shared Sub EntriesTable(ByVal strSelect As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByRef dsReport As DataSet)
            Try
                Dim strSql As String = "SELECT * FROM (" & strSelect & ") AS Entries"
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                End If
                dsReport.Tables.Add(DatabaseConnection.GetDataTable(strSql & " ORDER BY FromDate"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

        #Region " Payroll "

        ''' <summary>
        ''' The loans the condition selects (on the loan's columns and its employee's), by LoanDate in
        ''' strSortOrder; added to dsReport as a table.
        ''' </summary>
        Public Shared Sub GetEmployeeLoanRecordInDatasset(ByRef dsReport As DataSet, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strSortOrder As String)
            PayrollTable("SELECT x.*" & EntryEmployeeColumns & " FROM Loans x", "LoanDate", strFilterExpression, objError, dsReport, strSortOrder)
        End Sub

        ''' <summary>The payslips the condition selects (PaySlipDate the first of their month), by PaySlipDate.</summary>
        Public Shared Sub GetEmployeePaySlipRecordInDatasset(ByRef dsReport As DataSet, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strSortOrder As String)
            PayrollTable("SELECT x.*" & EntryEmployeeColumns & " FROM PaySlips x", "PaySlipDate", strFilterExpression, objError, dsReport, strSortOrder)
        End Sub

        ''' <summary>The reimbursements the condition selects, by ReimbursementDate.</summary>
        Public Shared Sub GetEmployeeReimbursementRecordInDatasset(ByRef dsReport As DataSet, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strSortOrder As String)
            PayrollTable("SELECT x.*" & EntryEmployeeColumns & " FROM Reimbursements x", "ReimbursementDate", strFilterExpression, objError, dsReport, strSortOrder)
        End Sub

        Private Shared Sub PayrollTable(ByVal strSelect As String, ByVal strDateColumn As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByRef dsReport As DataSet, ByVal strSortOrder As String)
            Try
                Dim strSql As String = "SELECT * FROM (" & strSelect & EntryEmployeeJoin.Replace("{0}", "x") & ") AS Records"
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                End If
                dsReport.Tables.Add(DatabaseConnection.GetDataTable(strSql & " ORDER BY " & strDateColumn & " " & If(strSortOrder.Trim().ToLower() = "desc", "DESC", "ASC")))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

        #Region " Custom Reports "

        ''' <summary>The saved columns of the custom export, in their order, as RecordList items (Id: the position, Name, Valuename: the column).</summary>
        Public Shared Sub GetCustomReportField(ByVal strReportName As String, ByRef objError As ErrorObj, ByRef alFields As ArrayList)
            Try
                For Each drField As DataRow In DatabaseConnection.GetDataTable("SELECT FieldOrder, FieldName, FieldValueName FROM CustomReportFields WHERE ReportName=@ReportName ORDER BY FieldOrder", "@ReportName", strReportName).Rows
                    alFields.Add(New RecordList With {.Id = CInt(drField("FieldOrder")), .Name = drField("FieldName").ToString(), .Valuename = drField("FieldValueName").ToString()})
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Saves the columns of the custom export (RecordList items) in the list's order, in place of those saved before.</summary>
        Public Shared Sub SaveExportedList(ByVal strReportName As String, ByVal alFields As ArrayList, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM CustomReportFields WHERE ReportName=@ReportName", "@ReportName", strReportName)
                For nIndex As Integer = 0 To alFields.Count - 1
                    Dim objField As RecordList = CType(alFields(nIndex), RecordList)
                    DatabaseConnection.ExecuteNonQuery("INSERT INTO CustomReportFields (ReportName, FieldOrder, FieldName, FieldValueName) VALUES (@ReportName, @FieldOrder, @FieldName, @FieldValueName)",
                        "@ReportName", strReportName, "@FieldOrder", nIndex, "@FieldName", objField.Name, "@FieldValueName", objField.Valuename)
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The custom overtime report's settings: a table of their one row, or none before they are first saved.</summary>
        Public Shared Sub GetCustomOTSettings(ByRef objError As ErrorObj, ByRef dsSettings As DataSet)
            Try
                dsSettings.Tables.Add(DatabaseConnection.GetDataTable("SELECT * FROM CustomOTSettings"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateCustomOTSettings(ByVal strWorkDurationCode As String, ByVal strNormalOTCode As String, ByVal strHolidayCode As String, ByVal strWeeklyOffCode As String, ByVal dblNormalOTValue As Double, ByVal dblHolidayValue As Double, ByVal dblWeeklyOffValue As Double, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("REPLACE INTO CustomOTSettings (CustomOTSettingsId, WorkDurationTransactionCode, NormalOTTransactionCode, HolidayOTTransactionCode, WeeklyOffOTTransactionCode, NormalOTMultiplyBy, HolidayOTMultiplyBy, WeekOffOTMultiplyBy)" &
                    " VALUES (1, @WorkDurationCode, @NormalOTCode, @HolidayCode, @WeeklyOffCode, @NormalOTValue, @HolidayValue, @WeeklyOffValue)",
                    "@WorkDurationCode", strWorkDurationCode, "@NormalOTCode", strNormalOTCode, "@HolidayCode", strHolidayCode, "@WeeklyOffCode", strWeeklyOffCode,
                    "@NormalOTValue", dblNormalOTValue, "@HolidayValue", dblHolidayValue, "@WeeklyOffValue", dblWeeklyOffValue)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

    End Class

End Namespace
