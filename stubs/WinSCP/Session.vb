' Stand-in for WinSCP.Session of the WinSCP .NET assembly. WinSCP (a Windows program the real
' assembly drives) is not available on this host, so Open always fails with an exception that
' says so; the other members keep their shapes and refuse to work on a session never opened.

Namespace WinSCP

    Public Class Session
        Implements IDisposable

        Private _Opened As Boolean = False
        Private _HomePath As String = ""

        Public ReadOnly Property Opened() As Boolean
            Get
                Return _Opened
            End Get
        End Property

        Public ReadOnly Property HomePath() As String
            Get
                Return _HomePath
            End Get
        End Property

        Public Sub Open(ByVal sessionOptions As SessionOptions)
            Throw New InvalidOperationException("WinSCP is not available on this host: no session to " & sessionOptions.HostName & " can be opened.")
        End Sub

        Public Function PutFiles(ByVal localPath As String, ByVal remotePath As String, ByVal remove As Boolean, ByVal options As TransferOptions) As TransferOperationResult
            CheckOpened()
            Return New TransferOperationResult
        End Function

        Public Function GetFiles(ByVal remotePath As String, ByVal localPath As String, ByVal remove As Boolean, ByVal options As TransferOptions) As TransferOperationResult
            CheckOpened()
            Return New TransferOperationResult
        End Function

        Public Sub RemoveFile(ByVal path As String)
            CheckOpened()
        End Sub

        Public Sub Close()
            _Opened = False
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Private Sub CheckOpened()
            If Not _Opened Then
                Throw New InvalidOperationException("Session is not opened.")
            End If
        End Sub

    End Class

End Namespace
