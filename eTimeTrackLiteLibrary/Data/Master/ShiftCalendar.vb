Namespace Data.Master
    ''' <summary>A calendar of shifts by date.</summary>
    Public Class ShiftCalendar
        Public Property ShiftCalendarFullName As String = ""
        Public Property ShiftCalendarId As Integer
        Public Property ShiftCalendarShortName As String = ""
        Public Property Shiftdatelist As String = ""
        Public Property ShiftId As Integer
        Public Property ShiftType As String = ""
    End Class
End Namespace
