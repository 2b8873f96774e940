Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The loans given to employees.</summary>
    Public Class LoanManagement

        #Region " Loans "

        ''' <summary>Adds the loan and sets its new LoanId.</summary>
        Public Shared Sub AddLoan(ByRef objLoan As Loan, ByRef objError As ErrorObj)
            Try
                objLoan.LoanId = DatabaseConnection.ExecuteInsert("INSERT INTO Loans (EmployeeId, LoanType, LoanDate, LoanAmount, InterestRate, TotalAmount, IsSalaryAdvance, Remarks) VALUES (@EmployeeId, @LoanType, @LoanDate, @LoanAmount, @InterestRate, @TotalAmount, @IsSalaryAdvance, @Remarks)", LoanParameters(objLoan))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateLoan(ByVal objLoan As Loan, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Loans SET EmployeeId=@EmployeeId, LoanType=@LoanType, LoanDate=@LoanDate, LoanAmount=@LoanAmount, InterestRate=@InterestRate, TotalAmount=@TotalAmount, IsSalaryAdvance=@IsSalaryAdvance, Remarks=@Remarks WHERE LoanId=@LoanId", LoanParameters(objLoan))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Deletes the loan with its repayments.</summary>
        Public Shared Sub DeleteLoan(ByVal intLoanId As Integer, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM LoanRepayments WHERE LoanId=@LoanId", "@LoanId", intLoanId)
                DatabaseConnection.ExecuteNonQuery("DELETE FROM Loans WHERE LoanId=@LoanId", "@LoanId", intLoanId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The loans of the employees of the given companies that the condition selects (it names the
        ''' columns of the list: LoanId, EmployeeId, LoanDate...), with the employee's code and name.
        ''' </summary>
        Public Shared Sub GetLoanListwithFilterExpression(ByRef dvLoans As DataView, ByVal strFilterExpression As String, ByVal strCompanyIdList As String, ByRef objError As ErrorObj)
            Try
                Dim strSql As String = "SELECT * FROM (SELECT l.LoanId, l.EmployeeId, e.EmployeeCode, e.EmployeeName, l.LoanType, l.LoanDate, l.LoanAmount, l.InterestRate, l.TotalAmount, l.IsSalaryAdvance, l.Remarks" &
                    " FROM Loans l INNER JOIN Employees e ON e.EmployeeId=l.EmployeeId WHERE e.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")) AS Loans" &
                    " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression) & " ORDER BY LoanDate, LoanId"
                dvLoans = New DataView(DatabaseConnection.GetDataTable(strSql))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The types loans have been given under (salary advances have their own), for the type box to offer.</summary>
        Public Shared Sub GetLoanTypeList(ByRef alLoanTypes As ArrayList, ByRef objError As ErrorObj)
            Try
                For Each drLoanType As DataRow In DatabaseConnection.GetDataTable("SELECT DISTINCT LoanType FROM Loans WHERE IsSalaryAdvance=0 AND LoanType<>'' ORDER BY LoanType").Rows
                    alLoanTypes.Add(drLoanType("LoanType").ToString())
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Private Shared Function LoanParameters(ByVal objLoan As Loan) As Object()
            Return New Object() {"@LoanId", objLoan.LoanId, "@EmployeeId", objLoan.EmployeeId, "@LoanType", objLoan.LoanType, "@LoanDate", objLoan.LoanDate,
                "@LoanAmount", objLoan.LoanAmount, "@InterestRate", objLoan.InterestRate, "@TotalAmount", objLoan.TotalAmount,
                "@IsSalaryAdvance", objLoan.IsSalaryAdvance, "@Remarks", objLoan.Remarks}
        End Function

        #End Region

    End Class

End Namespace
