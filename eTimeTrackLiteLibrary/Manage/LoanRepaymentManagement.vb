Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The repayments (installments) of employees' loans.</summary>
    Public Class LoanRepaymentManagement

        #Region " Loan Repayments "

        Public Shared Sub AddLoanRepayment(ByVal objLoanRepayment As LoanRepayment, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("INSERT INTO LoanRepayments (LoanId, RepaymentMonth, RepaymentYear, TotalAmount, IsAutoDeduct, Remarks) VALUES (@LoanId, @RepaymentMonth, @RepaymentYear, @TotalAmount, @IsAutoDeduct, @Remarks)",
                    "@LoanId", objLoanRepayment.LoanId, "@RepaymentMonth", objLoanRepayment.RepaymentMonth, "@RepaymentYear", objLoanRepayment.RepaymentYear,
                    "@TotalAmount", objLoanRepayment.TotalAmount, "@IsAutoDeduct", objLoanRepayment.IsAutoDeduct, "@Remarks", objLoanRepayment.Remarks)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateLoanRepayment(ByVal objLoanRepayment As LoanRepayment, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE LoanRepayments SET RepaymentMonth=@RepaymentMonth, RepaymentYear=@RepaymentYear, TotalAmount=@TotalAmount, IsAutoDeduct=@IsAutoDeduct, Remarks=@Remarks WHERE LoanRepaymentId=@LoanRepaymentId",
                    "@RepaymentMonth", objLoanRepayment.RepaymentMonth, "@RepaymentYear", objLoanRepayment.RepaymentYear, "@TotalAmount", objLoanRepayment.TotalAmount,
                    "@IsAutoDeduct", objLoanRepayment.IsAutoDeduct, "@Remarks", objLoanRepayment.Remarks, "@LoanRepaymentId", objLoanRepayment.LoanRepaymentId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeleteLoanRepayment(ByVal intLoanRepaymentId As Integer, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM LoanRepayments WHERE LoanRepaymentId=@LoanRepaymentId", "@LoanRepaymentId", intLoanRepaymentId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetLoanRepaymentsByLoanId(ByVal intLoanId As Integer, ByRef dvLoanRepayments As DataView, ByRef objError As ErrorObj)
            Try
                dvLoanRepayments = New DataView(DatabaseConnection.GetDataTable("SELECT LoanRepaymentId, LoanId, RepaymentMonth, RepaymentYear, TotalAmount, IsAutoDeduct, Remarks FROM LoanRepayments WHERE LoanId=@LoanId ORDER BY RepaymentYear, RepaymentMonth, LoanRepaymentId", "@LoanId", intLoanId))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The repayments the condition selects (it names the columns of the list, among them the
        ''' loan's EmployeeId and LoanType).
        ''' </summary>
        Public Shared Sub GetLoanRepaymentsWithFilterExpression(ByRef dvLoanRepayments As DataView, ByVal strFilterExpression As String, ByRef objError As ErrorObj)
            Try
                dvLoanRepayments = New DataView(DatabaseConnection.GetDataTable("SELECT * FROM (SELECT r.*, l.EmployeeId, l.LoanType FROM LoanRepayments r INNER JOIN Loans l ON l.LoanId=r.LoanId) AS LoanRepayments" &
                    " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression) & " ORDER BY RepaymentYear, RepaymentMonth, LoanRepaymentId"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

    End Class

End Namespace
