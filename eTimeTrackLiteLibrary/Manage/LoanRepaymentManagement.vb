Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The repayments (installments) of employees' loans.</summary>
    Public Class LoanRepaymentManagement

        #Region " Loan Repayments "

        Public Shared Sub AddLoanRepayment(ByVal objLoanRepayment As LoanRepayment, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateLoanRepayment(ByVal objLoanRepayment As LoanRepayment, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteLoanRepayment(ByVal intLoanRepaymentId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetLoanRepaymentsByLoanId(ByVal intLoanId As Integer, ByRef dvLoanRepayments As DataView, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetLoanRepaymentsWithFilterExpression(ByRef dvLoanRepayments As DataView, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

    End Class

End Namespace
