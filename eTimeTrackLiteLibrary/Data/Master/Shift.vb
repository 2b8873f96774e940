Namespace Data.Master
    ''' <summary>A shift: its times, breaks and punch rules.</summary>
    Public Class Shift
        Public Property Break1 As Boolean
        Public Property Break1BeginTime As String = ""
        Public Property Break1EndTime As String = ""
        Public Property Break2 As Boolean
        Public Property Break2BeginTime As String = ""
        Public Property Break2EndTime As String = ""
        Public Property FlexibleShift As Integer
        Public Property GraceTime As String = ""
        Public Property IsGraceTimeApplicable As Boolean
        Public Property IsPartialDayApplicable As Boolean
        Public Property PartialDay As String = ""
        Public Property PartialDayBeginTime As String = ""
        Public Property PartialDayEndTime As String = ""
        Public Property PunchBeginDuration As Integer
        Public Property punchEndDuration As Integer
        Public Property ShiftBeginTime As String = ""
        Public Property ShiftEndTime As String = ""
        Public Property ShiftFullName As String = ""
        Public Property ShiftId As Integer
        Public Property ShiftShortName As String = ""
        Public Property ShiftType As String = ""
    End Class
End Namespace
