Namespace Data.Master
    ''' <summary>The shift (or shift calendar) a department of a company works between two dates.</summary>
    Public Class CompanyDepartmentShift
        Public Property CompanyDepartmentShiftId As Integer
        Public Property CompanyId As Integer
        Public Property DepartmentId As Integer
        Public Property FromDate As Date
        Public Property ShiftId As Integer
        Public Property ShiftType As String = ""
        Public Property ToDate As Date
    End Class
End Namespace
