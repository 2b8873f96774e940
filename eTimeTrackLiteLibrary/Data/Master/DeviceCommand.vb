Namespace Data.Master
    ''' <summary>A command queued for a device, fetched and answered by the device.</summary>
    Public Class DeviceCommand
        Public Property CreationDate As Date
        Public Property DeviceCommand As String = ""
        Public Property DeviceCommandFace As String = ""
        Public Property DeviceCommandId As Integer
        Public Property DeviceFaceBio As String = ""
        Public Property DeviceFaceBioId As String = ""
        Public Property Title As String = ""
        Public Property Type As String = ""
    End Class
End Namespace
