Namespace Data.Master
    ''' <summary>A greeting a device shows from a start time for some minutes.</summary>
    Public Class DeviceGreeting
        Public Property Content As String = ""
        Public Property DeviceGreetingId As Integer
        Public Property DeviceId As Integer
        Public Property GreetingType As String = ""
        Public Property StartTime As String = ""
        Public Property ValidMinutes As Integer
    End Class
End Namespace
