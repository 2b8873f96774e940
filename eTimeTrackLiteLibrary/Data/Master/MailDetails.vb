Namespace Data.Master
    ''' <summary>The SMTP server the mails go through.</summary>
    Public Class MailDetails
        Public Property email As String = ""
        Public Property EnableSSL As Boolean
        Public Property Port As Integer
        Public Property SMTPHost As String = ""
        Public Property SMTPPassword As String = ""
        Public Property SMTPUserName As String = ""
    End Class
End Namespace
