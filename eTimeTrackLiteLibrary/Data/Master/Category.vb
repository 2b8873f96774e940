Namespace Data.Master
    ''' <summary>An employee category: the attendance rules (grace, half day, absent, overtime, weekly offs).</summary>
    Public Class Category
        Public Property AbsentDayMins As Integer
        Public Property AbsentDayType As String = ""
        Public Property CalculateAbsentDay As Integer
        Public Property CalculateHalfDay As Integer
        Public Property CategoryFName As String = ""
        Public Property CategoryId As Integer
        Public Property CategorySName As String = ""
        Public Property ChkMarkEarlyGoing As Integer
        Public Property ChkMarkHalfDayLate As Integer
        Public Property ConsiderEarlyPunch As Integer
        Public Property ConsiderFirstLastPunch As Integer
        Public Property ConsiderLatePunch As Integer
        Public Property ContiousLateDay As Integer
        Public Property DeductBreakHours As Integer
        Public Property EarlyGoingGraceTime As Integer
        Public Property ForMissedPunch As Integer
        Public Property GraceTime As Integer
        Public Property HalfDayMins As Integer
        Public Property MarkAsAbsentForLate As Integer
        Public Property MarkHalfDayEarlyGoingMins As Integer
        Public Property MarkHalfDayLateMins As Integer
        Public Property MarkWOandHAsAbsent As Integer
        Public Property MarkWOandHAsBothDayAbsent As Integer
        Public Property MarkWOandHAsPreDayAbsent As Integer
        Public Property MaxOT As Integer
        Public Property MinOT As Integer
        Public Property OvertimeFormula As String = ""
        Public Property PAbsentDayMins As Integer
        Public Property PCalculateAbsentDay As Integer
        Public Property PCalculateHalfDay As Integer
        Public Property PHalfDayMins As Integer
        Public Property SaturdayWeeklyOff As Integer
        Public Property SundayWeeklyOff As Integer
        Public Property TransferHPintoCompOff As Integer
        Public Property TransferWOPintoCompOff As Integer
        Public Property WeeklyOff1 As Integer
        Public Property WeeklyOff2 As Integer
        Public Property WhichSaturday As String = ""
    End Class
End Namespace
