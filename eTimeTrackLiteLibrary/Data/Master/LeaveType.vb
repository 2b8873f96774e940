Namespace Data.Master
    ''' <summary>A type of leave and its yearly rules.</summary>
    Public Class LeaveType
        Public Property CarryforwardLimit As Double
        Public Property ConsiderHoliday As Boolean
        Public Property ConsiderWeeklyOff As Boolean
        Public Property Description As String = ""
        Public Property Gender As String = ""
        Public Property IsAllowNegativeBalance As Boolean
        Public Property LeaveTypeFName As String = ""
        Public Property LeaveTypeId As Integer
        Public Property LeaveTypeSName As String = ""
        Public Property MarkedAs As String = ""
        Public Property YearlyLimit As Double
    End Class
End Namespace
