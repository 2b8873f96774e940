Imports eTimeTrackLiteLibrary.Data.Common

Namespace Manage

    ''' <summary>What the web API service reads for its callers.</summary>
    Public Class WebAPIServiceManagement

        #Region " Web API "

        ''' <summary>Whether the user name and (encrypted) password are those of a user allowed the web API (Users.IsWebAPI); intUserId comes back as the user's id.</summary>
        Public Shared Sub CheckAuthorisedUser(ByRef blnIsAuthorisedUser As Boolean, ByVal strUserName As String, ByVal strPassword As String, ByRef objError As ErrorObj, ByRef intUserId As Integer)
            Try
                Dim objUserId As Object = DatabaseConnection.ExecuteScalar("SELECT UserId FROM Users WHERE LoginName=@LoginName AND LoginPassword=@LoginPassword AND IsWebAPI<>0", "@LoginName", strUserName, "@LoginPassword", strPassword)
                blnIsAuthorisedUser = objUserId IsNot Nothing
                If blnIsAuthorisedUser Then
                    intUserId = CInt(objUserId)
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The status of the queued command ("Pending", then what the device answered); "" when there is no such command.</summary>
        Public Shared Sub GetDeviceCommandStatus(ByVal strDeviceCommandId As String, ByRef strStatus As String, ByRef objError As ErrorObj)
            Try
                strStatus = If(DatabaseConnection.ExecuteScalar("SELECT Status FROM DeviceCommands WHERE DeviceCommandId=@DeviceCommandId", "@DeviceCommandId", CInt(Val(strDeviceCommandId))), "").ToString()
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The punches (UserId, LogDate, Direction) of the device of the serial number between the two times, in time order (Tables(0)).</summary>
        Public Shared Sub GetPunchLogs(ByVal strSerialNumber As String, ByVal dtFromDate As Date, ByVal dtToDate As Date, ByRef dsPunchLogs As DataSet, ByRef objError As ErrorObj)
            Try
                Dim arrSelects As New List(Of String)
                For Each strTable As String In DeviceManagement.DeviceLogTables(dtFromDate, dtToDate).DefaultIfEmpty("DeviceLogs")
                    arrSelects.Add("SELECT dl.UserId, dl.LogDate, dl.Direction FROM " & strTable & " dl INNER JOIN Devices d ON d.DeviceId=dl.DeviceId WHERE d.SerialNumber=@SerialNumber AND dl.LogDate BETWEEN @FromDate AND @ToDate")
                Next
                dsPunchLogs = New DataSet
                dsPunchLogs.Tables.Add(DatabaseConnection.GetDataTable(String.Join(" UNION ALL ", arrSelects) & " ORDER BY LogDate", "@SerialNumber", strSerialNumber, "@FromDate", dtFromDate, "@ToDate", dtToDate))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

    End Class

End Namespace
