Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The loans given to employees.</summary>
    Public Class LoanManagement

        #Region " Loans "

        ''' <summary>Adds the loan and sets its new LoanId.</summary>
        Public Shared Sub AddLoan(ByRef objLoan As Loan, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateLoan(ByVal objLoan As Loan, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteLoan(ByVal intLoanId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetLoanListwithFilterExpression(ByRef dvLoans As DataView, ByVal strFilterExpression As String, ByVal strCompanyIdList As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetLoanTypeList(ByRef alLoanTypes As ArrayList, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

    End Class

End Namespace
