' Stand-in for System.Device.Location.GeoCoordinate (System.Device.dll, which Mono lacks):
' a point given by latitude and longitude in degrees, and the distance between two points.

Namespace System.Device.Location

    Public Class GeoCoordinate

        ' Mean radius of the Earth in metres.
        Private Const EarthRadius As Double = 6371000.0

        Private _Latitude As Double
        Private _Longitude As Double

        Public Sub New(ByVal latitude As Double, ByVal longitude As Double)
            _Latitude = latitude
            _Longitude = longitude
        End Sub

        ''' <summary>
        ''' Great-circle distance in metres to the other point (haversine formula).
        ''' </summary>
        Public Function GetDistanceTo(ByVal other As GeoCoordinate) As Double
            Dim lat1 As Double = _Latitude * Math.PI / 180
            Dim lat2 As Double = other._Latitude * Math.PI / 180
            Dim dLat As Double = lat2 - lat1
            Dim dLon As Double = (other._Longitude - _Longitude) * Math.PI / 180
            Dim h As Double = Math.Sin(dLat / 2) ^ 2 + Math.Cos(lat1) * Math.Cos(lat2) * Math.Sin(dLon / 2) ^ 2
            Return 2 * EarthRadius * Math.Asin(Math.Min(1, Math.Sqrt(h)))
        End Function

    End Class

End Namespace
