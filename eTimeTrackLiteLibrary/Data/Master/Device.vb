Namespace Data.Master
    ''' <summary>A punch device (or the mobile app) and how it is reached.</summary>
    Public Class Device
        Public Property BaudRate As String = ""
        Public Property C5 As String = ""
        Public Property C6 As String = ""
        Public Property C7 As String = ""
        Public Property CommKey As String = ""
        Public Property ComPort As String = ""
        Public Property ConnectionType As String = ""
        Public Property DeviceActivationCode As String = ""
        Public Property DeviceDirection As String = ""
        Public Property DeviceFName As String = ""
        Public Property DeviceId As Integer
        Public Property DeviceLocation As String = ""
        Public Property DeviceSName As String = ""
        Public Property DeviceType As String = ""
        Public Property FaceDeviceType As String = ""
        Public Property IpAddress As String = ""
        Public Property SerialNumber As String = ""
        Public Property TimeOut As String = ""
        Public Property TimeZone As String = ""
    End Class
End Namespace
