' Stand-in for WinSCP.TransferMode of the WinSCP .NET assembly (not available on this host).

Namespace WinSCP

    Public Enum TransferMode
        Binary
    End Enum

End Namespace
