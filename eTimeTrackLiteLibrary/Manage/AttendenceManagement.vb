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
                dvAttendanceLogs = New DataView(DatabaseConnection.GetDataTable(strSql & " ORDER BY AttendanceDate, EmployeeCode", "@FromDate", dtFromDate.Date, "@ToDate", dtToDate.Date))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub LoadPayrollExportData(ByVal strFromDate As String, ByVal strToDate As String, ByRef dsAttendanceData As DataSet, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub
#End Region

#Region "Update"
        Public Shared Sub UpdateAttRemarks(ByVal arrAttendanceLogIds As ArrayList, ByVal strRemarks As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateOverTime(ByVal arrAttendanceLogIds As ArrayList, ByVal strOverTime As String, ByVal blnPreserveOverTime As Boolean, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub
#End Region

    End Class
End Namespace
