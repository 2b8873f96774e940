Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The leaves applied for and granted to employees.</summary>
    Public Class LeaveEntryManagement

        #Region " Leave Entries "

        ''' <summary>Adds the leave for each employee of objLeaveEntry.EmployeeList; the ids of employees whose balance would go negative come back in alNegativeBalanceEmployees.</summary>
        ''' <remarks>A leave of a type that allows no negative balance is not added for an employee whose
        ''' leaves of the type in the year would pass its yearly limit.</remarks>
        Public Shared Sub AddLeaveEntry(ByVal objLeaveEntry As LeaveEntry, ByRef alNegativeBalanceEmployees As ArrayList, ByRef objError As ErrorObj, ByVal blnFromWebAPI As Boolean)
            Try
                Dim arrEmployeeIds As ArrayList = If(objLeaveEntry.EmployeeList.Count > 0, objLeaveEntry.EmployeeList, New ArrayList From {objLeaveEntry.EmployeeId})
                Dim strLeaveStatus As String = If(objLeaveEntry.LeaveStatus = "", "FullDay", objLeaveEntry.LeaveStatus)
                Dim dblDays As Double = LeaveDays(objLeaveEntry, strLeaveStatus)
                Dim dtLeaveType As DataTable = DatabaseConnection.GetDataTable("SELECT YearlyLimit, IsAllowNegativeBalance FROM LeaveTypes WHERE LeaveTypeId=@LeaveTypeId", "@LeaveTypeId", objLeaveEntry.LeaveTypeId)
                For Each objEmployeeId As Object In arrEmployeeIds
                    If dtLeaveType.Rows.Count > 0 AndAlso CInt(dtLeaveType.Rows(0)("IsAllowNegativeBalance")) = 0 AndAlso CDbl(dtLeaveType.Rows(0)("YearlyLimit")) > 0 Then
                        Dim dblTaken As Double = CDbl(DatabaseConnection.ExecuteScalar("SELECT COALESCE(SUM(LeaveDuration), 0) FROM LeaveEntries WHERE EmployeeId=@EmployeeId AND LeaveTypeId=@LeaveTypeId AND YEAR(FromDate)=@Year",
                            "@EmployeeId", CInt(objEmployeeId), "@LeaveTypeId", objLeaveEntry.LeaveTypeId, "@Year", objLeaveEntry.FromDate.Year))
                        If dblTaken + dblDays > CDbl(dtLeaveType.Rows(0)("YearlyLimit")) Then
                            If alNegativeBalanceEmployees IsNot Nothing Then
                                alNegativeBalanceEmployees.Add(CInt(objEmployeeId))
                            End If
                            Continue For
                        End If
                    End If
                    objLeaveEntry.LeaveEntryId = DatabaseConnection.ExecuteInsert("INSERT INTO LeaveEntries (EmployeeId, LeaveTypeId, FromDate, ToDate, LeaveDuration, LeaveStatus, Remarks, IsApproved, ApprovedBy, LastModifiedBy, CreatedDate)" &
                        " VALUES (@EmployeeId, @LeaveTypeId, @FromDate, @ToDate, @LeaveDuration, @LeaveStatus, @Remarks, @IsApproved, @ApprovedBy, @LastModifiedBy, @CreatedDate)",
                        "@EmployeeId", CInt(objEmployeeId), "@LeaveTypeId", objLeaveEntry.LeaveTypeId, "@FromDate", objLeaveEntry.FromDate.Date, "@ToDate", objLeaveEntry.ToDate.Date, "@LeaveDuration", dblDays,
                        "@LeaveStatus", strLeaveStatus, "@Remarks", objLeaveEntry.Remarks, "@IsApproved", CInt(Val(objLeaveEntry.IsApproved)), "@ApprovedBy", objLeaveEntry.ApprovedBy, "@LastModifiedBy", objLeaveEntry.LastModifiedBy, "@CreatedDate", Now)
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The days a leave takes: a fraction of a day, or the days from FromDate to ToDate.</summary>
        Private Shared Function LeaveDays(ByVal objLeaveEntry As LeaveEntry, ByVal strLeaveStatus As String) As Double
            Select Case strLeaveStatus
                Case "3/4Day"
                    Return 0.75
                Case "HalfDay"
                    Return 0.5
                Case "QuarterDay"
                    Return 0.25
                Case Else
                    Return (objLeaveEntry.ToDate.Date - objLeaveEntry.FromDate.Date).Days + 1
            End Select
        End Function

        ''' <summary>Saves the entry's type, dates, day fraction, remarks and approval over the entry with its LeaveEntryId.</summary>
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

        ''' <summary>
        ''' The leave entries of the employees of the given companies that the condition selects (on the
        ''' entries' columns and EmployeeCode, EmployeeName, CompanyId, DepartmentId), with their type's
        ''' names and their employee's, by FromDate in strSortOrder.
        ''' </summary>
        Public Shared Sub GetLeaveEntryDetailsWithFilterExperession(ByRef dvLeaveEntries As DataView, ByVal strCompanyIdList As String, ByVal blnAccessInvisible As Boolean, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strSortOrder As String)
            Try
                Dim strSql As String = "SELECT * FROM (SELECT le.*, lt.LeaveTypeSName, lt.LeaveTypeFName, e.EmployeeCode, e.EmployeeName, e.CompanyId, e.DepartmentId, c.CompanySName, d.DepartmentSName" &
                    " FROM LeaveEntries le LEFT JOIN LeaveTypes lt ON lt.LeaveTypeId=le.LeaveTypeId INNER JOIN Employees e ON e.EmployeeId=le.EmployeeId LEFT JOIN Companies c ON c.CompanyId=e.CompanyId LEFT JOIN Departments d ON d.DepartmentId=e.DepartmentId" &
                    " WHERE e.RecordStatus=1 AND e.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")"
                If Not blnAccessInvisible Then
                    strSql &= " AND (c.IsVisible IS NULL OR c.IsVisible<>0)"
                End If
                strSql &= ") AS LeaveEntries"
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                End If
                dvLeaveEntries = New DataView(DatabaseConnection.GetDataTable(strSql & " ORDER BY FromDate " & If(strSortOrder.Trim().ToLower() = "desc", "DESC", "ASC")))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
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

        #Region " Helpers "

        ''' <summary>IsApproved as the pages give it ("-1", "True", "0"...) as the flag stored.</summary>
        Private Shared Function ApprovedFlag(ByVal strIsApproved As String) As Integer
            Return If(strIsApproved <> "" AndAlso strIsApproved <> "0" AndAlso strIsApproved.ToLower() <> "false", -1, 0)
        End Function

        #End Region

    End Class

End Namespace
