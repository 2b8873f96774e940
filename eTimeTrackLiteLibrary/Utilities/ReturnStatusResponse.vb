Namespace Utilities
    ''' <summary>The status ("1" done, "0" nothing done) returned to a device in JSON.</summary>
    Public Class ReturnStatusResponse
        Public Property Status As String = ""
    End Class
End Namespace
