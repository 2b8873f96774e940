Namespace Data.Master
    ''' <summary>A named payroll formula (HRA, DA, PF...) and its expression.</summary>
    Public Class PayrollFormula
        Public Property FormulaName As String = ""
        Public Property FormulaValue As String = ""
    End Class
End Namespace
