Namespace Data.Master
    ''' <summary>A public holiday of a company (or of all), for some holiday groups.</summary>
    Public Class Holiday
        Public Property CompanyId As Integer
        Public Property Description As String = ""
        Public Property HolidayDate As String = ""
        Public Property HolidayGroups As String = ""
        Public Property HolidayId As Integer
        Public Property HolidayName As String = ""
    End Class
End Namespace
