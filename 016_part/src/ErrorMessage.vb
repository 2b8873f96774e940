Public Class ErrorMessage
    ''' <summary>
    ''' Shared, so one value serves the whole application and every request overwrites it.
    ''' </summary>
    Private Shared mCustomError As String

    Public Shared Property CustomError() As String
        Get
            Return mCustomError
        End Get
        Set(ByVal value As String)
            mCustomError = value
        End Set
    End Property
End Class
