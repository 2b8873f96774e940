Namespace Data.Master
    ''' <summary>One line of the audit log: who did what, when and from where.</summary>
    Public Class AuditLogs
        Public Property AuditLogType As String = ""
        Public Property Description As String = ""
        Public Property IPAddress As String = ""
        Public Property LogDateTime As String = ""
        Public Property OperationType As String = ""
        Public Property URLDetail As String = ""
        Public Property UserName As String = ""
    End Class
End Namespace
