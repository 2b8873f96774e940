Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage
    ''' <summary>Greetings shown by the punch devices.</summary>
    Public Class DeviceGreetingManagement

        Public Shared Sub AddDeviceGreeting(ByVal objDeviceGreeting As DeviceGreeting, ByRef objError As ErrorObj)
            Try
                With objDeviceGreeting
                    .DeviceGreetingId = DatabaseConnection.ExecuteInsert("INSERT INTO DeviceGreetings (DeviceId, Content, GreetingType, StartTime, ValidMinutes) VALUES (@DeviceId, @Content, @GreetingType, @StartTime, @ValidMinutes)",
                        "@DeviceId", .DeviceId, "@Content", .Content, "@GreetingType", .GreetingType, "@StartTime", .StartTime, "@ValidMinutes", .ValidMinutes)
                End With
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateDeviceGreeting(ByVal objDeviceGreeting As DeviceGreeting, ByRef objError As ErrorObj)
            Try
                With objDeviceGreeting
                    DatabaseConnection.ExecuteNonQuery("UPDATE DeviceGreetings SET DeviceId=@DeviceId, Content=@Content, GreetingType=@GreetingType, StartTime=@StartTime, ValidMinutes=@ValidMinutes WHERE DeviceGreetingId=@DeviceGreetingId",
                        "@DeviceId", .DeviceId, "@Content", .Content, "@GreetingType", .GreetingType, "@StartTime", .StartTime, "@ValidMinutes", .ValidMinutes, "@DeviceGreetingId", .DeviceGreetingId)
                End With
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeleteDeviceGreeting(ByVal intDeviceGreetingId As Integer, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM DeviceGreetings WHERE DeviceGreetingId=@DeviceGreetingId", "@DeviceGreetingId", intDeviceGreetingId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The greetings the condition selects, with their device's names (DeviceFName, DeviceSName).</summary>
        Public Shared Sub GetDeviceGreetingDetails(ByRef dvDeviceGreetings As DataView, ByVal strSearch As String, ByRef objError As ErrorObj)
            Try
                Dim strSql As String = "SELECT * FROM (SELECT g.*, d.DeviceFName, d.DeviceSName, d.SerialNumber FROM DeviceGreetings g LEFT JOIN Devices d ON d.DeviceId=g.DeviceId) AS DeviceGreetings"
                If strSearch.Trim() <> "" Then
                    strSql &= " WHERE " & DatabaseConnection.ToSqlCondition(strSearch)
                End If
                dvDeviceGreetings = New DataView(DatabaseConnection.GetDataTable(strSql & " ORDER BY StartTime DESC, DeviceGreetingId DESC"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

    End Class
End Namespace
