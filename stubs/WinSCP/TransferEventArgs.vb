' Stand-in for WinSCP.TransferEventArgs of the WinSCP .NET assembly (not available on this host):
' one transferred file, as Global.asax reads it from TransferOperationResult.Transfers.

Namespace WinSCP

    Public Class TransferEventArgs

        Private _FileName As String = ""

        Public ReadOnly Property FileName() As String
            Get
                Return _FileName
            End Get
        End Property

    End Class

End Namespace
