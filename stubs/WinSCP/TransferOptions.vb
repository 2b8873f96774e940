' Stand-in for WinSCP.TransferOptions of the WinSCP .NET assembly (not available on this host).

Namespace WinSCP

    Public Class TransferOptions

        Private _TransferMode As TransferMode

        Public Property TransferMode() As TransferMode
            Get
                Return _TransferMode
            End Get
            Set(ByVal value As TransferMode)
                _TransferMode = value
            End Set
        End Property

    End Class

End Namespace
