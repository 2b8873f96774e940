Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The payroll formulas (HRA, DA, PF, ...) and their evaluation.</summary>
    Public Class PayrollFormulaManagement

        #Region " Payroll Formulas "

        Public Shared Sub AddPayrollFormula(ByVal objPayrollFormula As PayrollFormula, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdatePayrollFormula(ByVal objPayrollFormula As PayrollFormula, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeletePayrollFormula(ByVal strFormulaName As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetPayrollFormulaList(ByRef dvPayrollFormulas As DataView, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>Evaluates a formula with the values of htVariables put in for its names.</summary>
        Public Shared Function EvaluateExpression(ByVal strExpression As String, ByVal htVariables As Hashtable, ByRef objError As ErrorObj) As String
            Throw New NotImplementedException()
        End Function

        #End Region

    End Class

End Namespace
