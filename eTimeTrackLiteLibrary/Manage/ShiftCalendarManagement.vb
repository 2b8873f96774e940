Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The shift calendars: a shift for each date.</summary>
    Public Class ShiftCalendarManagement

        #Region " Shift Calendars "

        Public Shared Sub AddShiftCalendar(ByVal objShiftCalendar As ShiftCalendar, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateShiftCalendar(ByVal objShiftCalendar As ShiftCalendar, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteShiftCalendarbyId(ByVal intShiftCalendarId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetShiftCalendarDetails(ByRef dvShiftCalendars As DataView, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Calendar Shifts "

        Public Shared Sub AddShiftCalendarShifts(ByVal objShiftCalendar As ShiftCalendar, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteShiftCalendarShiftsbyId(ByVal objShiftCalendar As ShiftCalendar, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetShiftCalendarshifts(ByVal strShiftCalendarId As String, ByRef dsShifts As DataSet, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>The shift of the calendar date the condition selects.</summary>
        Public Shared Sub GetShiftCalendarshiftsWithFilterExpression(ByRef intShiftId As Integer, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            ' The shift of the calendar's day the condition (ShiftCalendarId, ShiftDate) selects, or 0.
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
