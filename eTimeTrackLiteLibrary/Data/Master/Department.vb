Namespace Data.Master
    ''' <summary>A department of the installation.</summary>
    Public Class Department
        Public Property DepartmentFullName As String = ""
        Public Property DepartmentId As Integer
        Public Property DepartmentShortName As String = ""
        Public Property Description As String = ""
    End Class
End Namespace
