Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage
    ''' <summary>Audit log of the operations done on the administrator and self-service sites.</summary>
    Public Class AuditLogManagement

        Public Shared Sub AddAuditLogDetails(ByVal objAuditLog As AuditLogs)
            ' Each site keeps its own log: AdminAuditLogs or ESSAuditLogs, as AuditLogType names it. A log
            ' that can't be written doesn't stop the operation it records.
            Try
                Dim strTable As String = If(objAuditLog.AuditLogType = "ESSAuditLogs", "ESSAuditLogs", "AdminAuditLogs")
                DatabaseConnection.ExecuteNonQuery("INSERT INTO " & strTable & " (UserName, OperationType, Description, IPAddress, LogDateTime, URLDetail) VALUES (@UserName, @OperationType, @Description, @IPAddress, @LogDateTime, @URLDetail)",
                    "@UserName", objAuditLog.UserName, "@OperationType", objAuditLog.OperationType, "@Description", objAuditLog.Description,
                    "@IPAddress", objAuditLog.IPAddress, "@LogDateTime", CDate(objAuditLog.LogDateTime), "@URLDetail", objAuditLog.URLDetail)
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' The latest strDataLimit lines of the log strModuleName names (AdminAuditLogs or ESSAuditLogs)
        ''' of the month, that meet the condition on "dl": Id, LogDateTime, UserName, IPAddress,
        ''' OperationType, Description, AuditLogType.
        ''' </summary>
        Public Shared Sub GetAuditLogList(ByRef dvAuditLogs As DataView, ByVal strMonth As String, ByVal strYear As String, ByVal strModuleName As String, ByRef objError As ErrorObj, ByVal strDataLimit As String, ByVal strSqlSearch As String)
            Try
                Dim strTable As String = If(strModuleName = "ESSAuditLogs", "ESSAuditLogs", "AdminAuditLogs")
                Dim strSql As String = "SELECT dl.AuditLogId AS Id, dl.LogDateTime, dl.UserName, dl.IPAddress, dl.OperationType, dl.Description, @AuditLogType AS AuditLogType FROM " & strTable & " dl" &
                    " WHERE MONTH(dl.LogDateTime)=@Month AND YEAR(dl.LogDateTime)=@Year"
                If strSqlSearch.Trim() <> "" Then
                    strSql &= " AND (" & DatabaseConnection.ToSqlCondition(strSqlSearch) & ")"
                End If
                strSql &= " ORDER BY dl.LogDateTime DESC, dl.AuditLogId DESC LIMIT " & CInt(strDataLimit)
                dvAuditLogs = DatabaseConnection.GetDataTable(strSql, "@AuditLogType", strTable, "@Month", CInt(strMonth), "@Year", CInt(strYear)).DefaultView
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

    End Class
End Namespace
