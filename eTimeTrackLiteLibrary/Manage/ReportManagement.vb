Imports eTimeTrackLiteLibrary.Data.Common

Namespace Manage

    ''' <summary>The data the reports are built from.</summary>
    Public Class ReportManagement

        #Region " Attendance "

        ''' <summary>
        ''' The calculated days the condition selects, with their employees' details, company logo
        ''' (Logo) and shift (its short name, times, breaks and partial day); added to dsReport as a table.
        ''' </summary>
        Public Shared Sub LoadReportData(ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByRef dsReport As DataSet)
            Try
                Dim strSql As String = "SELECT * FROM (SELECT a.*, a.InTime AS InDateTime, a.OutTime AS OutDateTime, GREATEST(a.ShiftDuration - a.Duration, 0) AS LossOfHours," &
                    " e.EmployeeCode, e.EmployeeName, e.EmployeeCodeInDevice, e.CompanyId, e.DepartmentId, e.CategoryId, e.Designation, e.EmployementType, e.Location, e.Division, e.SubDepartment, e.Team, e.Grade, e.Gender, e.ContactNo, e.DOJ, e.Status AS EmployeesStatus," &
                    " c.CompanySName, c.CompanyFName, c.CompanyAddress, c.CompanyLogo AS Logo, d.DepartmentSName, d.DepartmentFName, cat.CategorySName," &
                    " s.ShiftSName, s.ShiftFName, s.BeginTime, s.EndTime, COALESCE(s.Break1Duration, 0) AS Break1Duration, COALESCE(s.Break2Duration, 0) AS Break2Duration, s.IsPartialDayApplicable, s.PartialDay, s.PartialDayBeginTime, s.PartialDayEndTime" &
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

        Public Shared Sub LoadReportDataForMatrix(ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByRef dsReport As DataSet)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub LoadReportDataForYearlySummary(ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByRef dsReport As DataSet)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub LoadRandomCheckReportData(ByRef dsReport As DataSet, ByVal dtCheckTime As Date, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Function GetDayStatusByEmployeeIdAndAttDate(ByVal intEmployeeId As Integer, ByVal dtAttendanceDate As Date, ByRef objError As ErrorObj) As String
            Throw New NotImplementedException()
        End Function

        Public Shared Sub GetEmployeeShiftSchedulerDetails(ByVal strFilterExpression As String, ByVal strFromDate As String, ByVal strToDate As String, ByRef objError As ErrorObj, ByRef dsReport As DataSet)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetGenerateMemoDetails(ByRef dvMemo As DataView, ByVal strCompanyIdList As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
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

        Public Shared Sub GetEmployeeCanteenLogsInDatasset(ByRef dsReport As DataSet, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strFromDate As String, ByVal strToDate As String, ByVal strSortOrder As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetEmployeeCanteenWorkCodeLogsInDatasset(ByRef dsReport As DataSet, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strFromDate As String, ByVal strToDate As String, ByVal strSortOrder As String)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>strLogType "GPSLogsOnly" keeps the punches of the mobile application only.</summary>
        Public Shared Sub GetManualEntryDetailsWithFilterExperession(ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByRef dsReport As DataSet, ByVal strFromDate As String, ByVal strToDate As String, ByVal strLogType As String)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Leave And Out Door "

        Public Shared Sub GetLeaveEntryDetailsWithFilterExperession(ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByRef dsReport As DataSet)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetOutDoorEntryDetailsWithFilterExperession(ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByRef dsReport As DataSet)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Payroll "

        Public Shared Sub GetEmployeeLoanRecordInDatasset(ByRef dsReport As DataSet, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strSortOrder As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetEmployeePaySlipRecordInDatasset(ByRef dsReport As DataSet, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strSortOrder As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetEmployeeReimbursementRecordInDatasset(ByRef dsReport As DataSet, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strSortOrder As String)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Custom Reports "

        Public Shared Sub GetCustomReportField(ByVal strReportName As String, ByRef objError As ErrorObj, ByRef alFields As ArrayList)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub SaveExportedList(ByVal strReportName As String, ByVal alFields As ArrayList, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetCustomOTSettings(ByRef objError As ErrorObj, ByRef dsSettings As DataSet)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateCustomOTSettings(ByVal strWorkDurationCode As String, ByVal strNormalOTCode As String, ByVal strHolidayCode As String, ByVal strWeeklyOffCode As String, ByVal dblNormalOTValue As Double, ByVal dblHolidayValue As Double, ByVal dblWeeklyOffValue As Double, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

    End Class

End Namespace
