Namespace Data.Master
    ''' <summary>A company of the installation.</summary>
    Public Class Company
        Public Property Address As String = ""
        Public Property CompanyeMail As String = ""
        Public Property CompanyFName As String = ""
        Public Property CompanyId As Integer
        Public Property CompanySName As String = ""
        Public Property CompanyWebsite As String = ""
        Public Property IsVisible As Boolean
    End Class
End Namespace
