' Stand-in for WinSCP.TransferOperationResult of the WinSCP .NET assembly (not available on
' this host): the files transferred and the failures of one PutFiles/GetFiles.

Namespace WinSCP

    Public Class TransferOperationResult

        Private _Transfers As New List(Of TransferEventArgs)
        Private _Failures As New List(Of Exception)

        Public ReadOnly Property Transfers() As List(Of TransferEventArgs)
            Get
                Return _Transfers
            End Get
        End Property

        Public ReadOnly Property Failures() As List(Of Exception)
            Get
                Return _Failures
            End Get
        End Property

        ''' <summary>
        ''' Throws the first failure, if any transfer failed.
        ''' </summary>
        Public Sub Check()
            If _Failures.Count > 0 Then
                Throw _Failures(0)
            End If
        End Sub

    End Class

End Namespace
