Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The geofences (named sets of locations) within which mobile punches are accepted.</summary>
    Public Class GeofenceManagement

        #Region " Geofences "

        Public Shared Sub AddGeofence(ByVal objGeofence As Geofence, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateGeofence(ByVal objGeofence As Geofence, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteGeofence(ByVal intGeofenceId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetGeofenceDetailsById(ByRef objGeofence As Geofence, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetGeofenceList(ByRef dvGeofences As DataView, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetGeofenceNamesList(ByRef alGeofences As ArrayList, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

    End Class

End Namespace
