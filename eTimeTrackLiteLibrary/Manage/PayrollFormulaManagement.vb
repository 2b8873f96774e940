Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The payroll formulas (HRA, DA, PF, ...) and their evaluation.</summary>
    Public Class PayrollFormulaManagement

        #Region " Payroll Formulas "

        Public Shared Sub AddPayrollFormula(ByVal objPayrollFormula As PayrollFormula, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("INSERT INTO PayrollFormulas (FormulaName, FormulaValue) VALUES (@FormulaName, @FormulaValue)", "@FormulaName", objPayrollFormula.FormulaName, "@FormulaValue", objPayrollFormula.FormulaValue)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdatePayrollFormula(ByVal objPayrollFormula As PayrollFormula, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE PayrollFormulas SET FormulaValue=@FormulaValue WHERE FormulaName=@FormulaName", "@FormulaName", objPayrollFormula.FormulaName, "@FormulaValue", objPayrollFormula.FormulaValue)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeletePayrollFormula(ByVal strFormulaName As String, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM PayrollFormulas WHERE FormulaName=@FormulaName", "@FormulaName", strFormulaName)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The formulas saved: FormulaName and FormulaValue.</summary>
        Public Shared Sub GetPayrollFormulaList(ByRef dvPayrollFormulas As DataView, ByRef objError As ErrorObj)
            Try
                dvPayrollFormulas = New DataView(DatabaseConnection.GetDataTable("SELECT FormulaName, FormulaValue FROM PayrollFormulas ORDER BY FormulaName"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Evaluates a formula (e.g. "B*0.4+D") with the values of htVariables put in for its names.</summary>
        Public Shared Function EvaluateExpression(ByVal strExpression As String, ByVal htVariables As Hashtable, ByRef objError As ErrorObj) As String
            Try
                For Each strName As String In htVariables.Keys
                    strExpression = strExpression.Replace(strName, "(" & CDbl(htVariables(strName)).ToString(Globalization.CultureInfo.InvariantCulture) & ")")
                Next
                Using dtCompute As New DataTable
                    Return CStr(Math.Round(CDbl(dtCompute.Compute(strExpression, "")), 2))
                End Using
            Catch ex As Exception
                objError.Message = ex.Message
                Return ""
            End Try
        End Function

        #End Region

    End Class

End Namespace
