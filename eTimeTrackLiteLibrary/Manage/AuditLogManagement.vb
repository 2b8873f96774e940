Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage
    ''' <summary>Audit log of the operations done on the administrator and self-service sites.</summary>
    Public Class AuditLogManagement

        Public Shared Sub AddAuditLogDetails(ByVal objAuditLog As AuditLogs)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetAuditLogList(ByRef dvAuditLogs As DataView, ByVal strMonth As String, ByVal strYear As String, ByVal strModuleName As String, ByRef objError As ErrorObj, ByVal strDataLimit As String, ByVal strSqlSearch As String)
            Throw New NotImplementedException()
        End Sub

    End Class
End Namespace
