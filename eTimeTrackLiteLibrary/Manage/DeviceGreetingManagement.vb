Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage
    ''' <summary>Greetings shown by the punch devices.</summary>
    Public Class DeviceGreetingManagement

        Public Shared Sub AddDeviceGreeting(ByVal objDeviceGreeting As DeviceGreeting, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateDeviceGreeting(ByVal objDeviceGreeting As DeviceGreeting, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteDeviceGreeting(ByVal intDeviceGreetingId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetDeviceGreetingDetails(ByRef dvDeviceGreetings As DataView, ByVal strSearch As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

    End Class
End Namespace
