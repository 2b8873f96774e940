Namespace Data.Master
    ''' <summary>A deduction line of a pay slip or of a salary structure.</summary>
    Public Class DeductableDetails
        Public Property Amount As Double
        Public Property DeductionType As String = ""
        Public Property IsTaxable As Integer
        Public Property PaySlipDeductionId As Integer
        Public Property PaySlipRecordId As Integer
        Public Property Remarks As String = ""
        Public Property SalaryStructureDeductionId As Integer
        Public Property SalaryStructureId As Integer
    End Class
End Namespace
