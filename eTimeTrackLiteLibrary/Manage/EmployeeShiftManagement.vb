Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The shifts and shift calendars assigned to employees for a period, and the monthly shift schedule.</summary>
    Public Class EmployeeShiftManagement

        #Region " Employee Shifts "

        Public Shared Sub AddEmployeeShift(ByVal objEmployeeShift As EmployeeShift, ByRef objError As ErrorObj)
            ' Each employee of EmployeeList gets the shift for the days FromDate to ToDate, which it no
            ' longer has from the assignments it had (they are cut around these days).
            Try
                For Each objEmployeeId As Object In objEmployeeShift.EmployeeList
                    Dim intEmployeeId As Integer = CInt(objEmployeeId)
                    Dim dtFrom As Date = objEmployeeShift.FromDate.Date
                    Dim dtTo As Date = objEmployeeShift.ToDate.Date
                    For Each drShift As DataRow In DatabaseConnection.GetDataTable("SELECT * FROM EmployeeShifts WHERE EmployeeId=@EmployeeId AND FromDate<=@ToDate AND ToDate>=@FromDate", "@EmployeeId", intEmployeeId, "@FromDate", dtFrom, "@ToDate", dtTo).Rows
                        Dim dtOldFrom As Date = CDate(drShift("FromDate"))
                        Dim dtOldTo As Date = CDate(drShift("ToDate"))
                        DatabaseConnection.ExecuteNonQuery("DELETE FROM EmployeeShifts WHERE EmployeeShiftId=@EmployeeShiftId", "@EmployeeShiftId", drShift("EmployeeShiftId"))
                        If dtOldFrom < dtFrom Then
                            InsertEmployeeShift(intEmployeeId, CInt(drShift("ShiftId")), drShift("ShiftType").ToString(), dtOldFrom, dtFrom.AddDays(-1), drShift("LastModifiedBy").ToString())
                        End If
                        If dtOldTo > dtTo Then
                            InsertEmployeeShift(intEmployeeId, CInt(drShift("ShiftId")), drShift("ShiftType").ToString(), dtTo.AddDays(1), dtOldTo, drShift("LastModifiedBy").ToString())
                        End If
                    Next
                    objEmployeeShift.EmployeeShiftId = InsertEmployeeShift(intEmployeeId, objEmployeeShift.ShiftId, objEmployeeShift.ShiftType, dtFrom, dtTo, objEmployeeShift.LastModifiedBy)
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
                    " CASE WHEN es.ShiftType='ShiftCalendar' THEN sc.ShiftCalendarSName ELSE s.ShiftSName END AS ShiftSName" &
                    " FROM EmployeeShifts es INNER JOIN Employees e ON e.EmployeeId=es.EmployeeId LEFT JOIN Departments d ON d.DepartmentId=e.DepartmentId LEFT JOIN Companies c ON c.CompanyId=e.CompanyId" &
                    " LEFT JOIN Shifts s ON s.ShiftId=es.ShiftId LEFT JOIN ShiftCalendars sc ON sc.ShiftCalendarId=es.ShiftId" &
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

        Private Shared Function InsertEmployeeShift(ByVal intEmployeeId As Integer, ByVal intShiftId As Integer, ByVal strShiftType As String, ByVal dtFromDate As Date, ByVal dtToDate As Date, ByVal strLastModifiedBy As String) As Integer
            Return DatabaseConnection.ExecuteInsert("INSERT INTO EmployeeShifts (EmployeeId, ShiftId, ShiftType, FromDate, ToDate, LastModifiedBy) VALUES (@EmployeeId, @ShiftId, @ShiftType, @FromDate, @ToDate, @LastModifiedBy)",
                "@EmployeeId", intEmployeeId, "@ShiftId", intShiftId, "@ShiftType", If(strShiftType = "", "Shift", strShiftType), "@FromDate", dtFromDate, "@ToDate", dtToDate, "@LastModifiedBy", strLastModifiedBy)
        End Function

        #End Region

    End Class

End Namespace
