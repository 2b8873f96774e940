Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The shifts and shift calendars assigned to employees for a period, and the monthly shift schedule.</summary>
    Public Class EmployeeShiftManagement

        #Region " Employee Shifts "

        ''' <summary>Gives the shift (or shift calendar, by ShiftType) from FromDate to ToDate to each employee of EmployeeList, or to EmployeeId when the list is empty.</summary>
        Public Shared Sub AddEmployeeShift(ByVal objEmployeeShift As EmployeeShift, ByRef objError As ErrorObj)
            Try
                Dim arrEmployeeIds As ArrayList = If(objEmployeeShift.EmployeeList.Count > 0, objEmployeeShift.EmployeeList, New ArrayList From {objEmployeeShift.EmployeeId})
                For Each objEmployeeId As Object In arrEmployeeIds
                    ' The days given no longer keep the shift the employee had for them (a day set from the
                    ' shift calendar replaces the assignment it falls in).
                    CutEmployeeShifts(CInt(objEmployeeId), objEmployeeShift.FromDate.Date, objEmployeeShift.ToDate.Date)
                    objEmployeeShift.EmployeeShiftId = DatabaseConnection.ExecuteInsert("INSERT INTO EmployeeShifts (EmployeeId, ShiftId, ShiftType, FromDate, ToDate, LastModifiedBy) VALUES (@EmployeeId, @ShiftId, @ShiftType, @FromDate, @ToDate, @LastModifiedBy)",
                        "@EmployeeId", CInt(objEmployeeId), "@ShiftId", objEmployeeShift.ShiftId, "@ShiftType", If(objEmployeeShift.ShiftType = "", "Shift", objEmployeeShift.ShiftType),
                        "@FromDate", objEmployeeShift.FromDate.Date, "@ToDate", objEmployeeShift.ToDate.Date, "@LastModifiedBy", objEmployeeShift.LastModifiedBy)
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateEmployeeShiftById(ByVal objEmployeeShift As EmployeeShift, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE EmployeeShifts SET ShiftId=@ShiftId, ShiftType=@ShiftType, FromDate=@FromDate, ToDate=@ToDate WHERE EmployeeShiftId=@EmployeeShiftId",
                    "@ShiftId", objEmployeeShift.ShiftId, "@ShiftType", If(objEmployeeShift.ShiftType = "", "Shift", objEmployeeShift.ShiftType), "@FromDate", objEmployeeShift.FromDate.Date, "@ToDate", objEmployeeShift.ToDate.Date, "@EmployeeShiftId", objEmployeeShift.EmployeeShiftId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeleteEmployeeShiftById(ByVal alEmployeeShiftIds As ArrayList, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM EmployeeShifts WHERE EmployeeShiftId IN (" & DatabaseConnection.ToIdList(String.Join(",", alEmployeeShiftIds.ToArray())) & ")")
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeleteEmployeeShiftByEmployeeIdandDate(ByVal intEmployeeId As Integer, ByVal dtShiftDate As Date, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetEmployeeShiftDetailsWithFilterExperession(ByRef dvEmployeeShifts As DataView, ByVal strCompanyIdList As String, ByVal blnAccessInvisible As Boolean, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strSortOrder As String)
            ' The shifts given to the companies' employees that the condition selects, by FromDate, with the
            ' employee's code, name and department and the shift's (or shift calendar's) short name.
            Try
                Dim strSql As String = "SELECT * FROM (SELECT es.*, e.EmployeeCode, e.EmployeeName, e.CompanyId, e.DepartmentId, d.DepartmentSName," &
                    " s.ShiftSName" &
                    " FROM EmployeeShifts es INNER JOIN Employees e ON e.EmployeeId=es.EmployeeId LEFT JOIN Departments d ON d.DepartmentId=e.DepartmentId LEFT JOIN Companies c ON c.CompanyId=e.CompanyId" &
                    " LEFT JOIN Shifts s ON s.ShiftId=es.ShiftId" &
                    " WHERE e.RecordStatus=1 AND e.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")"
                If Not blnAccessInvisible Then
                    strSql &= " AND (c.IsVisible IS NULL OR c.IsVisible<>0)"
                End If
                strSql &= ") AS EmployeeShifts"
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                End If
                dvEmployeeShifts = New DataView(DatabaseConnection.GetDataTable(strSql & " ORDER BY FromDate " & strSortOrder & ", EmployeeShiftId"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

        #Region " Shift Schedule "

        ''' <summary>One row an employee with the shift of each day of the month dtMonth falls in.</summary>
        Public Shared Sub GetEmployeeShiftsSchedule(ByRef dsSchedule As DataSet, ByVal strCompanyIdList As String, ByVal blnAccessInvisible As Boolean, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal dtMonth As Date)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>alSchedules holds "ShiftId'yyyy-MM-dd" entries, one a day.</summary>
        Public Shared Sub UpdateEmployeeShiftScheduleShifts(ByVal intEmployeeId As Integer, ByVal alSchedules As ArrayList)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Helpers "

        ''' <summary>Cuts the employee's assignments around the days dtFrom to dtTo.</summary>
        Private Shared Sub CutEmployeeShifts(ByVal intEmployeeId As Integer, ByVal dtFrom As Date, ByVal dtTo As Date)
            For Each drShift As DataRow In DatabaseConnection.GetDataTable("SELECT * FROM EmployeeShifts WHERE EmployeeId=@EmployeeId AND FromDate<=@ToDate AND ToDate>=@FromDate", "@EmployeeId", intEmployeeId, "@FromDate", dtFrom, "@ToDate", dtTo).Rows
                DatabaseConnection.ExecuteNonQuery("DELETE FROM EmployeeShifts WHERE EmployeeShiftId=@EmployeeShiftId", "@EmployeeShiftId", drShift("EmployeeShiftId"))
                For Each arrPart As Date() In {New Date() {CDate(drShift("FromDate")), dtFrom.AddDays(-1)}, New Date() {dtTo.AddDays(1), CDate(drShift("ToDate"))}}
                    If arrPart(0) <= arrPart(1) Then
                        DatabaseConnection.ExecuteNonQuery("INSERT INTO EmployeeShifts (EmployeeId, ShiftId, ShiftType, FromDate, ToDate, LastModifiedBy) VALUES (@EmployeeId, @ShiftId, @ShiftType, @FromDate, @ToDate, @LastModifiedBy)",
                            "@EmployeeId", intEmployeeId, "@ShiftId", drShift("ShiftId"), "@ShiftType", drShift("ShiftType"), "@FromDate", arrPart(0), "@ToDate", arrPart(1), "@LastModifiedBy", drShift("LastModifiedBy"))
                    End If
                Next
            Next
        End Sub

        #End Region

    End Class

End Namespace
