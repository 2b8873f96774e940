Namespace Utilities
    ''' <summary>Formats durations for reports.</summary>
    Public Class DateFormat
        ''' <summary>A number of minutes as hours and minutes: 75 gives "1:15", 45 gives "00:45", 5 gives "00:05".</summary>
        Public Function ConvertMinuteToProperFormat(ByVal minute As Integer) As String
            If minute >= 60 Then
                Return CStr(minute \ 60) & ":" & Format(minute Mod 60, "00")
            ElseIf minute < 10 Then
                Return "00:0" & minute.ToString()
            Else
                Return "00:" & minute.ToString()
            End If
        End Function
    End Class
End Namespace
