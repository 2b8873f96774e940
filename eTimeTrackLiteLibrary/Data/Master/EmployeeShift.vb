Namespace Data.Master
    ''' <summary>The shift (or shift calendar) one or more employees work between two dates.</summary>
    Public Class EmployeeShift
        Public Property EmployeeId As Integer
        Public Property EmployeeList As New ArrayList
        Public Property EmployeeShiftId As Integer
        Public Property FromDate As Date
        Public Property LastModifiedBy As String = ""
        Public Property ShiftId As Integer
        Public Property ShiftType As String = ""
        Public Property ToDate As Date
    End Class
End Namespace
