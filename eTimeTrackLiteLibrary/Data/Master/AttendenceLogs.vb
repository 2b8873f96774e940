Namespace Data.Master
    ''' <summary>The calculated attendance of one employee on one day.</summary>
    Public Class AttendenceLogs
        Public Property AttendanceDate As Date
        Public Property AttendanceLogId As Integer
        Public Property Duration As Integer
        Public Property EarlyBy As Integer
        Public Property EmployeeId As Integer
        Public Property InDeviceId As String = ""
        Public Property InTime As Date
        Public Property IsOnLeave As Integer
        Public Property IsonSpecialOff As Integer
        Public Property LateBy As Integer
        Public Property LeaveType As String = ""
        Public Property OutDeviceId As String = ""
        Public Property OutTime As Date
        Public Property OverTime As Integer
        Public Property PunchRecords As String = ""
        Public Property ShiftId As Integer
        Public Property SpecialOffDuration As Integer
        Public Property Status As String = ""
        Public Property StatusCode As String = ""
    End Class
End Namespace
