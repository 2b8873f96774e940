' Stand-in for DeviceActivationReference.DeviceActivationCodeWebService, the proxy of the maker's
' activation and licence web service. That service is not reachable from here, so every call
' fails as an unreachable service does (System.Net.WebException) and the callers' fallbacks run.
' Nothing here answers in the service's place.

Imports System.Data
Imports System.Net

Namespace DeviceActivationReference

    Public Class DeviceActivationCodeWebService

        Private _Timeout As Integer = 100000

        ''' <summary>
        ''' Time in milliseconds a call may take (the callers set 10000).
        ''' </summary>
        Public Property Timeout() As Integer
            Get
                Return _Timeout
            End Get
            Set(ByVal value As Integer)
                _Timeout = value
            End Set
        End Property

        Public Function GetEncryptedMD5Password(ByVal Password As String, ByRef Result As String) As String
            Throw Unreachable()
        End Function

        Public Function CheckForDeviceActivationCode(ByVal DeviceDetails As DataTable, ByRef ActivationCode As String) As String
            Throw Unreachable()
        End Function

        Private Function Unreachable() As WebException
            Return New WebException("Unable to connect to the remote server: the activation service is not reachable.", WebExceptionStatus.ConnectFailure)
        End Function

    End Class

End Namespace
