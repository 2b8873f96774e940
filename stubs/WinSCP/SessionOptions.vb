' Stand-in for WinSCP.SessionOptions of the WinSCP .NET assembly (not available on this host).
' Holds the connection settings Global.asax gives before Session.Open.

Namespace WinSCP

    Public Class SessionOptions

        Private _Protocol As Protocol
        Private _HostName As String = ""
        Private _UserName As String = ""
        Private _Password As String = ""
        Private _SshHostKeyFingerprint As String = ""
        Private _TlsHostCertificateFingerprint As String = ""
        Private _Secure As Boolean

        Public Property Protocol() As Protocol
            Get
                Return _Protocol
            End Get
            Set(ByVal value As Protocol)
                _Protocol = value
            End Set
        End Property

        Public Property HostName() As String
            Get
                Return _HostName
            End Get
            Set(ByVal value As String)
                _HostName = value
            End Set
        End Property

        Public Property UserName() As String
            Get
                Return _UserName
            End Get
            Set(ByVal value As String)
                _UserName = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return _Password
            End Get
            Set(ByVal value As String)
                _Password = value
            End Set
        End Property

        Public Property SshHostKeyFingerprint() As String
            Get
                Return _SshHostKeyFingerprint
            End Get
            Set(ByVal value As String)
                _SshHostKeyFingerprint = value
            End Set
        End Property

        Public Property TlsHostCertificateFingerprint() As String
            Get
                Return _TlsHostCertificateFingerprint
            End Get
            Set(ByVal value As String)
                _TlsHostCertificateFingerprint = value
            End Set
        End Property

        Public Property Secure() As Boolean
            Get
                Return _Secure
            End Get
            Set(ByVal value As Boolean)
                _Secure = value
            End Set
        End Property

    End Class

End Namespace
