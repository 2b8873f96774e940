Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The payslips of employees with their earnings and deductions.</summary>
    Public Class PayslipManagement

        #Region " Payslips "

        ''' <summary>Adds the payslip and sets its new PaySlipRecordId.</summary>
        Public Shared Sub AddPayslip(ByRef objPaySlip As PaySlip, ByRef objError As ErrorObj)
            Try
                Dim arrColumns As String() = PaySlipColumns()
                objPaySlip.PaySlipRecordId = DatabaseConnection.ExecuteInsert("INSERT INTO PaySlips (" & String.Join(", ", arrColumns) & ") VALUES (@" & String.Join(", @", arrColumns) & ")",
                    DatabaseConnection.ObjectParameters(objPaySlip, arrColumns, Nothing))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdatePayslip(ByVal objPaySlip As PaySlip, ByRef objError As ErrorObj)
            Try
                Dim arrColumns As String() = PaySlipColumns()
                Dim arrParameters As New List(Of Object)(DatabaseConnection.ObjectParameters(objPaySlip, arrColumns, Nothing))
                arrParameters.AddRange({"@PaySlipRecordId", objPaySlip.PaySlipRecordId})
                DatabaseConnection.ExecuteNonQuery("UPDATE PaySlips SET " & String.Join(", ", arrColumns.Select(Function(strColumn) strColumn & "=@" & strColumn)) & " WHERE PaySlipRecordId=@PaySlipRecordId", arrParameters.ToArray())
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Deletes the payslip with its earning and deduction lines.</summary>
        Public Shared Sub DeletePayslip(ByVal intPaySlipRecordId As Integer, ByRef objError As ErrorObj)
            Try
                For Each strTable As String In {"PaySlipEarnings", "PaySlipDeductions", "PaySlips"}
                    DatabaseConnection.ExecuteNonQuery("DELETE FROM " & strTable & " WHERE PaySlipRecordId=@PaySlipRecordId", "@PaySlipRecordId", intPaySlipRecordId)
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Loads the payslip of objPaySlip's PaySlipRecordId; PaySlipDate comes as yyyy-MM-dd.</summary>
        Public Shared Sub GetPayslipDetailsById(ByRef objPaySlip As PaySlip, ByRef objError As ErrorObj)
            Try
                Dim dtPaySlips As DataTable = DatabaseConnection.GetDataTable("SELECT * FROM PaySlips WHERE PaySlipRecordId=@PaySlipRecordId", "@PaySlipRecordId", objPaySlip.PaySlipRecordId)
                If dtPaySlips.Rows.Count = 0 Then
                    objError.Message = "PaySlip does not exist."
                Else
                    DatabaseConnection.LoadObject(dtPaySlips.Rows(0), objPaySlip, Nothing)
                    objPaySlip.PaySlipDate = CDate(dtPaySlips.Rows(0)("PaySlipDate")).ToString("yyyy-MM-dd")
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The payslips of the employees of the given companies that the condition selects; it may name
        ''' the payslip's columns (PayslipDate...) and the employee's (CompanyId, CategoryId,
        ''' EmployeesStatus, EmployementType, Designation, Location, DOJ, DOR), a missing DOJ or DOR
        ''' counting as joined long ago or not resigned.
        ''' </summary>
        Public Shared Sub GetPayslipListwithFilterExpression(ByRef dvPaySlips As DataView, ByVal strFilterExpression As String, ByVal strCompanyIdList As String, ByRef objError As ErrorObj)
            Try
                dvPaySlips = New DataView(DatabaseConnection.GetDataTable("SELECT * FROM (SELECT p.*, e.EmployeeCode, e.EmployeeName, e.CompanyId, e.CategoryId, e.Status AS EmployeesStatus, e.EmployementType, e.Designation, e.Location," &
                    " IFNULL(e.DOJ, CAST('1900-01-01' AS DATETIME)) AS DOJ, IFNULL(e.DOR, CAST('9999-12-31' AS DATETIME)) AS DOR FROM PaySlips p INNER JOIN Employees e ON e.EmployeeId=p.EmployeeId" &
                    " WHERE e.RecordStatus=1 AND e.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")) AS PaySlips" &
                    " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression) & " ORDER BY EmployeeCode, PaySlipRecordId"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Freezes (True) or unfreezes the payslips of the ids ("4,9,12").</summary>
        Public Shared Sub UpdatePayslipStatus(ByVal blnStatus As Boolean, ByVal strPaySlipRecordIds As String, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE PaySlips SET IsFreezed=@IsFreezed WHERE PaySlipRecordId IN (" & DatabaseConnection.ToIdList(strPaySlipRecordIds) & ")", "@IsFreezed", blnStatus)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Private Shared Function PaySlipColumns() As String()
            Return DatabaseConnection.StoredColumns("PaySlips", GetType(PaySlip), Nothing).Where(Function(strColumn) strColumn <> "PaySlipRecordId").ToArray()
        End Function

        #End Region

        #Region " Earnings "

        Public Shared Sub AddPaySlipEarning(ByVal objEarningDetails As EarningDetails, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("INSERT INTO PaySlipEarnings (PaySlipRecordId, EarningType, Amount, IsTaxable, Remarks) VALUES (@PaySlipRecordId, @EarningType, @Amount, @IsTaxable, @Remarks)",
                    "@PaySlipRecordId", objEarningDetails.PaySlipRecordId, "@EarningType", objEarningDetails.EarningType, "@Amount", objEarningDetails.Amount, "@IsTaxable", objEarningDetails.IsTaxable, "@Remarks", objEarningDetails.Remarks)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Saves the type, amount, taxability and remarks of the line PaySlipEarningId names.</summary>
        Public Shared Sub UpdatePaySlipEarnings(ByVal objEarningDetails As EarningDetails, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE PaySlipEarnings SET EarningType=@EarningType, Amount=@Amount, IsTaxable=@IsTaxable, Remarks=@Remarks WHERE PaySlipEarningId=@PaySlipEarningId",
                    "@EarningType", objEarningDetails.EarningType, "@Amount", objEarningDetails.Amount, "@IsTaxable", objEarningDetails.IsTaxable, "@Remarks", objEarningDetails.Remarks, "@PaySlipEarningId", objEarningDetails.PaySlipEarningId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeletePaySlipEarning(ByVal intEarningId As Integer, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM PaySlipEarnings WHERE PaySlipEarningId=@PaySlipEarningId", "@PaySlipEarningId", intEarningId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetPaySlipEarningListByPaySlipId(ByRef dvEarnings As DataView, ByVal intPaySlipRecordId As Integer, ByRef objError As ErrorObj)
            Try
                dvEarnings = New DataView(DatabaseConnection.GetDataTable("SELECT * FROM PaySlipEarnings WHERE PaySlipRecordId=@PaySlipRecordId ORDER BY PaySlipEarningId", "@PaySlipRecordId", intPaySlipRecordId))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

        #Region " Deductions "

        Public Shared Sub AddPaySlipDeductable(ByVal objDeductableDetails As DeductableDetails, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("INSERT INTO PaySlipDeductions (PaySlipRecordId, DeductionType, Amount, IsTaxable, Remarks) VALUES (@PaySlipRecordId, @DeductionType, @Amount, @IsTaxable, @Remarks)",
                    "@PaySlipRecordId", objDeductableDetails.PaySlipRecordId, "@DeductionType", objDeductableDetails.DeductionType, "@Amount", objDeductableDetails.Amount, "@IsTaxable", objDeductableDetails.IsTaxable, "@Remarks", objDeductableDetails.Remarks)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Saves the type, amount, taxability and remarks of the line PaySlipDeductionId names.</summary>
        Public Shared Sub UpdatePaySlipDeductable(ByVal objDeductableDetails As DeductableDetails, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE PaySlipDeductions SET DeductionType=@DeductionType, Amount=@Amount, IsTaxable=@IsTaxable, Remarks=@Remarks WHERE PaySlipDeductionId=@PaySlipDeductionId",
                    "@DeductionType", objDeductableDetails.DeductionType, "@Amount", objDeductableDetails.Amount, "@IsTaxable", objDeductableDetails.IsTaxable, "@Remarks", objDeductableDetails.Remarks, "@PaySlipDeductionId", objDeductableDetails.PaySlipDeductionId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeletePaySlipDeductable(ByVal intDeductionId As Integer, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM PaySlipDeductions WHERE PaySlipDeductionId=@PaySlipDeductionId", "@PaySlipDeductionId", intDeductionId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetPaySlipDeductableListByPaySlipId(ByRef dvDeductions As DataView, ByVal intPaySlipRecordId As Integer, ByRef objError As ErrorObj)
            Try
                dvDeductions = New DataView(DatabaseConnection.GetDataTable("SELECT * FROM PaySlipDeductions WHERE PaySlipRecordId=@PaySlipRecordId ORDER BY PaySlipDeductionId", "@PaySlipRecordId", intPaySlipRecordId))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

    End Class

End Namespace
