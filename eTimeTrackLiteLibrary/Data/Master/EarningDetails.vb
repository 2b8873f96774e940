Namespace Data.Master
    ''' <summary>An earning line of a pay slip or of a salary structure.</summary>
    Public Class EarningDetails
        Public Property Amount As Double
        Public Property EarningType As String = ""
        Public Property IsTaxable As Integer
        Public Property PaySlipEarningId As Integer
        Public Property PaySlipRecordId As Integer
        Public Property Remarks As String = ""
        Public Property SalaryStructureEarningId As Integer
        Public Property SalaryStructureId As Integer
    End Class
End Namespace
