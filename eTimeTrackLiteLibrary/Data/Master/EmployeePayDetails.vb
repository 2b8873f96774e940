Namespace Data.Master
    ''' <summary>The bank and statutory numbers of an employee, and how the salary is paid.</summary>
    Public Class EmployeePayDetails
        Public Property BankAccountNumber As String = ""
        Public Property BankName As String = ""
        Public Property EmployeeId As Integer
        Public Property EmployeePayDetailId As Integer
        Public Property ESICNumber As String = ""
        Public Property ISCECode As String = ""
        Public Property PANCardNumber As String = ""
        Public Property PaymentType As String = ""
        Public Property PFNumber As String = ""
        Public Property PFScheme As String = ""
    End Class
End Namespace
