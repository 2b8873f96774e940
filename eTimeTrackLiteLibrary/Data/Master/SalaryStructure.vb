Namespace Data.Master
    ''' <summary>The monthly salary of an employee from an effective date, and what applies to it.</summary>
    Public Class SalaryStructure
        Public Property Basic As Double
        Public Property Conveyance As Double
        Public Property DA As Double
        Public Property EffectiveDate As Date
        Public Property Employee As String = ""
        Public Property EmployeeId As Integer
        Public Property ESIC As Double
        Public Property ESICApplicable As Boolean
        Public Property ESICEmployerContribution As Double
        Public Property HRA As Double
        Public Property IsESICFloating As Boolean
        Public Property IsLOPFixed As Boolean
        Public Property IsPFFloating As Boolean
        Public Property IsPTFloating As Boolean
        Public Property LOPApplicable As Boolean
        Public Property LOPPerHour As Double
        Public Property OTApplicable As Boolean
        Public Property OTPerHour As Double
        Public Property PF As Double
        Public Property PFApplicable As Boolean
        Public Property PFEmployerContribution As Double
        Public Property PT As Double
        Public Property PTApplicable As Boolean
        Public Property SalaryStructureId As Integer
        Public Property TDS As Double
        Public Property TDSApplicable As Boolean
    End Class
End Namespace
