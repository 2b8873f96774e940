Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The shifts and shift calendars assigned to employees for a period, and the monthly shift schedule.</summary>
    Public Class EmployeeShiftManagement

        #Region " Employee Shifts "

        ' An employee works one shift a day: a period given a shift is first taken out of the periods
        ' the employee had, so that the lists and the attendance find one period for a day.

        ''' <summary>Gives the shift (or shift calendar, by ShiftType) from FromDate to ToDate to each employee of EmployeeList, or to EmployeeId when the list is empty.</summary>
        Public Shared Sub AddEmployeeShift(ByVal objEmployeeShift As EmployeeShift, ByRef objError As ErrorObj)
            Try
                Dim arrEmployeeIds As ArrayList = If(objEmployeeShift.EmployeeList.Count > 0, objEmployeeShift.EmployeeList, New ArrayList From {objEmployeeShift.EmployeeId})
                For Each objEmployeeId As Object In arrEmployeeIds
                    RemovePeriod(CInt(objEmployeeId), objEmployeeShift.FromDate, objEmployeeShift.ToDate, 0)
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
                Dim objEmployeeId As Object = DatabaseConnection.ExecuteScalar("SELECT EmployeeId FROM EmployeeShifts WHERE EmployeeShiftId=@EmployeeShiftId", "@EmployeeShiftId", objEmployeeShift.EmployeeShiftId)
                If objEmployeeId IsNot Nothing Then
                    RemovePeriod(CInt(objEmployeeId), objEmployeeShift.FromDate, objEmployeeShift.ToDate, objEmployeeShift.EmployeeShiftId)
                End If
                DatabaseConnection.ExecuteNonQuery("UPDATE EmployeeShifts SET FromDate=@FromDate, ToDate=@ToDate, ShiftId=@ShiftId, ShiftType=@ShiftType, LastModifiedBy=@LastModifiedBy WHERE EmployeeShiftId=@EmployeeShiftId",
                    "@FromDate", objEmployeeShift.FromDate.Date, "@ToDate", objEmployeeShift.ToDate.Date, "@ShiftId", objEmployeeShift.ShiftId, "@ShiftType", objEmployeeShift.ShiftType,
                    "@LastModifiedBy", objEmployeeShift.LastModifiedBy, "@EmployeeShiftId", objEmployeeShift.EmployeeShiftId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeleteEmployeeShiftById(ByVal alEmployeeShiftIds As ArrayList, ByRef objError As ErrorObj)
            Try
                For Each objEmployeeShiftId As Object In alEmployeeShiftIds
                    DatabaseConnection.ExecuteNonQuery("DELETE FROM EmployeeShifts WHERE EmployeeShiftId=@EmployeeShiftId", "@EmployeeShiftId", CInt(objEmployeeShiftId))
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Takes the day out of the employee's shift periods.</summary>
        Public Shared Sub DeleteEmployeeShiftByEmployeeIdandDate(ByVal intEmployeeId As Integer, ByVal dtShiftDate As Date, ByRef objError As ErrorObj)
            Try
                RemovePeriod(intEmployeeId, dtShiftDate, dtShiftDate, 0)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The shift periods of the employees of the listed companies that the condition selects, by
        ''' FromDate in strSortOrder, with the employee's code, name, company and department and the
        ''' shift's (or shift calendar's) names.
        ''' </summary>
        Public Shared Sub GetEmployeeShiftDetailsWithFilterExperession(ByRef dvEmployeeShifts As DataView, ByVal strCompanyIdList As String, ByVal blnAccessInvisible As Boolean, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strSortOrder As String)
            Try
                Dim strSql As String = "SELECT * FROM (SELECT es.*, e.EmployeeCode, e.EmployeeName, e.CompanyId, e.DepartmentId, s.ShiftSName, s.ShiftFName" &
                    " FROM EmployeeShifts es INNER JOIN Employees e ON e.EmployeeId=es.EmployeeId LEFT JOIN Shifts s ON s.ShiftId=es.ShiftId LEFT JOIN Companies c ON c.CompanyId=e.CompanyId" &
                    " WHERE e.RecordStatus=1 AND e.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")"
                If Not blnAccessInvisible Then
                    strSql &= " AND (c.IsVisible IS NULL OR c.IsVisible<>0)"
                End If
                strSql &= ") AS EmployeeShifts"
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression)
                End If
                dvEmployeeShifts = New DataView(DatabaseConnection.GetDataTable(strSql & " ORDER BY FromDate " & If(strSortOrder.Trim().ToUpper() = "DESC", "DESC", "ASC")))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Takes the days dtFromDate to dtToDate out of the employee's shift periods (but the one intKeptId names).</summary>
        Private Shared Sub RemovePeriod(ByVal intEmployeeId As Integer, ByVal dtFromDate As Date, ByVal dtToDate As Date, ByVal intKeptId As Integer)
            For Each drPeriod As DataRow In DatabaseConnection.GetDataTable("SELECT * FROM EmployeeShifts WHERE EmployeeId=@EmployeeId AND FromDate<=@ToDate AND ToDate>=@FromDate AND EmployeeShiftId<>@EmployeeShiftId",
                    "@EmployeeId", intEmployeeId, "@FromDate", dtFromDate.Date, "@ToDate", dtToDate.Date, "@EmployeeShiftId", intKeptId).Rows
                Dim dtPeriodFrom As Date = CDate(drPeriod("FromDate"))
                Dim dtPeriodTo As Date = CDate(drPeriod("ToDate"))
                If dtPeriodTo > dtToDate.Date Then
                    ' The days after the removed ones stay as a period of their own.
                    DatabaseConnection.ExecuteNonQuery("INSERT INTO EmployeeShifts (EmployeeId, FromDate, ToDate, ShiftId, ShiftType, LastModifiedBy) VALUES (@EmployeeId, @FromDate, @ToDate, @ShiftId, @ShiftType, @LastModifiedBy)",
                        "@EmployeeId", intEmployeeId, "@FromDate", dtToDate.Date.AddDays(1), "@ToDate", dtPeriodTo, "@ShiftId", drPeriod("ShiftId"),
                        "@ShiftType", drPeriod("ShiftType"), "@LastModifiedBy", drPeriod("LastModifiedBy"))
                End If
                If dtPeriodFrom < dtFromDate.Date Then
                    DatabaseConnection.ExecuteNonQuery("UPDATE EmployeeShifts SET ToDate=@ToDate WHERE EmployeeShiftId=@EmployeeShiftId", "@ToDate", dtFromDate.Date.AddDays(-1), "@EmployeeShiftId", drPeriod("EmployeeShiftId"))
                Else
                    DatabaseConnection.ExecuteNonQuery("DELETE FROM EmployeeShifts WHERE EmployeeShiftId=@EmployeeShiftId", "@EmployeeShiftId", drPeriod("EmployeeShiftId"))
                End If
            Next
        End Sub

        #End Region

        #Region " Shift Schedule "

        ''' <summary>
        ''' One row an employee of the listed companies that the condition selects (it names the
        ''' tables Employees, Departments and Companies): EmployeeId, EmployeeCode, EmployeeName and a
        ''' column a day of dtMonth's month ("1", "2", ...) with the short name of the day's
        ''' scheduled shift, or "-".
        ''' </summary>
        Public Shared Sub GetEmployeeShiftsSchedule(ByRef dsSchedule As DataSet, ByVal strCompanyIdList As String, ByVal blnAccessInvisible As Boolean, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal dtMonth As Date)
            Try
                Dim strSql As String = "SELECT Employees.EmployeeId, Employees.EmployeeCode, Employees.EmployeeName FROM Employees LEFT JOIN Departments ON Departments.DepartmentId=Employees.DepartmentId" &
                    " LEFT JOIN Companies ON Companies.CompanyId=Employees.CompanyId WHERE Employees.RecordStatus=1 AND Employees.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")"
                If Not blnAccessInvisible Then
                    strSql &= " AND (Companies.IsVisible IS NULL OR Companies.IsVisible<>0)"
                End If
                If strFilterExpression.Trim() <> "" Then
                    strSql &= " AND (" & DatabaseConnection.ToSqlCondition(strFilterExpression) & ")"
                End If
                Dim dtSchedule As DataTable = DatabaseConnection.GetDataTable(strSql & " ORDER BY Employees.EmployeeCode")
                Dim dtFirstDay As New Date(dtMonth.Year, dtMonth.Month, 1)
                Dim intDays As Integer = Date.DaysInMonth(dtMonth.Year, dtMonth.Month)
                For intDay As Integer = 1 To intDays
                    dtSchedule.Columns.Add(CStr(intDay), GetType(String))
                Next
                For Each drEmployee As DataRow In dtSchedule.Rows
                    For intDay As Integer = 1 To intDays
                        drEmployee(CStr(intDay)) = "-"
                    Next
                Next
                For Each drShift As DataRow In DatabaseConnection.GetDataTable("SELECT ss.EmployeeId, ss.ShiftDate, s.ShiftSName FROM EmployeeShiftSchedules ss INNER JOIN Shifts s ON s.ShiftId=ss.ShiftId WHERE ss.ShiftDate>=@FromDate AND ss.ShiftDate<@ToDate",
                        "@FromDate", dtFirstDay, "@ToDate", dtFirstDay.AddMonths(1)).Rows
                    For Each drEmployee As DataRow In dtSchedule.Select("EmployeeId=" & CInt(drShift("EmployeeId")))
                        drEmployee(CStr(CDate(drShift("ShiftDate")).Day)) = drShift("ShiftSName").ToString()
                    Next
                Next
                dsSchedule.Tables.Add(dtSchedule)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>alSchedules holds "ShiftId'yyyy-MM-dd" entries, one a day; shift 0 clears the day.</summary>
        Public Shared Sub UpdateEmployeeShiftScheduleShifts(ByVal intEmployeeId As Integer, ByVal alSchedules As ArrayList)
            For Each strSchedule As String In alSchedules
                Dim arrSchedule As String() = strSchedule.Split("'"c)
                DatabaseConnection.ExecuteNonQuery("DELETE FROM EmployeeShiftSchedules WHERE EmployeeId=@EmployeeId AND ShiftDate=@ShiftDate", "@EmployeeId", intEmployeeId, "@ShiftDate", CDate(arrSchedule(1)))
                If CInt(arrSchedule(0)) <> 0 Then
                    DatabaseConnection.ExecuteNonQuery("INSERT INTO EmployeeShiftSchedules (EmployeeId, ShiftDate, ShiftId) VALUES (@EmployeeId, @ShiftDate, @ShiftId)", "@EmployeeId", intEmployeeId, "@ShiftDate", CDate(arrSchedule(1)), "@ShiftId", CInt(arrSchedule(0)))
                End If
            Next
        End Sub

        #End Region

    End Class

End Namespace
