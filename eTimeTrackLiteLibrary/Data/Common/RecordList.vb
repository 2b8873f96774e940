Namespace Data.Common
    ''' <summary>One id and name pair of a list (drop-downs, selections).</summary>
    Public Class RecordList
        Public Property Id As Integer
        Public Property Name As String = ""
        Public Property Valuename As String = ""
    End Class
End Namespace
