Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The leaves applied for and granted to employees.</summary>
    Public Class LeaveEntryManagement

        #Region " Leave Entries "

        ''' <summary>Adds the leave for each employee of objLeaveEntry.EmployeeList; the ids of employees whose balance would go negative come back in alNegativeBalanceEmployees.</summary>
        Public Shared Sub AddLeaveEntry(ByVal objLeaveEntry As LeaveEntry, ByRef alNegativeBalanceEmployees As ArrayList, ByRef objError As ErrorObj, ByVal blnFromWebAPI As Boolean)
            ' An employee whose allowed leaves of the type for the year (EmployeeLeaves, or the type's
            ' yearly limit when the type is for the employee's gender or all) would be passed by the leaves
            ' taken and this one gets no entry, unless the type allows a negative balance.
            Try
                Dim objLeaveType As New LeaveType With {.LeaveTypeId = objLeaveEntry.LeaveTypeId}
                LeaveTypeManagement.GetLeaveTypeDetailsById(objLeaveType, objError)
                Dim dblDays As Double = EmployeeLeaveManagement.LeaveDays(objLeaveEntry.FromDate, objLeaveEntry.ToDate, objLeaveEntry.LeaveStatus)
                For Each objEmployeeId As Object In objLeaveEntry.EmployeeList
                    Dim intEmployeeId As Integer = CInt(objEmployeeId)
                    If Not objLeaveType.IsAllowNegativeBalance AndAlso LeaveBalance(intEmployeeId, objLeaveType, objLeaveEntry.FromDate.Year) < dblDays Then
                        alNegativeBalanceEmployees.Add(intEmployeeId)
                        Continue For
                    End If
                    objLeaveEntry.LeaveEntryId = DatabaseConnection.ExecuteInsert("INSERT INTO LeaveEntries (EmployeeId, LeaveTypeId, FromDate, ToDate, LeaveDuration, LeaveStatus, Remarks, IsApproved, ApprovedBy, LastModifiedBy, LastModifiedDate, CreatedDate) VALUES (@EmployeeId, @LeaveTypeId, @FromDate, @ToDate, @LeaveDuration, @LeaveStatus, @Remarks, @IsApproved, @ApprovedBy, @LastModifiedBy, @Now, @Now)",
                        "@EmployeeId", intEmployeeId, "@LeaveTypeId", objLeaveEntry.LeaveTypeId, "@FromDate", objLeaveEntry.FromDate.Date, "@ToDate", objLeaveEntry.ToDate.Date, "@LeaveDuration", dblDays,
                        "@LeaveStatus", If(objLeaveEntry.LeaveStatus = "", "FullDay", objLeaveEntry.LeaveStatus), "@Remarks", objLeaveEntry.Remarks, "@IsApproved", ApprovedFlag(objLeaveEntry.IsApproved),
                        "@ApprovedBy", objLeaveEntry.ApprovedBy, "@LastModifiedBy", objLeaveEntry.LastModifiedBy, "@Now", Now)
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateLeaveEntryById(ByVal objLeaveEntry As LeaveEntry, ByRef objError As ErrorObj)
            ' An empty LeaveStatus keeps the entry's.
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE LeaveEntries SET FromDate=@FromDate, ToDate=@ToDate, LeaveTypeId=@LeaveTypeId, Remarks=@Remarks, IsApproved=@IsApproved, ApprovedBy=@ApprovedBy, LeaveStatus=COALESCE(NULLIF(@LeaveStatus, ''), LeaveStatus), LastModifiedBy=@LastModifiedBy, LastModifiedDate=@Now WHERE LeaveEntryId=@LeaveEntryId",
                    "@FromDate", objLeaveEntry.FromDate.Date, "@ToDate", objLeaveEntry.ToDate.Date, "@LeaveTypeId", objLeaveEntry.LeaveTypeId, "@Remarks", objLeaveEntry.Remarks, "@IsApproved", ApprovedFlag(objLeaveEntry.IsApproved),
                    "@ApprovedBy", objLeaveEntry.ApprovedBy, "@LeaveStatus", objLeaveEntry.LeaveStatus, "@LastModifiedBy", objLeaveEntry.LastModifiedBy, "@Now", Now, "@LeaveEntryId", objLeaveEntry.LeaveEntryId)
                DatabaseConnection.ExecuteNonQuery("UPDATE LeaveEntries SET LeaveDuration=CASE LeaveStatus WHEN 'HalfDay' THEN 0.5 WHEN 'QuarterDay' THEN 0.25 WHEN '3/4Day' THEN 0.75 ELSE 1 END * (DATEDIFF(ToDate, FromDate)+1) WHERE LeaveEntryId=@LeaveEntryId", "@LeaveEntryId", objLeaveEntry.LeaveEntryId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeleteLeaveEntryById(ByVal alLeaveEntryIds As ArrayList, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM LeaveEntries WHERE LeaveEntryId IN (" & DatabaseConnection.ToIdList(String.Join(",", alLeaveEntryIds.ToArray())) & ")")
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Fills dtLeaveEntry with the entry of the same employee, type and dates, if any; returns "" or an error message.</summary>
        Public Shared Function GetLeaveEntryIfExists(ByVal objLeaveEntry As LeaveEntry, ByRef dtLeaveEntry As DataTable) As String
            Throw New NotImplementedException()
        End Function

        Public Shared Sub GetLeaveEntryDetailsByEmployee(ByRef dvLeaveEntries As DataView, ByVal intEmployeeId As Integer, ByRef objError As ErrorObj)
            ' The employee's approved leaves with their type's short name.
            Try
                dvLeaveEntries = New DataView(DatabaseConnection.GetDataTable("SELECT le.*, lt.LeaveTypeSName, lt.LeaveTypeFName FROM LeaveEntries le LEFT JOIN LeaveTypes lt ON lt.LeaveTypeId=le.LeaveTypeId WHERE le.EmployeeId=@EmployeeId AND le.IsApproved<>0 ORDER BY le.FromDate", "@EmployeeId", intEmployeeId))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetLeaveEntryDetailsWithFilterExperession(ByRef dvLeaveEntries As DataView, ByVal strCompanyIdList As String, ByVal blnAccessInvisible As Boolean, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strSortOrder As String)
            ' The leave entries of the companies' employees the condition selects, by FromDate, with the
            ' employee's code, name, company and department and the leave type's names.
            Try
                Dim strSql As String = "SELECT * FROM (SELECT le.*, lt.LeaveTypeSName, lt.LeaveTypeFName, e.EmployeeCode, e.EmployeeName, e.EmployeeCodeInDevice, e.CompanyId, e.DepartmentId, c.CompanySName, d.DepartmentSName" &
                    " FROM LeaveEntries le INNER JOIN Employees e ON e.EmployeeId=le.EmployeeId LEFT JOIN LeaveTypes lt ON lt.LeaveTypeId=le.LeaveTypeId LEFT JOIN Companies c ON c.CompanyId=e.CompanyId LEFT JOIN Departments d ON d.DepartmentId=e.DepartmentId" &
                    " WHERE e.RecordStatus=1 AND e.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")"
                If Not blnAccessInvisible Then
                    strSql &= " AND (c.IsVisible IS NULL OR c.IsVisible<>0)"
                End If
                strSql &= ") AS LeaveEntries"
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                End If
                dvLeaveEntries = New DataView(DatabaseConnection.GetDataTable(strSql & " ORDER BY FromDate " & strSortOrder & ", LeaveEntryId"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

        #Region " Leave Summary "

        ''' <summary>The leaves taken in the year, one row an employee and leave type.</summary>
        Public Shared Sub GetLeaveSummary(ByVal strYear As String, ByRef dvLeaveSummary As DataView, ByVal strCompanyIdList As String, ByVal strFilterExpression As String, ByVal blnAccessInvisible As Boolean, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Helpers "

        ''' <summary>IsApproved as the pages give it ("-1", "True", "0"...) as the flag stored.</summary>
        Private Shared Function ApprovedFlag(ByVal strIsApproved As String) As Integer
            Return If(strIsApproved <> "" AndAlso strIsApproved <> "0" AndAlso strIsApproved.ToLower() <> "false", -1, 0)
        End Function

        ''' <summary>The leaves of the type the employee has left in the year.</summary>
        Private Shared Function LeaveBalance(ByVal intEmployeeId As Integer, ByVal objLeaveType As LeaveType, ByVal intYear As Integer) As Double
            Dim objAllowed As Object = DatabaseConnection.ExecuteScalar("SELECT AllowedLeaves FROM EmployeeLeaves WHERE EmployeeId=@EmployeeId AND LeaveTypeId=@LeaveTypeId AND LeaveYear=@Year", "@EmployeeId", intEmployeeId, "@LeaveTypeId", objLeaveType.LeaveTypeId, "@Year", intYear)
            Dim dblBalance As Double
            If objAllowed IsNot Nothing Then
                dblBalance = CDbl(objAllowed)
            Else
                Dim objGender As Object = DatabaseConnection.ExecuteScalar("SELECT Gender FROM Employees WHERE EmployeeId=@EmployeeId", "@EmployeeId", intEmployeeId)
                dblBalance = If(objLeaveType.Gender = "All" OrElse objLeaveType.Gender = Convert.ToString(objGender), objLeaveType.YearlyLimit, 0)
            End If
            For Each drLeave As DataRow In EmployeeLeaveManagement.TakenLeaves(intEmployeeId, intYear).Rows
                If CInt(drLeave("LeaveTypeId")) = objLeaveType.LeaveTypeId Then
                    dblBalance -= EmployeeLeaveManagement.LeaveDays(CDate(drLeave("FromDate")), CDate(drLeave("ToDate")), drLeave("LeaveStatus").ToString())
                End If
            Next
            Return dblBalance
        End Function

        #End Region

    End Class

End Namespace
