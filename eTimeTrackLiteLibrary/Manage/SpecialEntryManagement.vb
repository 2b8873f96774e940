Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The out door (special) entries of employees.</summary>
    Public Class SpecialEntryManagement

        #Region " Special Entries "

        ''' <summary>Adds the entry for each employee of EmployeeList, or for EmployeeId when the list is empty.</summary>
        Public Shared Sub AddSpecialEntry(ByVal objSpecialEntry As SpecialEntry, ByRef objError As ErrorObj)
            Try
                Dim arrEmployeeIds As ArrayList = If(objSpecialEntry.EmployeeList.Count > 0, objSpecialEntry.EmployeeList, New ArrayList From {objSpecialEntry.EmployeeId})
                For Each objEmployeeId As Object In arrEmployeeIds
                    objSpecialEntry.SpecialEntryId = DatabaseConnection.ExecuteInsert("INSERT INTO SpecialEntries (EmployeeId, FromDate, ToDate, SpecialType, BeginTime, EndTime, BeginTime2, EndTime2, Duration, Remarks, IsApproved, ApprovedBy, LastModifiedBy, CreatedDate)" &
                        " VALUES (@EmployeeId, @FromDate, @ToDate, @SpecialType, @BeginTime, @EndTime, @BeginTime2, @EndTime2, @Duration, @Remarks, @IsApproved, @ApprovedBy, @LastModifiedBy, @CreatedDate)",
                        "@EmployeeId", CInt(objEmployeeId), "@FromDate", objSpecialEntry.FromDate.Date, "@ToDate", objSpecialEntry.ToDate.Date, "@SpecialType", If(objSpecialEntry.SpecialType = "", "OD", objSpecialEntry.SpecialType),
                        "@BeginTime", objSpecialEntry.BeginTime, "@EndTime", objSpecialEntry.EndTime, "@BeginTime2", objSpecialEntry.BeginTime2, "@EndTime2", objSpecialEntry.EndTime2, "@Duration", objSpecialEntry.Duration,
                        "@Remarks", objSpecialEntry.Remarks, "@IsApproved", objSpecialEntry.IsApproved, "@ApprovedBy", objSpecialEntry.ApprovedBy, "@LastModifiedBy", objSpecialEntry.LastModifiedBy, "@CreatedDate", Now)
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Saves the entry's dates, times, duration, remarks and approval over the entry with its SpecialEntryId.</summary>
        Public Shared Sub UpdateSpecialEntryById(ByVal objSpecialEntry As SpecialEntry, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE SpecialEntries SET FromDate=@FromDate, ToDate=@ToDate, BeginTime=@BeginTime, EndTime=@EndTime, BeginTime2=@BeginTime2, EndTime2=@EndTime2, Duration=@Duration, SpecialType=@SpecialType, Remarks=@Remarks, IsApproved=@IsApproved, ApprovedBy=@ApprovedBy, LastModifiedBy=@LastModifiedBy, LastModifiedDate=@Now WHERE SpecialEntryId=@SpecialEntryId", "@SpecialEntryId", objSpecialEntry.SpecialEntryId,
                    "@FromDate", objSpecialEntry.FromDate.Date, "@ToDate", objSpecialEntry.ToDate.Date, "@BeginTime", objSpecialEntry.BeginTime, "@EndTime", objSpecialEntry.EndTime, "@BeginTime2", objSpecialEntry.BeginTime2, "@EndTime2", objSpecialEntry.EndTime2,
                    "@Duration", objSpecialEntry.Duration, "@SpecialType", If(objSpecialEntry.SpecialType = "", "OD", objSpecialEntry.SpecialType), "@Remarks", objSpecialEntry.Remarks, "@IsApproved", If(objSpecialEntry.IsApproved <> 0, -1, 0),
                    "@ApprovedBy", objSpecialEntry.ApprovedBy, "@LastModifiedBy", objSpecialEntry.LastModifiedBy, "@Now", Now)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeleteSpecialEntryById(ByVal alSpecialEntryIds As ArrayList, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM SpecialEntries WHERE SpecialEntryId IN (" & DatabaseConnection.ToIdList(String.Join(",", alSpecialEntryIds.ToArray())) & ")")
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The entries of the listed companies' employees that the condition selects, by FromDate, with
        ''' the employee (EmployeeCode, EmployeeName, CompanyId, DepartmentId, DepartmentSName).
        ''' </summary>
        Public Shared Sub GetSpecialEntryDetailsWithFilterExperession(ByRef dvSpecialEntries As DataView, ByVal strCompanyIdList As String, ByVal blnAccessInvisible As Boolean, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strSortOrder As String)
            ' The entries of the companies' employees the condition selects, by FromDate, with the
            ' employee's code, name, company and department.
            Try
                Dim strSql As String = "SELECT * FROM (SELECT se.*, e.EmployeeCode, e.EmployeeName, e.EmployeeCodeInDevice, e.CompanyId, e.DepartmentId, c.CompanySName, d.DepartmentSName" &
                    " FROM SpecialEntries se INNER JOIN Employees e ON e.EmployeeId=se.EmployeeId LEFT JOIN Companies c ON c.CompanyId=e.CompanyId LEFT JOIN Departments d ON d.DepartmentId=e.DepartmentId" &
                    " WHERE e.RecordStatus=1 AND e.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")"
                If Not blnAccessInvisible Then
                    strSql &= " AND (c.IsVisible IS NULL OR c.IsVisible<>0)"
                End If
                strSql &= ") AS SpecialEntries"
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                End If
                dvSpecialEntries = New DataView(DatabaseConnection.GetDataTable(strSql & " ORDER BY FromDate " & If(strSortOrder.Trim().ToLower() = "desc", "DESC", "ASC") & ", SpecialEntryId"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

    End Class

End Namespace
