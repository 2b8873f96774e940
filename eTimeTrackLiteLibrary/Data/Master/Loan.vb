Namespace Data.Master
    ''' <summary>A loan or salary advance given to an employee.</summary>
    Public Class Loan
        Public Property EmployeeId As Integer
        Public Property InterestRate As Double
        Public Property IsSalaryAdvance As Boolean
        Public Property LoanAmount As Double
        Public Property LoanDate As Date
        Public Property LoanId As Integer
        Public Property LoanType As String = ""
        Public Property Remarks As String = ""
        Public Property TotalAmount As Double
    End Class
End Namespace
