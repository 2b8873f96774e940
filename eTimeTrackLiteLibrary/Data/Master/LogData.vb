Namespace Data.Master
    ''' <summary>A punch as a face device posts it.</summary>
    Public Class LogData
        Public Property Direction As String = ""
        Public Property PunchDate As String = ""
        Public Property UserCode As String = ""
        Public Property VerificationMode As String = ""
    End Class
End Namespace
