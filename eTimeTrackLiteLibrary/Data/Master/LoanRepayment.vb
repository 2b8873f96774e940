Namespace Data.Master
    ''' <summary>One repayment of a loan, for a month.</summary>
    Public Class LoanRepayment
        Public Property IsAutoDeduct As Boolean
        Public Property LoanId As Integer
        Public Property LoanRepaymentId As Integer
        Public Property Remarks As String = ""
        Public Property RepaymentMonth As Integer
        Public Property RepaymentYear As Integer
        Public Property TotalAmount As Double
    End Class
End Namespace
