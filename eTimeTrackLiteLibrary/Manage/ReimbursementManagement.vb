Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The reimbursements paid to employees.</summary>
    Public Class ReimbursementManagement

        #Region " Reimbursements "

        Public Shared Sub AddReimbursement(ByVal objReimbursement As Reimbursement, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("INSERT INTO Reimbursements (EmployeeId, ReimbursementDate, ReimbursementAmount, ReimbursementReason, IsApproved, Remarks) VALUES (@EmployeeId, @ReimbursementDate, @ReimbursementAmount, @ReimbursementReason, @IsApproved, @Remarks)",
                    ReimbursementParameters(objReimbursement))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateReimbursement(ByVal objReimbursement As Reimbursement, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Reimbursements SET EmployeeId=@EmployeeId, ReimbursementDate=@ReimbursementDate, ReimbursementAmount=@ReimbursementAmount, ReimbursementReason=@ReimbursementReason, IsApproved=@IsApproved, Remarks=@Remarks WHERE ReimbursementId=@ReimbursementId",
                    ReimbursementParameters(objReimbursement))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeleteReimbursement(ByVal intReimbursementId As Integer, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM Reimbursements WHERE ReimbursementId=@ReimbursementId", "@ReimbursementId", intReimbursementId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The reimbursements of the employees of the given companies that the condition selects (it
        ''' names the columns of the list: ReimbursementId, EmployeeId, ReimbursementDate...), with the
        ''' employee's code and name.
        ''' </summary>
        Public Shared Sub GetReimbursementList(ByRef dvReimbursements As DataView, ByVal strFilterExpression As String, ByVal strCompanyIdList As String, ByRef objError As ErrorObj)
            Try
                dvReimbursements = New DataView(DatabaseConnection.GetDataTable("SELECT * FROM (SELECT r.*, e.EmployeeCode, e.EmployeeName FROM Reimbursements r INNER JOIN Employees e ON e.EmployeeId=r.EmployeeId" &
                    " WHERE e.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")) AS Reimbursements" &
                    " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression) & " ORDER BY ReimbursementDate, ReimbursementId"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The reasons reimbursements have been given for, for the reason box to offer.</summary>
        Public Shared Sub GetReimbursementReasonList(ByRef alReasons As ArrayList, ByRef objError As ErrorObj)
            Try
                For Each drReason As DataRow In DatabaseConnection.GetDataTable("SELECT DISTINCT ReimbursementReason FROM Reimbursements WHERE ReimbursementReason<>'' ORDER BY ReimbursementReason").Rows
                    alReasons.Add(drReason("ReimbursementReason").ToString())
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Private Shared Function ReimbursementParameters(ByVal objReimbursement As Reimbursement) As Object()
            Return New Object() {"@ReimbursementId", objReimbursement.ReimbursementId, "@EmployeeId", objReimbursement.EmployeeId, "@ReimbursementDate", objReimbursement.ReimbursementDate,
                "@ReimbursementAmount", objReimbursement.ReimbursementAmount, "@ReimbursementReason", objReimbursement.ReimbursementReason,
                "@IsApproved", objReimbursement.IsApproved, "@Remarks", objReimbursement.Remarks}
        End Function

        #End Region

    End Class

End Namespace
