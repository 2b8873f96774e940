Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The leaves applied for and granted to employees.</summary>
    Public Class LeaveEntryManagement

        #Region " Leave Entries "

        ''' <summary>Adds the leave for each employee of objLeaveEntry.EmployeeList; the ids of employees whose balance would go negative come back in alNegativeBalanceEmployees.</summary>
        Public Shared Sub AddLeaveEntry(ByVal objLeaveEntry As LeaveEntry, ByRef alNegativeBalanceEmployees As ArrayList, ByRef objError As ErrorObj, ByVal blnFromWebAPI As Boolean)
            ' A leave takes its days (FromDate to ToDate), or the part of its one day its status names.
            ' Where the leave type allows no negative balance, an employee for whom the leaves of the
            ' type in the year would pass its yearly limit gets none, and is named in the list.
            Try
                Dim arrEmployeeIds As New ArrayList(objLeaveEntry.EmployeeList)
                If arrEmployeeIds.Count = 0 Then
                    arrEmployeeIds.Add(objLeaveEntry.EmployeeId)
                End If
                Dim strLeaveStatus As String = If(objLeaveEntry.LeaveStatus = "", "FullDay", objLeaveEntry.LeaveStatus)
                Dim dblDuration As Double = (objLeaveEntry.ToDate.Date - objLeaveEntry.FromDate.Date).Days + 1
                Select Case strLeaveStatus
                    Case "3/4Day" : dblDuration = 0.75
                    Case "HalfDay" : dblDuration = 0.5
                    Case "QuarterDay" : dblDuration = 0.25
                End Select
                Dim objLeaveType As New LeaveType With {.LeaveTypeId = objLeaveEntry.LeaveTypeId}
                LeaveTypeManagement.GetLeaveTypeDetailsById(objLeaveType, objError)
                Dim dtYear As New Date(objLeaveEntry.FromDate.Year, 1, 1)
                For Each objEmployeeId As Object In arrEmployeeIds
                    If Not objLeaveType.IsAllowNegativeBalance Then
                        Dim dblTaken As Double = CDbl(DatabaseConnection.ExecuteScalar("SELECT COALESCE(SUM(LeaveDuration), 0) FROM LeaveEntries WHERE EmployeeId=@EmployeeId AND LeaveTypeId=@LeaveTypeId AND FromDate>=@FromDate AND FromDate<@ToDate",
                            "@EmployeeId", CInt(objEmployeeId), "@LeaveTypeId", objLeaveEntry.LeaveTypeId, "@FromDate", dtYear, "@ToDate", dtYear.AddYears(1)))
                        If dblTaken + dblDuration > objLeaveType.YearlyLimit Then
                            alNegativeBalanceEmployees.Add(CInt(objEmployeeId))
                            Continue For
                        End If
                    End If
                    DatabaseConnection.ExecuteNonQuery("INSERT INTO LeaveEntries (EmployeeId, LeaveTypeId, FromDate, ToDate, LeaveDuration, LeaveStatus, Remarks, IsApproved, ApprovedBy, LastModifiedBy, CreatedDate)" &
                        " VALUES (@EmployeeId, @LeaveTypeId, @FromDate, @ToDate, @LeaveDuration, @LeaveStatus, @Remarks, @IsApproved, @ApprovedBy, @LastModifiedBy, @CreatedDate)",
                        "@EmployeeId", CInt(objEmployeeId), "@LeaveTypeId", objLeaveEntry.LeaveTypeId, "@FromDate", objLeaveEntry.FromDate.Date, "@ToDate", objLeaveEntry.ToDate.Date,
                        "@LeaveDuration", dblDuration, "@LeaveStatus", strLeaveStatus, "@Remarks", objLeaveEntry.Remarks, "@IsApproved", CInt(Val(objLeaveEntry.IsApproved)),
                        "@ApprovedBy", objLeaveEntry.ApprovedBy, "@LastModifiedBy", objLeaveEntry.LastModifiedBy, "@CreatedDate", Now)
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateLeaveEntryById(ByVal objLeaveEntry As LeaveEntry, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteLeaveEntryById(ByVal alLeaveEntryIds As ArrayList, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>Fills dtLeaveEntry with the entry of the same employee, type and dates, if any; returns "" or an error message.</summary>
        Public Shared Function GetLeaveEntryIfExists(ByVal objLeaveEntry As LeaveEntry, ByRef dtLeaveEntry As DataTable) As String
            Throw New NotImplementedException()
        End Function

        Public Shared Sub GetLeaveEntryDetailsByEmployee(ByRef dvLeaveEntries As DataView, ByVal intEmployeeId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetLeaveEntryDetailsWithFilterExperession(ByRef dvLeaveEntries As DataView, ByVal strCompanyIdList As String, ByVal blnAccessInvisible As Boolean, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strSortOrder As String)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Leave Summary "

        ''' <summary>The leaves taken in the year, one row an employee and leave type.</summary>
        Public Shared Sub GetLeaveSummary(ByVal strYear As String, ByRef dvLeaveSummary As DataView, ByVal strCompanyIdList As String, ByVal strFilterExpression As String, ByVal blnAccessInvisible As Boolean, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

    End Class

End Namespace
