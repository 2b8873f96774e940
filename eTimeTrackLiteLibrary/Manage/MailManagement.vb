Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The mail (SMTP) settings and the sending of mails.</summary>
    Public Class MailManagement

        #Region " Mail Settings "

        Public Shared Sub GetMailDetails(ByRef objMailDetails As MailDetails, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateMailDetails(ByVal objMailDetails As MailDetails, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Send Mail "

        ''' <summary>Sends a mail through the saved SMTP settings; returns "" or the reason it failed.</summary>
        Public Shared Function Sendmail(ByVal strTo As String, ByVal strSubject As String, ByVal strBody As String, ByVal blnIsBodyHtml As Boolean, ByVal blnAsync As Boolean) As String
            Throw New NotImplementedException()
        End Function

        #End Region

    End Class

End Namespace
