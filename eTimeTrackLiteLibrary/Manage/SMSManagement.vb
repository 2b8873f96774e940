Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The SMS gateway settings.</summary>
    Public Class SMSManagement

        #Region " SMS Settings "

        ' One row of settings (SMSSettingsId 1); until they are saved the SMS details are empty.

        Public Shared Sub GetSMSDetails(ByRef objSMSDetails As SMSDetails, ByRef objError As ErrorObj)
            Try
                Dim dtSMS As DataTable = DatabaseConnection.GetDataTable("SELECT * FROM SMSSettings WHERE SMSSettingsId=1")
                If dtSMS.Rows.Count > 0 Then
                    DatabaseConnection.LoadObject(dtSMS.Rows(0), objSMSDetails, Nothing)
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateSMSDetails(ByVal objSMSDetails As SMSDetails, ByRef objError As ErrorObj)
            Try
                Dim arrColumns As String() = DatabaseConnection.StoredColumns("SMSSettings", GetType(SMSDetails), Nothing)
                DatabaseConnection.ExecuteNonQuery("INSERT INTO SMSSettings (SMSSettingsId, " & String.Join(", ", arrColumns) & ") VALUES (1, @" & String.Join(", @", arrColumns) & ") ON DUPLICATE KEY UPDATE " &
                    String.Join(", ", arrColumns.Select(Function(strColumn) strColumn & "=@" & strColumn)),
                    DatabaseConnection.ObjectParameters(objSMSDetails, arrColumns, Nothing))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

    End Class

End Namespace
