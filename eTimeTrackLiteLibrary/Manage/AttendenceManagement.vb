Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage
    ''' <summary>Calculated attendance logs of employees: details, overtime, remarks and payroll export.</summary>
    Public Class AttendenceManagement

#Region "Get"
        ''' <summary>The calculated attendance of every employee on the date, as AttendenceLogs items.</summary>
        Public Shared Sub GetAttendanceLogDetailsByAttDate(ByVal strAttendanceDate As String, ByRef arrAttendanceLogs As ArrayList, ByRef objError As ErrorObj)
            Try
                For Each drLog As DataRow In DatabaseConnection.GetDataTable("SELECT * FROM AttendanceLogs WHERE AttendanceDate=@AttendanceDate ORDER BY EmployeeId", "@AttendanceDate", CDate(strAttendanceDate).Date).Rows
                    Dim objLog As New AttendenceLogs
                    DatabaseConnection.LoadObject(drLog, objLog, Nothing)
                    arrAttendanceLogs.Add(objLog)
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' Fills objAttendenceLogs with the employee's log of the day, its Status then "yes" (left as it is when the day has
        ''' none). The OT registers name the employee by the first cell of their rows: the code (009) or the id (017).
        ''' </summary>
        Public Shared Sub GetEmployeeAttendanceLogDetailsByAttDate(ByVal strEmployeeId As String, ByVal strAttendanceDate As String, ByRef objAttendenceLogs As AttendenceLogs, ByRef objError As ErrorObj)
            Try
                Dim dtLogs As DataTable = DatabaseConnection.GetDataTable("SELECT a.* FROM AttendanceLogs a INNER JOIN Employees e ON e.EmployeeId=a.EmployeeId" &
                    " WHERE a.AttendanceDate=@AttendanceDate AND e.RecordStatus=1 AND (e.EmployeeCode=@Employee OR CAST(e.EmployeeId AS CHAR)=@Employee) ORDER BY e.EmployeeCode=@Employee DESC LIMIT 1",
                    "@AttendanceDate", CDate(strAttendanceDate).Date, "@Employee", strEmployeeId.Trim())
                If dtLogs.Rows.Count > 0 Then
                    dtLogs.Columns.Remove("Status")
                    DatabaseConnection.LoadObject(dtLogs.Rows(0), objAttendenceLogs, Nothing)
                    objAttendenceLogs.Status = "yes"
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The OT register of the month: a row for each employee of the listed companies the condition selects (aliases
        ''' Employees, Departments, Companies), with the day's status code in column "d" and its overtime in minutes in
        ''' "OTd" ("-" for a day without attendance) for each day d of the month.
        ''' </summary>
        Public Shared Sub GetEmployeeAttendanceOvertimeDetails(ByRef dsOvertime As DataSet, ByVal strCompanyIdList As String, ByVal blnAccessInvisible As Boolean, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal dtMonthDate As Date)
            Try
                Dim dtFirst As New Date(dtMonthDate.Year, dtMonthDate.Month, 1)
                Dim intDays As Integer = Date.DaysInMonth(dtFirst.Year, dtFirst.Month)
                Dim strSql As String = "SELECT Employees.EmployeeId, Employees.EmployeeCode, Employees.EmployeeName, Departments.DepartmentSName, Companies.CompanySName" &
                    " FROM Employees LEFT JOIN Companies ON Companies.CompanyId=Employees.CompanyId LEFT JOIN Departments ON Departments.DepartmentId=Employees.DepartmentId" &
                    " WHERE Employees.RecordStatus=1 AND Employees.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")"
                If Not blnAccessInvisible Then
                    strSql &= " AND (Companies.IsVisible IS NULL OR Companies.IsVisible<>0)"
                End If
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " AND (" & DatabaseConnection.ToSqlCondition(strFilterExpression) & ")"
                End If
                Dim dtOvertime As DataTable = DatabaseConnection.GetDataTable(strSql & " ORDER BY Employees.EmployeeCode")
                For intDay As Integer = 1 To intDays
                    dtOvertime.Columns.Add(CStr(intDay), GetType(String)).DefaultValue = ""
                    dtOvertime.Columns.Add("OT" & intDay, GetType(String)).DefaultValue = "-"
                Next
                Dim dtLogs As DataTable = DatabaseConnection.GetDataTable("SELECT EmployeeId, DAY(AttendanceDate) AS AttendanceDay, StatusCode, OverTime FROM AttendanceLogs WHERE AttendanceDate BETWEEN @FromDate AND @ToDate",
                    "@FromDate", dtFirst, "@ToDate", dtFirst.AddDays(intDays - 1))
                For Each drEmployee As DataRow In dtOvertime.Rows
                    For intDay As Integer = 1 To intDays
                        drEmployee(CStr(intDay)) = ""
                        drEmployee("OT" & intDay) = "-"
                    Next
                    For Each drLog As DataRow In dtLogs.Select("EmployeeId=" & CInt(drEmployee("EmployeeId")))
                        drEmployee(drLog("AttendanceDay").ToString()) = drLog("StatusCode").ToString()
                        drEmployee("OT" & drLog("AttendanceDay").ToString()) = drLog("OverTime").ToString()
                    Next
                Next
                dsOvertime.Tables.Add(dtOvertime)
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
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE AttendanceLogs SET Remarks=@Remarks WHERE AttendanceLogId IN (" & DatabaseConnection.ToIdList(String.Join(",", arrAttendanceLogIds.ToArray())) & ")", "@Remarks", strRemarks)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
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
