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
                    objEmployeeShift.EmployeeShiftId = DatabaseConnection.ExecuteInsert("INSERT INTO EmployeeShifts (EmployeeId, ShiftId, ShiftType, FromDate, ToDate, LastModifiedBy) VALUES (@EmployeeId, @ShiftId, @ShiftType, @FromDate, @ToDate, @LastModifiedBy)",
                        "@EmployeeId", CInt(objEmployeeId), "@ShiftId", objEmployeeShift.ShiftId, "@ShiftType", If(objEmployeeShift.ShiftType = "", "Shift", objEmployeeShift.ShiftType),
                        "@FromDate", objEmployeeShift.FromDate.Date, "@ToDate", objEmployeeShift.ToDate.Date, "@LastModifiedBy", objEmployeeShift.LastModifiedBy)
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateEmployeeShiftById(ByVal objEmployeeShift As EmployeeShift, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteEmployeeShiftById(ByVal alEmployeeShiftIds As ArrayList, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteEmployeeShiftByEmployeeIdandDate(ByVal intEmployeeId As Integer, ByVal dtShiftDate As Date, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetEmployeeShiftDetailsWithFilterExperession(ByRef dvEmployeeShifts As DataView, ByVal strCompanyIdList As String, ByVal blnAccessInvisible As Boolean, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal strSortOrder As String)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Shift Schedule "

        ''' <summary>One row an employee with the shift of each day of the month dtMonth falls in.</summary>
        Public Shared Sub GetEmployeeShiftsSchedule(ByRef dsSchedule As DataSet, ByVal strCompanyIdList As String, ByVal blnAccessInvisible As Boolean, ByVal strFilterExpression As String, ByRef objError As ErrorObj, ByVal dtMonth As Date)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>alSchedules holds "ShiftId'yyyy-MM-dd" entries, one a day.</summary>
        ''' <remarks>Each day's shift replaces the one the schedule had; shift 0 leaves the day without one.</remarks>
        Public Shared Sub UpdateEmployeeShiftScheduleShifts(ByVal intEmployeeId As Integer, ByVal alSchedules As ArrayList)
            For Each objSchedule As Object In alSchedules
                Dim arrParts As String() = objSchedule.ToString().Split("'"c)
                Dim dtShiftDate As Date = Date.ParseExact(arrParts(1), "yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)
                DatabaseConnection.ExecuteNonQuery("DELETE FROM EmployeeShiftSchedules WHERE EmployeeId=@EmployeeId AND ShiftDate=@ShiftDate", "@EmployeeId", intEmployeeId, "@ShiftDate", dtShiftDate)
                If CInt(arrParts(0)) <> 0 Then
                    DatabaseConnection.ExecuteNonQuery("INSERT INTO EmployeeShiftSchedules (EmployeeId, ShiftDate, ShiftId) VALUES (@EmployeeId, @ShiftDate, @ShiftId)", "@EmployeeId", intEmployeeId, "@ShiftDate", dtShiftDate, "@ShiftId", CInt(arrParts(0)))
                End If
            Next
        End Sub

        #End Region

    End Class

End Namespace
