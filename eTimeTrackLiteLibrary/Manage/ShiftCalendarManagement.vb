Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>
    ''' The shift calendars: a shift for each date. A calendar is a row of Shifts of the type
    ''' "ShiftCalendar" (its ShiftId is the ShiftCalendarId), its dates are in ShiftCalendarShifts.
    ''' </summary>
    Public Class ShiftCalendarManagement

        #Region " Shift Calendars "

        Public Shared Sub AddShiftCalendar(ByVal objShiftCalendar As ShiftCalendar, ByRef objError As ErrorObj)
            Try
                objShiftCalendar.ShiftCalendarId = DatabaseConnection.ExecuteInsert("INSERT INTO Shifts (ShiftFName, ShiftSName, ShiftType) VALUES (@ShiftFName, @ShiftSName, 'ShiftCalendar')",
                    "@ShiftFName", objShiftCalendar.ShiftCalendarFullName, "@ShiftSName", objShiftCalendar.ShiftCalendarShortName)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateShiftCalendar(ByVal objShiftCalendar As ShiftCalendar, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Shifts SET ShiftFName=@ShiftFName, ShiftSName=@ShiftSName WHERE ShiftId=@ShiftId AND ShiftType='ShiftCalendar'",
                    "@ShiftFName", objShiftCalendar.ShiftCalendarFullName, "@ShiftSName", objShiftCalendar.ShiftCalendarShortName, "@ShiftId", objShiftCalendar.ShiftCalendarId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeleteShiftCalendarbyId(ByVal intShiftCalendarId As Integer, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM ShiftCalendarShifts WHERE ShiftCalendarId=@ShiftId", "@ShiftId", intShiftCalendarId)
                DatabaseConnection.ExecuteNonQuery("DELETE FROM Shifts WHERE ShiftId=@ShiftId AND ShiftType='ShiftCalendar'", "@ShiftId", intShiftCalendarId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The shift calendars: ShiftCalendarId, ShiftCalendarFullName, ShiftCalendarShortName.</summary>
        Public Shared Sub GetShiftCalendarDetails(ByRef dvShiftCalendars As DataView, ByRef objError As ErrorObj)
            Try
                dvShiftCalendars = New DataView(DatabaseConnection.GetDataTable("SELECT ShiftId AS ShiftCalendarId, ShiftFName AS ShiftCalendarFullName, ShiftSName AS ShiftCalendarShortName FROM Shifts WHERE ShiftType='ShiftCalendar' ORDER BY ShiftSName"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

        #Region " Calendar Shifts "

        ''' <summary>Sets the calendar's shift of each date of Shiftdatelist ("yyyy-M-d," a date) to ShiftId.</summary>
        Public Shared Sub AddShiftCalendarShifts(ByVal objShiftCalendar As ShiftCalendar, ByRef objError As ErrorObj)
            Try
                For Each strDate As String In objShiftCalendar.Shiftdatelist.Split({","c}, StringSplitOptions.RemoveEmptyEntries)
                    DatabaseConnection.ExecuteNonQuery("REPLACE INTO ShiftCalendarShifts (ShiftCalendarId, ShiftDate, ShiftId) VALUES (@ShiftCalendarId, @ShiftDate, @ShiftId)",
                        "@ShiftCalendarId", objShiftCalendar.ShiftCalendarId, "@ShiftDate", CDate(strDate), "@ShiftId", objShiftCalendar.ShiftId)
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Clears the calendar's shift of each date of Shiftdatelist.</summary>
        Public Shared Sub DeleteShiftCalendarShiftsbyId(ByVal objShiftCalendar As ShiftCalendar, ByRef objError As ErrorObj)
            Try
                For Each strDate As String In objShiftCalendar.Shiftdatelist.Split({","c}, StringSplitOptions.RemoveEmptyEntries)
                    DatabaseConnection.ExecuteNonQuery("DELETE FROM ShiftCalendarShifts WHERE ShiftCalendarId=@ShiftCalendarId AND ShiftDate=@ShiftDate",
                        "@ShiftCalendarId", objShiftCalendar.ShiftCalendarId, "@ShiftDate", CDate(strDate))
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The calendar's dates (ShiftCalendarId, ShiftDate, ShiftId, ShiftSName) as the first table of dsShifts.</summary>
        Public Shared Sub GetShiftCalendarshifts(ByVal strShiftCalendarId As String, ByRef dsShifts As DataSet, ByRef objError As ErrorObj)
            Try
                dsShifts = New DataSet
                dsShifts.Tables.Add(DatabaseConnection.GetDataTable("SELECT c.ShiftCalendarId, c.ShiftDate, c.ShiftId, s.ShiftSName FROM ShiftCalendarShifts c INNER JOIN Shifts s ON s.ShiftId=c.ShiftId WHERE c.ShiftCalendarId=@ShiftCalendarId ORDER BY c.ShiftDate",
                    "@ShiftCalendarId", CInt(strShiftCalendarId)))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The shift of the calendar date the condition selects; 0 when it has none.</summary>
        Public Shared Sub GetShiftCalendarshiftsWithFilterExpression(ByRef intShiftId As Integer, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            Try
                Dim objShiftId As Object = DatabaseConnection.ExecuteScalar("SELECT ShiftId FROM ShiftCalendarShifts WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression) & " LIMIT 1")
                intShiftId = If(objShiftId Is Nothing, 0, CInt(objShiftId))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

    End Class

End Namespace
