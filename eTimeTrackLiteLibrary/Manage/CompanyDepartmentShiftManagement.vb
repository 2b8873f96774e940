Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage
    ''' <summary>Shifts assigned to the departments of a company.</summary>
    Public Class CompanyDepartmentShiftManagement

        Public Shared Sub AddCompanyDepartmentShift(ByVal objCompanyDepartmentShift As CompanyDepartmentShift, ByRef objError As ErrorObj)
            Try
                objCompanyDepartmentShift.CompanyDepartmentShiftId = DatabaseConnection.ExecuteInsert("INSERT INTO CompanyDepartmentShifts (CompanyId, DepartmentId, ShiftId, ShiftType, FromDate, ToDate) VALUES (@CompanyId, @DepartmentId, @ShiftId, @ShiftType, @FromDate, @ToDate)",
                    "@CompanyId", objCompanyDepartmentShift.CompanyId, "@DepartmentId", objCompanyDepartmentShift.DepartmentId, "@ShiftId", objCompanyDepartmentShift.ShiftId, "@ShiftType", If(objCompanyDepartmentShift.ShiftType = "", "Shift", objCompanyDepartmentShift.ShiftType),
                    "@FromDate", objCompanyDepartmentShift.FromDate.Date, "@ToDate", objCompanyDepartmentShift.ToDate.Date)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateCompanyDepartmentShift(ByVal objCompanyDepartmentShift As CompanyDepartmentShift, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE CompanyDepartmentShifts SET CompanyId=@CompanyId, DepartmentId=@DepartmentId, ShiftId=@ShiftId, ShiftType=@ShiftType, FromDate=@FromDate, ToDate=@ToDate WHERE CompanyDepartmentShiftId=@Id", "@Id", objCompanyDepartmentShift.CompanyDepartmentShiftId,
                    "@CompanyId", objCompanyDepartmentShift.CompanyId, "@DepartmentId", objCompanyDepartmentShift.DepartmentId, "@ShiftId", objCompanyDepartmentShift.ShiftId, "@ShiftType", If(objCompanyDepartmentShift.ShiftType = "", "Shift", objCompanyDepartmentShift.ShiftType),
                    "@FromDate", objCompanyDepartmentShift.FromDate.Date, "@ToDate", objCompanyDepartmentShift.ToDate.Date)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeleteCompanyDepartmentShift(ByVal arrCompanyDepartmentShiftIds As ArrayList, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM CompanyDepartmentShifts WHERE CompanyDepartmentShiftId IN (" & DatabaseConnection.ToIdList(String.Join(",", arrCompanyDepartmentShiftIds.ToArray())) & ")")
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The department shift periods of the listed companies that the condition selects, by
        ''' FromDate, with the shift's (or shift calendar's) short name and the department's and
        ''' company's short names.
        ''' </summary>
        Public Shared Sub GetDepartmentDetailsWithFilterExperession(ByRef dvDepartmentShifts As DataView, ByVal strCompanyIdList As String, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            Try
                Dim strSql As String = "SELECT * FROM (SELECT cds.*, s.ShiftSName, d.DepartmentSName, c.CompanySName FROM CompanyDepartmentShifts cds LEFT JOIN Shifts s ON s.ShiftId=cds.ShiftId" &
                    " LEFT JOIN Departments d ON d.DepartmentId=cds.DepartmentId LEFT JOIN Companies c ON c.CompanyId=cds.CompanyId WHERE cds.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")) AS CompanyDepartmentShifts"
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                End If
                dvDepartmentShifts = New DataView(DatabaseConnection.GetDataTable(strSql & " ORDER BY FromDate"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

    End Class
End Namespace
