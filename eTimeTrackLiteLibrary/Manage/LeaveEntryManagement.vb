Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The leaves applied for and granted to employees.</summary>
    Public Class LeaveEntryManagement

        #Region " Leave Entries "

        ''' <summary>Adds the leave for each employee of objLeaveEntry.EmployeeList; the ids of employees whose balance would go negative come back in alNegativeBalanceEmployees.</summary>
        Public Shared Sub AddLeaveEntry(ByVal objLeaveEntry As LeaveEntry, ByRef alNegativeBalanceEmployees As ArrayList, ByRef objError As ErrorObj, ByVal blnFromWebAPI As Boolean)
            Throw New NotImplementedException()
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

        ''' <summary>
        ''' The approved leaves of the year (those from a date in it) of the login's employees the condition
        ''' selects, one row an entry: EmployeeId, LeaveTypeId, LeaveTypeSName, FromDate, ToDate, LeaveStatus.
        ''' </summary>
        Public Shared Sub GetLeaveSummary(ByVal strYear As String, ByRef dvLeaveSummary As DataView, ByVal strCompanyIdList As String, ByVal strFilterExpression As String, ByVal blnAccessInvisible As Boolean, ByRef objError As ErrorObj)
            Try
                Dim strSql As String = "SELECT * FROM (SELECT le.LeaveEntryId, le.EmployeeId, le.LeaveTypeId, lt.LeaveTypeSName, le.FromDate, le.ToDate, le.LeaveStatus" &
                    " FROM LeaveEntries le INNER JOIN LeaveTypes lt ON lt.LeaveTypeId=le.LeaveTypeId INNER JOIN Employees e ON e.EmployeeId=le.EmployeeId LEFT JOIN Companies c ON c.CompanyId=e.CompanyId" &
                    " WHERE le.IsApproved<>0 AND YEAR(le.FromDate)=@Year AND e.RecordStatus=1 AND e.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")"
                If Not blnAccessInvisible Then
                    strSql &= " AND (c.IsVisible IS NULL OR c.IsVisible<>0)"
                End If
                strSql &= ") AS LeaveEntries"
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                End If
                dvLeaveSummary = New DataView(DatabaseConnection.GetDataTable(strSql & " ORDER BY FromDate", "@Year", CInt(strYear)))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

    End Class

End Namespace
