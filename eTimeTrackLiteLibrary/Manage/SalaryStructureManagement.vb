Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The salary structures of employees with their earnings and deductions.</summary>
    Public Class SalaryStructureManagement

        ' The column LOP (the loss of pay a day) is SalaryStructure.LOPPerHour.
        Private Shared ReadOnly dictSalaryStructureFields As New Dictionary(Of String, String) From {{"LOP", "LOPPerHour"}}

        #Region " Salary Structures "

        ''' <summary>Adds the structure and sets its new SalaryStructureId.</summary>
        Public Shared Sub AddSalaryStructure(ByRef objSalaryStructure As SalaryStructure, ByRef objError As ErrorObj)
            Try
                Dim arrColumns As String() = StructureColumns()
                objSalaryStructure.SalaryStructureId = DatabaseConnection.ExecuteInsert("INSERT INTO SalaryStructures (" & String.Join(", ", arrColumns) & ") VALUES (@" & String.Join(", @", arrColumns) & ")",
                    DatabaseConnection.ObjectParameters(objSalaryStructure, arrColumns, dictSalaryStructureFields))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateSalaryStructure(ByVal objSalaryStructure As SalaryStructure, ByRef objError As ErrorObj)
            Try
                Dim arrColumns As String() = StructureColumns()
                Dim arrParameters As New List(Of Object)(DatabaseConnection.ObjectParameters(objSalaryStructure, arrColumns, dictSalaryStructureFields))
                arrParameters.AddRange({"@SalaryStructureId", objSalaryStructure.SalaryStructureId})
                DatabaseConnection.ExecuteNonQuery("UPDATE SalaryStructures SET " & String.Join(", ", arrColumns.Select(Function(strColumn) strColumn & "=@" & strColumn)) & " WHERE SalaryStructureId=@SalaryStructureId", arrParameters.ToArray())
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Deletes the structure with its earning and deduction lines.</summary>
        Public Shared Sub DeleteSalaryStructure(ByVal intSalaryStructureId As Integer, ByRef objError As ErrorObj)
            Try
                For Each strTable As String In {"SalaryStructureEarnings", "SalaryStructureDeductions", "SalaryStructures"}
                    DatabaseConnection.ExecuteNonQuery("DELETE FROM " & strTable & " WHERE SalaryStructureId=@SalaryStructureId", "@SalaryStructureId", intSalaryStructureId)
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Loads the structure of objSalaryStructure's SalaryStructureId.</summary>
        Public Shared Sub GetSalaryStructureDetailsById(ByRef objSalaryStructure As SalaryStructure, ByRef objError As ErrorObj)
            Try
                Dim dtSalaryStructures As DataTable = DatabaseConnection.GetDataTable("SELECT * FROM SalaryStructures WHERE SalaryStructureId=@SalaryStructureId", "@SalaryStructureId", objSalaryStructure.SalaryStructureId)
                If dtSalaryStructures.Rows.Count = 0 Then
                    objError.Message = "Salary Structure does not exist."
                Else
                    DatabaseConnection.LoadObject(dtSalaryStructures.Rows(0), objSalaryStructure, dictSalaryStructureFields)
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetSalaryStructureListByEmployeeId(ByRef dvSalaryStructures As DataView, ByVal intEmployeeId As Integer, ByRef objError As ErrorObj)
            Try
                dvSalaryStructures = New DataView(DatabaseConnection.GetDataTable("SELECT * FROM SalaryStructures WHERE EmployeeId=@EmployeeId ORDER BY EffectiveDate DESC, SalaryStructureId DESC", "@EmployeeId", intEmployeeId))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The structures of the employees of the given companies that the condition selects (it names
        ''' the columns of the list: EmployeeId, EffectiveDate...), with the employee's code and name.
        ''' </summary>
        Public Shared Sub GetSalaryStructureListwithFilterExpression(ByRef dvSalaryStructures As DataView, ByVal strFilterExpression As String, ByVal strCompanyIdList As String, ByRef objError As ErrorObj)
            Try
                dvSalaryStructures = New DataView(SalaryStructureList(strFilterExpression, strCompanyIdList))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The same list, for the CSV export (ExportImport.FormatEmployeeSalaryStructureRecord reads it).</summary>
        Public Shared Sub GetSalaryStructureListForExport(ByRef dvSalaryStructures As DataView, ByVal strFilterExpression As String, ByVal strCompanyIdList As String, ByRef objError As ErrorObj)
            GetSalaryStructureListwithFilterExpression(dvSalaryStructures, strFilterExpression, strCompanyIdList, objError)
        End Sub

        ''' <summary>
        ''' Saves a structure read from an import file (Employee holds the employee's code): over the
        ''' employee's structure of the same effective date, else as a new one. Returns "" or the
        ''' reason it was not saved.
        ''' </summary>
        Public Shared Function ImportEmployeeSalarySturuture(ByVal objSalaryStructure As SalaryStructure) As String
            Try
                Dim objEmployeeId As Object = DatabaseConnection.ExecuteScalar("SELECT EmployeeId FROM Employees WHERE EmployeeCode=@EmployeeCode AND RecordStatus=1 ORDER BY EmployeeId LIMIT 1", "@EmployeeCode", objSalaryStructure.Employee)
                If objEmployeeId Is Nothing Then
                    Return "Employee Code " & objSalaryStructure.Employee & " does not exist."
                End If
                objSalaryStructure.EmployeeId = CInt(objEmployeeId)
                Dim objSalaryStructureId As Object = DatabaseConnection.ExecuteScalar("SELECT SalaryStructureId FROM SalaryStructures WHERE EmployeeId=@EmployeeId AND EffectiveDate=@EffectiveDate ORDER BY SalaryStructureId LIMIT 1",
                    "@EmployeeId", objSalaryStructure.EmployeeId, "@EffectiveDate", objSalaryStructure.EffectiveDate)
                Dim objError As New ErrorObj
                If objSalaryStructureId Is Nothing Then
                    AddSalaryStructure(objSalaryStructure, objError)
                Else
                    objSalaryStructure.SalaryStructureId = CInt(objSalaryStructureId)
                    UpdateSalaryStructure(objSalaryStructure, objError)
                End If
                Return objError.Message
            Catch ex As Exception
                Return ex.Message
            End Try
        End Function

        Private Shared Function StructureColumns() As String()
            Return DatabaseConnection.StoredColumns("SalaryStructures", GetType(SalaryStructure), dictSalaryStructureFields).Where(Function(strColumn) strColumn <> "SalaryStructureId").ToArray()
        End Function

        Private Shared Function SalaryStructureList(ByVal strFilterExpression As String, ByVal strCompanyIdList As String) As DataTable
            Return DatabaseConnection.GetDataTable("SELECT * FROM (SELECT s.*, e.EmployeeCode, e.EmployeeName, e.CompanyId FROM SalaryStructures s INNER JOIN Employees e ON e.EmployeeId=s.EmployeeId" &
                " WHERE e.RecordStatus=1 AND e.CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")) AS SalaryStructures" &
                " WHERE " & DatabaseConnection.ToSqlCondition(strFilterExpression) & " ORDER BY EmployeeCode, EffectiveDate")
        End Function

        #End Region

        #Region " Earnings "

        Public Shared Sub AddSalaryEarning(ByVal objEarningDetails As EarningDetails, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("INSERT INTO SalaryStructureEarnings (SalaryStructureId, EarningType, Amount, IsTaxable, Remarks) VALUES (@SalaryStructureId, @EarningType, @Amount, @IsTaxable, @Remarks)",
                    "@SalaryStructureId", objEarningDetails.SalaryStructureId, "@EarningType", objEarningDetails.EarningType, "@Amount", objEarningDetails.Amount, "@IsTaxable", objEarningDetails.IsTaxable, "@Remarks", objEarningDetails.Remarks)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Saves the type, amount, taxability and remarks of the line SalaryStructureEarningId names.</summary>
        Public Shared Sub UpdateSalaryEarnings(ByVal objEarningDetails As EarningDetails, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE SalaryStructureEarnings SET EarningType=@EarningType, Amount=@Amount, IsTaxable=@IsTaxable, Remarks=@Remarks WHERE SalaryStructureEarningId=@SalaryStructureEarningId",
                    "@EarningType", objEarningDetails.EarningType, "@Amount", objEarningDetails.Amount, "@IsTaxable", objEarningDetails.IsTaxable, "@Remarks", objEarningDetails.Remarks, "@SalaryStructureEarningId", objEarningDetails.SalaryStructureEarningId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeleteSalaryEarning(ByVal intEarningId As Integer, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM SalaryStructureEarnings WHERE SalaryStructureEarningId=@SalaryStructureEarningId", "@SalaryStructureEarningId", intEarningId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetSalaryEarningListBySalaryStructureId(ByRef dvEarnings As DataView, ByVal intSalaryStructureId As Integer, ByRef objError As ErrorObj)
            Try
                dvEarnings = New DataView(DatabaseConnection.GetDataTable("SELECT * FROM SalaryStructureEarnings WHERE SalaryStructureId=@SalaryStructureId ORDER BY SalaryStructureEarningId", "@SalaryStructureId", intSalaryStructureId))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The earning types the structures and payslips have been given, for the type box to offer.</summary>
        Public Shared Sub GetEarningType(ByRef alEarningTypes As ArrayList, ByRef objError As ErrorObj)
            GetLineTypes(alEarningTypes, "EarningType", "SalaryStructureEarnings", "PaySlipEarnings", objError)
        End Sub

        #End Region

        #Region " Deductions "

        Public Shared Sub AddSalaryDeductable(ByVal objDeductableDetails As DeductableDetails, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("INSERT INTO SalaryStructureDeductions (SalaryStructureId, DeductionType, Amount, IsTaxable, Remarks) VALUES (@SalaryStructureId, @DeductionType, @Amount, @IsTaxable, @Remarks)",
                    "@SalaryStructureId", objDeductableDetails.SalaryStructureId, "@DeductionType", objDeductableDetails.DeductionType, "@Amount", objDeductableDetails.Amount, "@IsTaxable", objDeductableDetails.IsTaxable, "@Remarks", objDeductableDetails.Remarks)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Saves the type, amount, taxability and remarks of the line SalaryStructureDeductionId names.</summary>
        Public Shared Sub UpdateSalaryDeductable(ByVal objDeductableDetails As DeductableDetails, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE SalaryStructureDeductions SET DeductionType=@DeductionType, Amount=@Amount, IsTaxable=@IsTaxable, Remarks=@Remarks WHERE SalaryStructureDeductionId=@SalaryStructureDeductionId",
                    "@DeductionType", objDeductableDetails.DeductionType, "@Amount", objDeductableDetails.Amount, "@IsTaxable", objDeductableDetails.IsTaxable, "@Remarks", objDeductableDetails.Remarks, "@SalaryStructureDeductionId", objDeductableDetails.SalaryStructureDeductionId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeleteSalaryDeductable(ByVal intDeductionId As Integer, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM SalaryStructureDeductions WHERE SalaryStructureDeductionId=@SalaryStructureDeductionId", "@SalaryStructureDeductionId", intDeductionId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetSalaryDeductableListBySalaryStructureId(ByRef dvDeductions As DataView, ByVal intSalaryStructureId As Integer, ByRef objError As ErrorObj)
            Try
                dvDeductions = New DataView(DatabaseConnection.GetDataTable("SELECT * FROM SalaryStructureDeductions WHERE SalaryStructureId=@SalaryStructureId ORDER BY SalaryStructureDeductionId", "@SalaryStructureId", intSalaryStructureId))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The deduction types the structures and payslips have been given, for the type box to offer.</summary>
        Public Shared Sub GetDeductionType(ByRef alDeductionTypes As ArrayList, ByRef objError As ErrorObj)
            GetLineTypes(alDeductionTypes, "DeductionType", "SalaryStructureDeductions", "PaySlipDeductions", objError)
        End Sub

        Private Shared Sub GetLineTypes(ByRef alTypes As ArrayList, ByVal strColumn As String, ByVal strStructureTable As String, ByVal strPaySlipTable As String, ByRef objError As ErrorObj)
            Try
                For Each drType As DataRow In DatabaseConnection.GetDataTable("SELECT " & strColumn & " FROM " & strStructureTable & " UNION SELECT " & strColumn & " FROM " & strPaySlipTable & " ORDER BY 1").Rows
                    If drType(0).ToString() <> "" Then
                        alTypes.Add(drType(0).ToString())
                    End If
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

    End Class

End Namespace
