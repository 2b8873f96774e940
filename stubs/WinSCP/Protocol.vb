' Stand-in for WinSCP.Protocol of the WinSCP .NET assembly (not available on this host).
' Only the protocols Global.asax names.

Namespace WinSCP

    Public Enum Protocol
        Sftp
        Webdav
    End Enum

End Namespace
