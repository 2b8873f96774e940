Namespace Data.Admin
    ''' <summary>A login of the administrator site, with its company access and permissions.</summary>
    Public Class User
        Public Property AccessInvisible As Boolean
        Public Property APassword As String = ""
        Public Property C1Email As String = ""
        Public Property CompanyIdList As String = ""
        Public Property CompanyList As New ArrayList
        Public Property IsAdmin As Boolean
        Public Property ISWebAPI As Boolean
        Public Property Login As String = ""
        Public Property MigrateToOtherCryptography As Integer
        Public Property NewPassword As String = ""
        Public Property Password As String = ""
        Public Property PermissionList As New ArrayList
        Public Property PermissionNameList As New ArrayList
        Public Property RoleName As String = ""
        Public Property UserId As Integer
    End Class
End Namespace
