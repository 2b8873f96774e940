Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports MySqlConnector

Namespace Manage

    ''' <summary>The data the mobile application service reads and writes for a logged-in employee.</summary>
    Public Class MobileServiceManagement

        #Region " Login "

        ''' <summary>
        ''' The mobile app's sign-in: blnIsValidUser tells whether the login and password match an
        ''' employee, whose id, code and name are loaded; strRecordExist is the employee's name.
        ''' </summary>
        Public Shared Sub CheckExistingUser(ByVal strLoginName As String, ByVal strLoginPassword As String, ByRef blnIsValidUser As Boolean, ByRef objError As ErrorObj, ByRef strRecordExist As String, ByRef objEmployee As Employee)
            Try
                Dim dtEmployees As DataTable = DatabaseConnection.GetDataTable("SELECT EmployeeId, EmployeeCode, EmployeeName FROM Employees WHERE LoginName=@LoginName AND LoginPassword=@LoginPassword AND RecordStatus=1", "@LoginName", strLoginName, "@LoginPassword", strLoginPassword)
                blnIsValidUser = dtEmployees.Rows.Count > 0
                If Not blnIsValidUser Then
                    Exit Sub
                End If
                DatabaseConnection.LoadObject(dtEmployees.Rows(0), objEmployee, Nothing)
                strRecordExist = objEmployee.EmployeeName
                ' A login that matched the old form of its password is moved to the new one.
                If objEmployee.MigrateToOtherCryptography = 0 AndAlso objEmployee.LoginNewPassword <> "" Then
                    DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET LoginPassword=@LoginPassword, MigrateToOtherCryptography=1 WHERE EmployeeId=@EmployeeId", "@LoginPassword", objEmployee.LoginNewPassword, "@EmployeeId", objEmployee.EmployeeId)
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The employee of the login (Tables(0), no row when there is none).</summary>
        Public Shared Sub GetEmployeesDetailsByLoginName(ByVal strLoginName As String, ByRef dsEmployee As DataSet, ByRef objError As ErrorObj)
            Try
                dsEmployee = New DataSet
                dsEmployee.Tables.Add(DatabaseConnection.GetDataTable("SELECT EmployeeId, EmployeeCode, EmployeeName, EmployeeCodeInDevice, CompanyId, DepartmentId, Gender, GeofenceId FROM Employees WHERE LoginName=@LoginName AND RecordStatus=1", "@LoginName", strLoginName))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Fills objEmployee.EmployeeDepartmentList.</summary>
        Public Shared Sub GetEmployeeDepartmentsList(ByRef objEmployee As Employee, ByRef objError As ErrorObj)
            Try
                objEmployee.EmployeeDepartmentList = New ArrayList
                For Each drDepartment As DataRow In DatabaseConnection.GetDataTable("SELECT DepartmentId FROM DepartmentHeads WHERE EmployeeId=@EmployeeId", "@EmployeeId", objEmployee.EmployeeId).Rows
                    objEmployee.EmployeeDepartmentList.Add(CInt(drDepartment("DepartmentId")))
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The employees of the company that the condition selects.</summary>
        Public Shared Sub GetEmployeeDetailsWithFilterExperession(ByRef dvEmployees As DataView, ByVal strCompanyId As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            EmployeeManagement.GetEmployeeDetailsWithFilterExperession(dvEmployees, strCompanyId, True, strFilterExpression, objError, "")
        End Sub

        ''' <summary>The heads of the departments the condition (CompanyId, DepartmentId) selects, each as Id and "EmployeeCode:EmployeeName".</summary>
        Public Shared Sub GetDepartmentHeadListByDepartmentId(ByRef alDepartmentHeads As ArrayList, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            EmployeeManagement.GetDepartmentHeadListByDepartmentId(alDepartmentHeads, strFilterExpression, objError)
        End Sub

        #End Region

        #Region " Punches "

        ''' <summary>Loads the device that stands for the mobile application (short name "Mobile"), if there is one.</summary>
        Public Shared Sub GetMobileDeviceId(ByRef objDevice As Device, ByRef objError As ErrorObj)
            Try
                Dim dtDevices As DataTable = DatabaseConnection.GetDataTable("SELECT DeviceId, DeviceFName, DeviceSName, TimeZone FROM Devices WHERE DeviceSName='Mobile' AND RecordStatus=1 ORDER BY DeviceId LIMIT 1")
                If dtDevices.Rows.Count > 0 Then
                    DatabaseConnection.LoadObject(dtDevices.Rows(0), objDevice, Nothing)
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetParallelDatabaseDetailsForWeb(ByRef objParallelDatabaseDetails As ParallelDatabaseDetails, ByRef objError As ErrorObj)
            DeviceManagement.GetParallelDatabaseDetailsForWeb(objParallelDatabaseDetails, objError)
        End Sub

        ''' <summary>
        ''' Stores a punch of the mobile app, with its photo and place, in the month's punch table. A
        ''' punch of the same employee on the same device at the same second is refused as the
        ''' PRIMARY KEY violation the callers look for.
        ''' </summary>
        Public Shared Sub AddDeviceLogsForWebMonthwise(ByVal intDeviceId As Integer, ByVal strDeviceFName As String, ByVal strEmployeeCodeInDevice As String, ByVal dtPunchDateTime As Date, ByVal strDirection As String, ByVal strFileName As String, ByVal strLatitude As String, ByVal strLongitude As String, ByVal bytPhoto As Byte(), ByVal strLocationAddress As String, ByRef blnIsSuccess As Boolean, ByRef objError As ErrorObj, ByVal strEmployeeCode As String, ByVal intEmployeeId As Integer, ByVal blnIsInGeofence As Boolean)
            Try
                DatabaseConnection.ExecuteNonQuery("INSERT INTO " & DeviceManagement.DeviceLogTable(dtPunchDateTime) & " (DownloadDate, DeviceId, UserId, LogDate, Direction, FileName, Latitude, Longitude, EmployeeImage, LocationAddress, IsInGeofence) VALUES (@DownloadDate, @DeviceId, @UserId, @LogDate, @Direction, @FileName, @Latitude, @Longitude, @EmployeeImage, @LocationAddress, @IsInGeofence)",
                    "@DownloadDate", Now, "@DeviceId", intDeviceId, "@UserId", strEmployeeCodeInDevice, "@LogDate", dtPunchDateTime, "@Direction", strDirection, "@FileName", strFileName,
                    "@Latitude", strLatitude, "@Longitude", strLongitude, "@EmployeeImage", bytPhoto, "@LocationAddress", strLocationAddress, "@IsInGeofence", blnIsInGeofence)
                blnIsSuccess = True
            Catch ex As MySqlException When ex.ErrorCode = MySqlErrorCode.DuplicateKeyEntry
                ' SQL Server reports a repeated key as a PRIMARY KEY violation, which callers look for.
                objError.Message = "Violation of PRIMARY KEY constraint: " & ex.Message
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The punches of the days from dtFromDate to dtToDate, with their employee's code, name,
        ''' company and department, that the condition selects (Tables(0)).
        ''' </summary>
        Public Shared Sub GetPunchLogs(ByVal strLoginName As String, ByVal strFilterExpression As String, ByVal dtFromDate As Date, ByVal dtToDate As Date, ByRef dsPunchLogs As DataSet, ByRef objError As ErrorObj)
            Try
                Dim arrSelects As New List(Of String)
                For Each strTable As String In DeviceManagement.DeviceLogTables(dtFromDate, dtToDate).DefaultIfEmpty("DeviceLogs")
                    arrSelects.Add("SELECT dl.DeviceLogId, dl.DeviceId, dl.UserId, dl.LogDate, dl.Direction, dl.IsApproved, e.EmployeeId, e.EmployeeCode, e.EmployeeName, e.CompanyId, e.DepartmentId FROM " & strTable &
                        " dl INNER JOIN Employees e ON e.EmployeeCodeInDevice=dl.UserId AND e.RecordStatus=1 WHERE dl.LogDate>=@FromDate AND dl.LogDate<@ToDate")
                Next
                dsPunchLogs = New DataSet
                dsPunchLogs.Tables.Add(DatabaseConnection.GetDataTable("SELECT * FROM (" & String.Join(" UNION ALL ", arrSelects) & ") AS DeviceLogs WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression) & " ORDER BY LogDate",
                    "@FromDate", dtFromDate.Date, "@ToDate", dtToDate.Date.AddDays(1)))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The daily attendance, with the employee's code, name, company, department and the shift's short name, that the condition selects (Tables(0)).</summary>
        Public Shared Sub GetAttendanceDetails(ByVal strLoginName As String, ByVal strFilterExpression As String, ByRef dsAttendance As DataSet, ByRef objError As ErrorObj)
            Try
                dsAttendance = New DataSet
                dsAttendance.Tables.Add(DatabaseConnection.GetDataTable("SELECT * FROM (SELECT a.*, e.EmployeeCode, e.EmployeeName, e.CompanyId, e.DepartmentId, s.ShiftSName FROM AttendanceLogs a INNER JOIN Employees e ON e.EmployeeId=a.EmployeeId LEFT JOIN Shifts s ON s.ShiftId=a.ShiftId WHERE e.RecordStatus=1) AS AttendanceLogs WHERE " &
                    DatabaseConnection.ToSqlCondition(strFilterExpression) & " ORDER BY AttendanceDate, EmployeeCode"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The shifts (and shift calendars) assigned to employees, with the employee's code, name, company and department, that the condition selects (Tables(0)).</summary>
        Public Shared Sub GetShiftDetails(ByVal strLoginName As String, ByVal strFilterExpression As String, ByRef dsShifts As DataSet, ByRef objError As ErrorObj)
            Try
                dsShifts = New DataSet
                dsShifts.Tables.Add(DatabaseConnection.GetDataTable("SELECT * FROM (SELECT es.*, s.ShiftSName, e.EmployeeCode, e.EmployeeName, e.CompanyId, e.DepartmentId FROM EmployeeShifts es INNER JOIN Employees e ON e.EmployeeId=es.EmployeeId LEFT JOIN Shifts s ON s.ShiftId=es.ShiftId WHERE e.RecordStatus=1) AS EmployeeShifts WHERE " &
                    DatabaseConnection.ToSqlCondition(strFilterExpression) & " ORDER BY FromDate, EmployeeCode"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

        #Region " Leaves "

        ''' <summary>Every leave type with its rules (the LeaveTypes row: YearlyLimit, Gender...).</summary>
        Public Shared Sub GetLeaveTypes(ByRef dvLeaveTypes As DataView, ByRef objError As ErrorObj)
            LeaveTypeManagement.GetLeaveTypeDetails(dvLeaveTypes, objError)
        End Sub

        ''' <summary>The leaves the employee is allowed in the year where they differ from the type's yearly limit (AllowedLeaves).</summary>
        Public Shared Sub GetEmployeeLeaveSummary(ByVal strEmployeeId As String, ByVal strYear As String, ByRef dvLeaveSummary As DataView, ByRef objError As ErrorObj, ByVal strLeaveTypeId As String)
            EmployeeLeaveManagement.GetEmployeeLeaveSummary(CInt(strEmployeeId), strYear, dvLeaveSummary, objError, strLeaveTypeId)
        End Sub

        ''' <summary>The leaves the employee has taken in the year, one row a leave entry (LeaveTypeId, FromDate, ToDate, LeaveStatus).</summary>
        Public Shared Sub GetLeaveSummary(ByVal strEmployeeId As String, ByVal strYear As String, ByRef dvLeaveSummary As DataView, ByRef objError As ErrorObj)
            EmployeeLeaveManagement.GetLeaveSummary(CInt(strEmployeeId), strYear, dvLeaveSummary, objError)
        End Sub

        ''' <summary>The leave entries, with the employee's code, name, company, department and the type's short name, that the condition selects (Tables(0)).</summary>
        Public Shared Sub GetLeaveEntries(ByVal strLoginName As String, ByVal strFilterExpression As String, ByRef dsLeaveEntries As DataSet, ByRef objError As ErrorObj)
            Try
                dsLeaveEntries = New DataSet
                dsLeaveEntries.Tables.Add(DatabaseConnection.GetDataTable("SELECT * FROM (SELECT le.*, lt.LeaveTypeSName, e.EmployeeCode, e.EmployeeName, e.CompanyId, e.DepartmentId FROM LeaveEntries le INNER JOIN Employees e ON e.EmployeeId=le.EmployeeId LEFT JOIN LeaveTypes lt ON lt.LeaveTypeId=le.LeaveTypeId WHERE e.RecordStatus=1) AS LeaveEntries WHERE " &
                    DatabaseConnection.ToSqlCondition(strFilterExpression) & " ORDER BY FromDate DESC, LeaveEntryId DESC"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Adds the leave as the leave entries do; employees whose balance it would pass come back in alNegativeBalanceEmployees.</summary>
        Public Shared Sub AddLeaveEntry(ByVal objLeaveEntry As LeaveEntry, ByRef alNegativeBalanceEmployees As ArrayList, ByRef objError As ErrorObj)
            LeaveEntryManagement.AddLeaveEntry(objLeaveEntry, alNegativeBalanceEmployees, objError, False)
        End Sub

        Public Shared Sub UpdateLeaveEntryById(ByVal objLeaveEntry As LeaveEntry, ByRef objError As ErrorObj)
            LeaveEntryManagement.UpdateLeaveEntryById(objLeaveEntry, objError)
        End Sub

        Public Shared Sub DeleteLeaveEntryById(ByVal alLeaveEntryIds As ArrayList, ByRef objError As ErrorObj)
            LeaveEntryManagement.DeleteLeaveEntryById(alLeaveEntryIds, objError)
        End Sub

        #End Region

        #Region " Out Door Entries "

        ''' <summary>The out-door entries, with the employee's code, name, company and department, that the condition selects (Tables(0)).</summary>
        Public Shared Sub GetODEntries(ByVal strLoginName As String, ByVal strFilterExpression As String, ByRef dsODEntries As DataSet, ByRef objError As ErrorObj)
            Try
                dsODEntries = New DataSet
                dsODEntries.Tables.Add(DatabaseConnection.GetDataTable("SELECT * FROM (SELECT se.*, e.EmployeeCode, e.EmployeeName, e.CompanyId, e.DepartmentId FROM SpecialEntries se INNER JOIN Employees e ON e.EmployeeId=se.EmployeeId WHERE e.RecordStatus=1) AS SpecialEntries WHERE " &
                    DatabaseConnection.ToSqlCondition(strFilterExpression) & " ORDER BY FromDate DESC, SpecialEntryId DESC"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub AddODEntry(ByVal objSpecialEntry As SpecialEntry, ByRef objError As ErrorObj)
            SpecialEntryManagement.AddSpecialEntry(objSpecialEntry, objError)
        End Sub

        Public Shared Sub UpdateODEntryById(ByVal objSpecialEntry As SpecialEntry, ByRef objError As ErrorObj)
            SpecialEntryManagement.UpdateSpecialEntryById(objSpecialEntry, objError)
        End Sub

        Public Shared Sub DeleteODEntryById(ByVal alSpecialEntryIds As ArrayList, ByRef objError As ErrorObj)
            SpecialEntryManagement.DeleteSpecialEntryById(alSpecialEntryIds, objError)
        End Sub

        #End Region

    End Class

End Namespace
