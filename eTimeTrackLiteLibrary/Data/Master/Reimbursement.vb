Namespace Data.Master
    ''' <summary>An amount paid back to an employee.</summary>
    Public Class Reimbursement
        Public Property EmployeeId As Integer
        Public Property IsApproved As Boolean
        Public Property ReimbursementAmount As Double
        Public Property ReimbursementDate As Date
        Public Property ReimbursementId As Integer
        Public Property ReimbursementReason As String = ""
        Public Property Remarks As String = ""
    End Class
End Namespace
