Namespace Data.Master
    ''' <summary>The pay slip of an employee for a month.</summary>
    Public Class PaySlip
        Public Property AbsentDays As Double
        Public Property AdvanceBalance As Double
        Public Property Basic As Double
        Public Property CLConsumedCount As Double
        Public Property CLSanctionCount As Double
        Public Property Conveyance As Double
        Public Property DA As Double
        Public Property DaysWorked As Double
        Public Property EmployeeId As Integer
        Public Property ESIC As Double
        Public Property ESICEmployerContribution As Double
        Public Property Holiday As Double
        Public Property HRA As Double
        Public Property IsFreezed As Boolean
        Public Property LeaveRecords As String = ""
        Public Property LoanBalance As Double
        Public Property LOPDays As Double
        Public Property LOPPerDay As Double
        Public Property LWOPDays As Double
        Public Property NetSalary As Double
        Public Property NetsalaryinWords As String = ""
        Public Property OTDays As Double
        Public Property OtherLeaveConsumedCount As Double
        Public Property OtherLeaveSanctionCount As Double
        Public Property OTHours As String = ""
        Public Property OTPerHour As Double
        Public Property PaySlipDate As String = ""
        Public Property PaySlipRecordId As Integer
        Public Property PF As Double
        Public Property PFEmployerContribution As Double
        Public Property PLConsumedCount As Double
        Public Property PLSanctionCount As Double
        Public Property PT As Double
        Public Property SLConsumedCount As Double
        Public Property SLSanctionCount As Double
        Public Property TDS As Double
        Public Property TotalDeductions As Double
        Public Property TotalEarnings As Double
        Public Property TotalLOP As Double
        Public Property TotalOT As Double
        Public Property WeeklyOff As Double
    End Class
End Namespace
