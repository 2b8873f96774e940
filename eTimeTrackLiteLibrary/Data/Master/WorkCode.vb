Namespace Data.Master
    ''' <summary>A work code a punch may carry.</summary>
    Public Class WorkCode
        Public Property Description As String = ""
        Public Property WorkCode As String = ""
        Public Property WorkCodeName As String = ""
    End Class
End Namespace
