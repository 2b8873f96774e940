Namespace Data.Master
    ''' <summary>An area, as a list of locations, inside which the mobile app may punch.</summary>
    Public Class Geofence
        Public Property Description As String = ""
        Public Property GeofenceId As Integer
        Public Property GeofenceName As String = ""
        Public Property Locations As String = ""
    End Class
End Namespace
