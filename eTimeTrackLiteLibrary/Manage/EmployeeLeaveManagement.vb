Imports eTimeTrackLiteLibrary.Data.Common

Namespace Manage

    ''' <summary>The leaves an employee is allowed in a year, per leave type, and the leaves taken.</summary>
    Public Class EmployeeLeaveManagement

        #Region " Leave Summary "

        ''' <summary>
        ''' The leaves the employee is allowed in the year where they differ from the type's yearly limit (AllowedLeaves,
        ''' also as ActualLeaves), one row a leave type; strLeaveTypeId "" for every type.
        ''' </summary>
        Public Shared Sub GetEmployeeLeaveSummary(ByVal intEmployeeId As Integer, ByVal strYear As String, ByRef dvLeaveSummary As DataView, ByRef objError As ErrorObj, ByVal strLeaveTypeId As String)
            Try
                Dim strSql As String = "SELECT el.EmployeeId, el.LeaveTypeId, lt.LeaveTypeSName, el.Year, el.AllowedLeaves, el.AllowedLeaves AS ActualLeaves FROM EmployeeLeaves el INNER JOIN LeaveTypes lt ON lt.LeaveTypeId=el.LeaveTypeId WHERE el.EmployeeId=@EmployeeId AND el.Year=@Year"
                If strLeaveTypeId <> "" Then
                    strSql &= " AND el.LeaveTypeId=" & CInt(strLeaveTypeId)
                End If
                dvLeaveSummary = New DataView(DatabaseConnection.GetDataTable(strSql & " ORDER BY lt.LeaveTypeSName", "@EmployeeId", intEmployeeId, "@Year", CInt(strYear)))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The approved leaves the employee has taken in the year (those from a date in it), one row an
        ''' entry: LeaveTypeId, LeaveTypeSName, FromDate, ToDate, LeaveStatus.
        ''' </summary>
        Public Shared Sub GetLeaveSummary(ByVal intEmployeeId As Integer, ByVal strYear As String, ByRef dvLeaveSummary As DataView, ByRef objError As ErrorObj)
            Try
                dvLeaveSummary = New DataView(DatabaseConnection.GetDataTable("SELECT le.LeaveEntryId, le.EmployeeId, le.LeaveTypeId, lt.LeaveTypeSName, le.FromDate, le.ToDate, le.LeaveStatus FROM LeaveEntries le INNER JOIN LeaveTypes lt ON lt.LeaveTypeId=le.LeaveTypeId" &
                    " WHERE le.EmployeeId=@EmployeeId AND le.IsApproved<>0 AND YEAR(le.FromDate)=@Year ORDER BY le.FromDate", "@EmployeeId", intEmployeeId, "@Year", CInt(strYear)))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

        #Region " Leave Limits "

        ''' <summary>The leaves the employee is allowed of the type in the year, or -1 when none is set.</summary>
        Public Shared Function GetEmployeeLeaveLimitByLeaveTypeID(ByVal intEmployeeId As Integer, ByVal intLeaveTypeId As Integer, ByVal strYear As String, ByRef objError As ErrorObj) As Double
            Try
                Dim objAllowed As Object = DatabaseConnection.ExecuteScalar("SELECT AllowedLeaves FROM EmployeeLeaves WHERE EmployeeId=@EmployeeId AND LeaveTypeId=@LeaveTypeId AND Year=@Year",
                    "@EmployeeId", intEmployeeId, "@LeaveTypeId", intLeaveTypeId, "@Year", CInt(strYear))
                Return If(objAllowed Is Nothing, -1, CDbl(objAllowed))
            Catch ex As Exception
                objError.Message = ex.Message
                Return -1
            End Try
        End Function

        ''' <summary>Sets the leaves of the type the employee is allowed in the year.</summary>
        Public Shared Sub UpdateActualLeavesByEmployeeIdAndYear(ByVal intEmployeeId As Integer, ByVal intLeaveTypeId As Integer, ByVal strYear As String, ByVal dblActualLeaves As Double, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("INSERT INTO EmployeeLeaves (EmployeeId, LeaveTypeId, Year, AllowedLeaves) VALUES (@EmployeeId, @LeaveTypeId, @Year, @AllowedLeaves) ON DUPLICATE KEY UPDATE AllowedLeaves=@AllowedLeaves",
                    "@EmployeeId", intEmployeeId, "@LeaveTypeId", intLeaveTypeId, "@Year", CInt(strYear), "@AllowedLeaves", dblActualLeaves)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

    End Class

End Namespace
