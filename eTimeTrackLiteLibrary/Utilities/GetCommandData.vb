Namespace Utilities
    ''' <summary>
    ''' A device command as exchanged with face devices in JSON: sent with the command text,
    ''' posted back with the result code (1 success, 2 duplicate face, 3 no face, 4 duplicate card) in DeviceCommandText.
    ''' </summary>
    Public Class GetCommandData
        Public Property DeviceCommandId As Integer
        Public Property DeviceCommandType As String = ""
        Public Property DeviceCommandText As String = ""
    End Class
End Namespace
