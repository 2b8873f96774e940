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

        Public Shared Sub GetEmployeeDetailsWithFilterExperession(ByRef dvEmployees As DataView, ByVal strCompanyId As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetDepartmentHeadListByDepartmentId(ByRef alDepartmentHeads As ArrayList, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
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
            Throw New NotImplementedException()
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

        Public Shared Sub GetPunchLogs(ByVal strLoginName As String, ByVal strFilterExpression As String, ByVal dtFromDate As Date, ByVal dtToDate As Date, ByRef dsPunchLogs As DataSet, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetAttendanceDetails(ByVal strLoginName As String, ByVal strFilterExpression As String, ByRef dsAttendance As DataSet, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetShiftDetails(ByVal strLoginName As String, ByVal strFilterExpression As String, ByRef dsShifts As DataSet, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Leaves "

        Public Shared Sub GetLeaveTypes(ByRef dvLeaveTypes As DataView, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetEmployeeLeaveSummary(ByVal strEmployeeId As String, ByVal strYear As String, ByRef dvLeaveSummary As DataView, ByRef objError As ErrorObj, ByVal strLeaveTypeId As String)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetLeaveSummary(ByVal strEmployeeId As String, ByVal strYear As String, ByRef dvLeaveSummary As DataView, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetLeaveEntries(ByVal strLoginName As String, ByVal strFilterExpression As String, ByRef dsLeaveEntries As DataSet, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub AddLeaveEntry(ByVal objLeaveEntry As LeaveEntry, ByRef alNegativeBalanceEmployees As ArrayList, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateLeaveEntryById(ByVal objLeaveEntry As LeaveEntry, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteLeaveEntryById(ByVal alLeaveEntryIds As ArrayList, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Out Door Entries "

        Public Shared Sub GetODEntries(ByVal strLoginName As String, ByVal strFilterExpression As String, ByRef dsODEntries As DataSet, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub AddODEntry(ByVal objSpecialEntry As SpecialEntry, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateODEntryById(ByVal objSpecialEntry As SpecialEntry, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteODEntryById(ByVal alSpecialEntryIds As ArrayList, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

    End Class

End Namespace
