Public Class ErrorMessage
    ''' <summary>
    ''' Held per thread, so each request on its own thread keeps its own value.
    ''' </summary>
    <ThreadStatic()> Private Shared mCustomError As String

    Public Shared Property CustomError() As String
        Get
            Return mCustomError
        End Get
        Set(ByVal value As String)
            mCustomError = value
        End Set
    End Property
End Class
