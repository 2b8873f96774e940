Imports System.Net
Imports System.Net.Mail
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The mail (SMTP) settings and the sending of mails.</summary>
    Public Class MailManagement

        #Region " Mail Settings "

        ' One row of settings (MailSettingsId 1); until they are saved the mail details are empty. The
        ' password is kept as the mail settings page encrypts it (Encryption64, the pages' key).
        Private Const PasswordKey As String = "ENCRYPTION_KEY_PLACEHOLDER"

        Public Shared Sub GetMailDetails(ByRef objMailDetails As MailDetails, ByRef objError As ErrorObj)
            Try
                Dim dtMail As DataTable = DatabaseConnection.GetDataTable("SELECT email, EnableSSL, Port, SMTPHost, SMTPPassword, SMTPUserName FROM MailSettings WHERE MailSettingsId=1")
                If dtMail.Rows.Count > 0 Then
                    DatabaseConnection.LoadObject(dtMail.Rows(0), objMailDetails, Nothing)
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateMailDetails(ByVal objMailDetails As MailDetails, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("INSERT INTO MailSettings (MailSettingsId, email, EnableSSL, Port, SMTPHost, SMTPPassword, SMTPUserName) VALUES (1, @email, @EnableSSL, @Port, @SMTPHost, @SMTPPassword, @SMTPUserName) " &
                    "ON DUPLICATE KEY UPDATE email=@email, EnableSSL=@EnableSSL, Port=@Port, SMTPHost=@SMTPHost, SMTPPassword=@SMTPPassword, SMTPUserName=@SMTPUserName",
                    "@email", objMailDetails.email, "@EnableSSL", objMailDetails.EnableSSL, "@Port", objMailDetails.Port, "@SMTPHost", objMailDetails.SMTPHost,
                    "@SMTPPassword", objMailDetails.SMTPPassword, "@SMTPUserName", objMailDetails.SMTPUserName)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

        #Region " Send Mail "

        ''' <summary>Sends a mail through the saved SMTP settings; returns "" or the reason it failed.</summary>
        Public Shared Function Sendmail(ByVal strTo As String, ByVal strSubject As String, ByVal strBody As String, ByVal blnIsBodyHtml As Boolean, ByVal blnAsync As Boolean) As String
            Try
                Dim objMailDetails As New MailDetails, objError As New ErrorObj
                GetMailDetails(objMailDetails, objError)
                If objError.Message <> "" Then
                    Return objError.Message
                End If
                If objMailDetails.SMTPHost = "" OrElse objMailDetails.email = "" Then
                    Return "Mail settings are not configured."
                End If
                Dim objMessage As New MailMessage(objMailDetails.email, strTo.Replace(";"c, ","c).Trim(","c), strSubject, strBody)
                objMessage.IsBodyHtml = blnIsBodyHtml
                Dim objSmtp As New SmtpClient(objMailDetails.SMTPHost, If(objMailDetails.Port = 0, 25, objMailDetails.Port))
                objSmtp.EnableSsl = objMailDetails.EnableSSL
                If objMailDetails.SMTPUserName <> "" Then
                    objSmtp.Credentials = New NetworkCredential(objMailDetails.SMTPUserName, Utilities.Encryption64.Decrypt(objMailDetails.SMTPPassword, PasswordKey))
                End If
                If blnAsync Then
                    Threading.ThreadPool.QueueUserWorkItem(Sub(state)
                                                               Try
                                                                   objSmtp.Send(objMessage)
                                                               Catch ex As Exception
                                                               End Try
                                                           End Sub)
                Else
                    objSmtp.Send(objMessage)
                End If
                Return ""
            Catch ex As Exception
                Return ex.Message
            End Try
        End Function

        #End Region

    End Class

End Namespace
