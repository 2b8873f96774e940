Imports eTimeTrackLiteLibrary.Data.Common

Namespace Manage

    ''' <summary>The leaves an employee is allowed in a year, per leave type, and the leaves taken.</summary>
    Public Class EmployeeLeaveManagement

        #Region " Leave Summary "

        ''' <summary>The allowed leaves of the employee for the year, one row a leave type; strLeaveTypeId "" for every type.</summary>
        Public Shared Sub GetEmployeeLeaveSummary(ByVal intEmployeeId As Integer, ByVal strYear As String, ByRef dvLeaveSummary As DataView, ByRef objError As ErrorObj, ByVal strLeaveTypeId As String)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>The leaves the employee has taken in the year, one row a leave type.</summary>
        Public Shared Sub GetLeaveSummary(ByVal intEmployeeId As Integer, ByVal strYear As String, ByRef dvLeaveSummary As DataView, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Leave Limits "

        ''' <summary>The leaves the employee is allowed of the type in the year, or -1 when none is set.</summary>
        Public Shared Function GetEmployeeLeaveLimitByLeaveTypeID(ByVal intEmployeeId As Integer, ByVal intLeaveTypeId As Integer, ByVal strYear As String, ByRef objError As ErrorObj) As Double
            Throw New NotImplementedException()
        End Function

        Public Shared Sub UpdateActualLeavesByEmployeeIdAndYear(ByVal intEmployeeId As Integer, ByVal intLeaveTypeId As Integer, ByVal strYear As String, ByVal dblActualLeaves As Double, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

    End Class

End Namespace
