Namespace Data.Master
    ''' <summary>A group of shifts an employee may be given automatically.</summary>
    Public Class ShiftGroup
        Public Property ShiftGroupFName As String = ""
        Public Property ShiftGroupId As Integer
        Public Property ShiftGroupSName As String = ""
        Public Property ShiftList As New ArrayList
    End Class
End Namespace
