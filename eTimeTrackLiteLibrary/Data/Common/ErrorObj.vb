Namespace Data.Common
    ''' <summary>The error a library call hands back to its caller; empty when the call succeeded.</summary>
    Public Class ErrorObj
        Public Property Message As String = ""
    End Class
End Namespace
