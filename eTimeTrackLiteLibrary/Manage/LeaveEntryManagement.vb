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

        ''' <summary>The leaves taken in the year, one row an employee and leave type.</summary>
        Public Shared Sub GetLeaveSummary(ByVal strYear As String, ByRef dvLeaveSummary As DataView, ByVal strCompanyIdList As String, ByVal strFilterExpression As String, ByVal blnAccessInvisible As Boolean, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

    End Class

End Namespace
