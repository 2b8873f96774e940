Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The data the mobile application service reads and writes for a logged-in employee.</summary>
    Public Class MobileServiceManagement

        #Region " Login "

        Public Shared Sub CheckExistingUser(ByVal strLoginName As String, ByVal strLoginPassword As String, ByRef blnIsValidUser As Boolean, ByRef objError As ErrorObj, ByRef strRecordExist As String, ByRef objEmployee As Employee)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetEmployeesDetailsByLoginName(ByVal strLoginName As String, ByRef dsEmployee As DataSet, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>Fills objEmployee.EmployeeDepartmentList.</summary>
        Public Shared Sub GetEmployeeDepartmentsList(ByRef objEmployee As Employee, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetEmployeeDetailsWithFilterExperession(ByRef dvEmployees As DataView, ByVal strCompanyId As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetDepartmentHeadListByDepartmentId(ByRef alDepartmentHeads As ArrayList, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Punches "

        ''' <summary>Loads the device that stands for the mobile application.</summary>
        Public Shared Sub GetMobileDeviceId(ByRef objDevice As Device, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetParallelDatabaseDetailsForWeb(ByRef objParallelDatabaseDetails As ParallelDatabaseDetails, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub AddDeviceLogsForWebMonthwise(ByVal intDeviceId As Integer, ByVal strDeviceFName As String, ByVal strEmployeeCodeInDevice As String, ByVal dtPunchDateTime As Date, ByVal strDirection As String, ByVal strFileName As String, ByVal strLatitude As String, ByVal strLongitude As String, ByVal bytPhoto As Byte(), ByVal strLocationAddress As String, ByRef blnIsSuccess As Boolean, ByRef objError As ErrorObj, ByVal strEmployeeCode As String, ByVal intEmployeeId As Integer, ByVal blnIsInGeofence As Boolean)
            Throw New NotImplementedException()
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
