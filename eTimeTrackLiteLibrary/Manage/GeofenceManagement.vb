Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The geofences (named sets of locations) within which mobile punches are accepted.</summary>
    Public Class GeofenceManagement

        #Region " Geofences "

        Public Shared Sub AddGeofence(ByVal objGeofence As Geofence, ByRef objError As ErrorObj)
            Try
                objGeofence.GeofenceId = DatabaseConnection.ExecuteInsert("INSERT INTO Geofences (GeofenceName, Description, Locations) VALUES (@GeofenceName, @Description, @Locations)",
                    "@GeofenceName", objGeofence.GeofenceName, "@Description", objGeofence.Description, "@Locations", objGeofence.Locations)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateGeofence(ByVal objGeofence As Geofence, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Geofences SET GeofenceName=@GeofenceName, Description=@Description, Locations=@Locations WHERE GeofenceId=@GeofenceId",
                    "@GeofenceName", objGeofence.GeofenceName, "@Description", objGeofence.Description, "@Locations", objGeofence.Locations, "@GeofenceId", objGeofence.GeofenceId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeleteGeofence(ByVal intGeofenceId As Integer, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM Geofences WHERE GeofenceId=@GeofenceId", "@GeofenceId", intGeofenceId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Loads the geofence; its Locations are "latitude,longitude,radius in metres" entries joined by ":".</summary>
        Public Shared Sub GetGeofenceDetailsById(ByRef objGeofence As Geofence, ByRef objError As ErrorObj)
            Try
                Dim dtGeofences As DataTable = DatabaseConnection.GetDataTable("SELECT GeofenceId, GeofenceName, Description, Locations FROM Geofences WHERE GeofenceId=@GeofenceId", "@GeofenceId", objGeofence.GeofenceId)
                If dtGeofences.Rows.Count > 0 Then
                    DatabaseConnection.LoadObject(dtGeofences.Rows(0), objGeofence, Nothing)
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub GetGeofenceList(ByRef dvGeofences As DataView, ByRef objError As ErrorObj)
            Try
                dvGeofences = DatabaseConnection.GetDataTable("SELECT GeofenceId, GeofenceName, Description, Locations FROM Geofences ORDER BY GeofenceName").DefaultView
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Every geofence as a RecordList item (Id, Name), added after what the list holds.</summary>
        Public Shared Sub GetGeofenceNamesList(ByRef alGeofences As ArrayList, ByRef objError As ErrorObj)
            Try
                For Each drGeofence As DataRow In DatabaseConnection.GetDataTable("SELECT GeofenceId, GeofenceName FROM Geofences ORDER BY GeofenceName").Rows
                    alGeofences.Add(New RecordList With {.Id = CInt(drGeofence("GeofenceId")), .Name = drGeofence("GeofenceName").ToString()})
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

    End Class

End Namespace
