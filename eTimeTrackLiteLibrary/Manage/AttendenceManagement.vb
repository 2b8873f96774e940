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

        Public Shared Sub GetEmployeeAttendanceLogDetailsByAttDate(ByVal strEmployeeId As String, ByVal strAttendanceDate As String, ByRef objAttendenceLogs As AttendenceLogs, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetEmployeeAttendanceOvertimeDetails(ByRef dsOvertime As DataSet, ByVal strCompanyIdList As String, ByVal blnAccessInvisible As Boolean, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal dtMonthDate As Date)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetEmployeeAttendenceDetails(ByVal dtFromDate As Date, ByVal dtToDate As Date, ByRef dvAttendanceLogs As DataView, ByVal strCompanyIdList As String, ByVal strFilterExpression As String, ByVal blnAccessInvisible As Boolean, ByRef objError As ErrorObj)
            Try
                Dim strSql As String = "SELECT * FROM (SELECT a.*, e.EmployeeCode, e.EmployeeName, e.EmployeeCodeInDevice, e.CompanyId, e.DepartmentId, e.CategoryId, e.Designation, e.EmployementType, e.Location, e.Team, e.Grade, e.Status AS EmployeeStatus, c.CompanySName, d.DepartmentSName" &
                    " FROM AttendanceLogs a INNER JOIN Employees e ON e.EmployeeId=a.EmployeeId LEFT JOIN Companies c ON c.CompanyId=e.CompanyId LEFT JOIN Departments d ON d.DepartmentId=e.DepartmentId" &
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
