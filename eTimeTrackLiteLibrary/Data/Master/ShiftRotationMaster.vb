Namespace Data.Master
    ''' <summary>A shift roster: the shift of each day of a daily, weekly or monthly rotation.</summary>
    Public Class ShiftRotationMaster
        Public Property BeginDay As Date
        Public Property EndDay As Date
        Public Property SaturdayWeeklyOff As Integer
        Public Property ShiftId1 As Integer
        Public Property ShiftId10 As Integer
        Public Property ShiftId11 As Integer
        Public Property ShiftId12 As Integer
        Public Property ShiftId13 As Integer
        Public Property ShiftId14 As Integer
        Public Property ShiftId15 As Integer
        Public Property ShiftId16 As Integer
        Public Property ShiftId17 As Integer
        Public Property ShiftId18 As Integer
        Public Property ShiftId19 As Integer
        Public Property ShiftId2 As Integer
        Public Property ShiftId20 As Integer
        Public Property ShiftId21 As Integer
        Public Property ShiftId22 As Integer
        Public Property ShiftId23 As Integer
        Public Property ShiftId24 As Integer
        Public Property ShiftId25 As Integer
        Public Property ShiftId26 As Integer
        Public Property ShiftId27 As Integer
        Public Property ShiftId28 As Integer
        Public Property ShiftId29 As Integer
        Public Property ShiftId3 As Integer
        Public Property ShiftId30 As Integer
        Public Property ShiftId31 As Integer
        Public Property ShiftId4 As Integer
        Public Property ShiftId5 As Integer
        Public Property ShiftId6 As Integer
        Public Property ShiftId7 As Integer
        Public Property ShiftId8 As Integer
        Public Property ShiftId9 As Integer
        Public Property Shiftidlist As String = ""
        Public Property ShiftRotationMasterId As Integer
        Public Property ShiftRotationMasterName As String = ""
        Public Property ShiftRotationMasterType As String = ""
        Public Property SundayWeeklyOff As Integer
        Public Property WeeklyOff1 As String = ""
        Public Property WeeklyOff2 As String = ""
        Public Property WhichSaturDay As String = ""
    End Class
End Namespace
