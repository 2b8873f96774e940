Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage
    ''' <summary>Calculated attendance logs of employees: details, overtime, remarks and payroll export.</summary>
    Public Class AttendenceManagement

#Region "Get"
        Public Shared Sub GetAttendanceLogDetailsByAttDate(ByVal strAttendanceDate As String, ByRef arrAttendanceLogs As ArrayList, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetEmployeeAttendanceLogDetailsByAttDate(ByVal strEmployeeId As String, ByVal strAttendanceDate As String, ByRef objAttendenceLogs As AttendenceLogs, ByRef objError As ErrorObj)
            ' The employee's attendance log of the day; Status is "yes" when there is one.
            Try
                Dim dtLogs As DataTable = DatabaseConnection.GetDataTable("SELECT * FROM AttendanceLogs WHERE EmployeeId=@EmployeeId AND AttendanceDate=@AttendanceDate", "@EmployeeId", CInt(strEmployeeId), "@AttendanceDate", CDate(strAttendanceDate).Date)
                If dtLogs.Rows.Count > 0 Then
                    DatabaseConnection.LoadObject(dtLogs.Rows(0), objAttendenceLogs, Nothing)
                    objAttendenceLogs.Status = "yes"
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetEmployeeAttendanceOvertimeDetails(ByRef dsOvertime As DataSet, ByVal strCompanyIdList As String, ByVal blnAccessInvisible As Boolean, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal dtMonthDate As Date)
            ' The month's overtime register: a row an employee the condition selects (it names the tables
            ' Employees, Companies and Departments), with the overtime of each day in a column "1".."31"
            ' ("-" without an attendance log) and whether it is kept on recalculation in "OT1".."OT31".
            Try
                Dim strSql As String = "SELECT Employees.EmployeeId, Employees.EmployeeCode, Employees.EmployeeName FROM Employees LEFT JOIN Companies ON Companies.CompanyId=Employees.CompanyId LEFT JOIN Departments ON Departments.DepartmentId=Employees.DepartmentId" &
                    " WHERE Employees.RecordStatus=1 AND Employees.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")"
                If Not blnAccessInvisible Then
                    strSql &= " AND (Companies.IsVisible IS NULL OR Companies.IsVisible<>0)"
                End If
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " AND (" & DatabaseConnection.ToSqlCondition(strFilterExpression) & ")"
                End If
                Dim dtRegister As DataTable = DatabaseConnection.GetDataTable(strSql & " ORDER BY Employees.EmployeeCode")
                Dim intDays As Integer = Date.DaysInMonth(dtMonthDate.Year, dtMonthDate.Month)
                For intDay As Integer = 1 To intDays
                    dtRegister.Columns.Add(intDay.ToString())
                    dtRegister.Columns.Add("OT" & intDay, GetType(Boolean))
                Next
                Dim dtMonth As New Date(dtMonthDate.Year, dtMonthDate.Month, 1)
                For Each drEmployee As DataRow In dtRegister.Rows
                    For intDay As Integer = 1 To intDays
                        drEmployee(intDay.ToString()) = "-"
                        drEmployee("OT" & intDay) = False
                    Next
                    For Each drLog As DataRow In DatabaseConnection.GetDataTable("SELECT AttendanceDate, OverTime, PreserveOverTime FROM AttendanceLogs WHERE EmployeeId=@EmployeeId AND AttendanceDate>=@FromDate AND AttendanceDate<@ToDate", "@EmployeeId", drEmployee("EmployeeId"), "@FromDate", dtMonth, "@ToDate", dtMonth.AddMonths(1)).Rows
                        Dim intDay As Integer = CDate(drLog("AttendanceDate")).Day
                        drEmployee(intDay.ToString()) = drLog("OverTime").ToString()
                        drEmployee("OT" & intDay) = CInt(drLog("PreserveOverTime")) <> 0
                    Next
                Next
                dsOvertime = New DataSet
                dsOvertime.Tables.Add(dtRegister)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetEmployeeAttendenceDetails(ByVal dtFromDate As Date, ByVal dtToDate As Date, ByRef dvAttendanceLogs As DataView, ByVal strCompanyIdList As String, ByVal strFilterExpression As String, ByVal blnAccessInvisible As Boolean, ByRef objError As ErrorObj)
            Try
                Dim strSql As String = "SELECT * FROM (SELECT a.*, e.EmployeeCode, e.EmployeeName, e.EmployeeCodeInDevice, e.CompanyId, e.DepartmentId, e.CategoryId, e.Designation, e.EmployementType, e.Location, e.Team, e.Grade, e.Status AS EmployeeStatus, c.CompanySName, d.DepartmentSName, s.ShiftSName" &
                    " FROM AttendanceLogs a INNER JOIN Employees e ON e.EmployeeId=a.EmployeeId LEFT JOIN Companies c ON c.CompanyId=e.CompanyId LEFT JOIN Departments d ON d.DepartmentId=e.DepartmentId LEFT JOIN Shifts s ON s.ShiftId=a.ShiftId" &
                    " WHERE a.AttendanceDate BETWEEN @FromDate AND @ToDate AND e.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")"
                If Not blnAccessInvisible Then
                    strSql &= " AND (c.IsVisible IS NULL OR c.IsVisible<>0)"
                End If
                strSql &= ") AS AttendanceLogs"
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                End If
                Dim dtAttendanceLogs As DataTable = DatabaseConnection.GetDataTable(strSql & " ORDER BY AttendanceDate, EmployeeCode", "@FromDate", dtFromDate.Date, "@ToDate", dtToDate.Date)
                TimesAsText(dtAttendanceLogs, "InTime", "OutTime")
                dvAttendanceLogs = New DataView(dtAttendanceLogs)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The calculated days from strFromDate to strToDate with their employee's code (their in and
        ''' out punches' times and devices), by day and code; added to dsAttendanceData as a table.
        ''' </summary>
        Public Shared Sub LoadPayrollExportData(ByVal strFromDate As String, ByVal strToDate As String, ByRef dsAttendanceData As DataSet, ByRef objError As ErrorObj)
            Try
                dsAttendanceData.Tables.Add(DatabaseConnection.GetDataTable("SELECT a.*, e.EmployeeCode, e.EmployeeCodeInDevice, e.EmployeeName FROM AttendanceLogs a INNER JOIN Employees e ON e.EmployeeId=a.EmployeeId" &
                    " WHERE e.RecordStatus=1 AND a.AttendanceDate BETWEEN @FromDate AND @ToDate ORDER BY a.AttendanceDate, e.EmployeeCode", "@FromDate", CDate(strFromDate), "@ToDate", CDate(strToDate)))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub
#End Region

#Region "Update"
        Public Shared Sub UpdateAttRemarks(ByVal arrAttendanceLogIds As ArrayList, ByVal strRemarks As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>
        ''' Sets the overtime (minutes) of the given logs; a preserved overtime is kept when the
        ''' attendance is calculated again.
        ''' </summary>
        Public Shared Sub UpdateOverTime(ByVal arrAttendanceLogIds As ArrayList, ByVal strOverTime As String, ByVal blnPreserveOverTime As Boolean, ByRef objError As ErrorObj)
            Try
                Dim intOverTime As Integer = CInt(strOverTime)
                For Each objAttendanceLogId As Object In arrAttendanceLogIds
                    DatabaseConnection.ExecuteNonQuery("UPDATE AttendanceLogs SET OverTime=@OverTime, PreserveOverTime=@PreserveOverTime WHERE AttendanceLogId=@AttendanceLogId", "@OverTime", intOverTime, "@PreserveOverTime", blnPreserveOverTime, "@AttendanceLogId", CInt(objAttendanceLogId))
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub
#End Region

#Region "Helpers"
        ''' <summary>
        ''' Turns time columns into text ("yyyy-MM-dd HH:mm:ss", 1900-01-01 for a missing punch), as
        ''' the pages read them with CDate and write back "HH:mm" or "".
        ''' </summary>
        Private Shared Sub TimesAsText(ByVal dtAttendanceLogs As DataTable, ByVal ParamArray arrColumns As String())
            For Each strColumn As String In arrColumns
                Dim dcTime As DataColumn = dtAttendanceLogs.Columns(strColumn)
                Dim dcText As DataColumn = dtAttendanceLogs.Columns.Add(strColumn & "Text", GetType(String))
                For Each drAttendanceLog As DataRow In dtAttendanceLogs.Rows
                    drAttendanceLog(dcText) = If(IsDBNull(drAttendanceLog(dcTime)), "1900-01-01 00:00:00", CDate(drAttendanceLog(dcTime)).ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture))
                Next
                Dim intOrdinal As Integer = dcTime.Ordinal
                dtAttendanceLogs.Columns.Remove(dcTime)
                dcText.ColumnName = strColumn
                dcText.SetOrdinal(intOrdinal)
            Next
        End Sub
#End Region

    End Class
End Namespace
