Imports System.Net.Http
Imports System.Text
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities

''' <summary>
''' The pages the punch devices call (013): they fetch the commands queued for them and report the
''' results. The tests play the device with the requests it sends.
''' </summary>
Public Class DeviceEndpointTests

    ''' <summary>The one device of these tests (the trial allows five).</summary>
    Private Shared ReadOnly objDevice As New Lazy(Of Device)(AddressOf TestDevice)

    <Fact>
    Public Sub GetRequest_HandsOutThePendingCommands_AndDeviceCmd_RecordsTheirResults()
        Dim strSerial As String = objDevice.Value.SerialNumber
        Dim intCheck As Integer = QueueCommand("Reset Transaction Stamp", "C:UniqueId:CHECK" & vbLf, "")
        Dim intReboot As Integer = QueueCommand("Restart Device", "C:UniqueId:REBOOT" & vbLf, "")

        Assert.Equal("C:" & intCheck & ":CHECK" & vbLf & "C:" & intReboot & ":REBOOT" & vbLf & "OK" & vbLf, Device("GET", "/getrequest.aspx?SN=" & strSerial, Nothing))
        Assert.True(CDate(DatabaseConnection.ExecuteScalar("SELECT LastPing FROM Devices WHERE DeviceId=@Id", "@Id", objDevice.Value.DeviceId)) > Now.AddMinutes(-1))

        Assert.Equal("OK" & vbCr, Device("POST", "/devicecmd.aspx?SN=" & strSerial, "ID=" & intCheck & "&Return=0&CMD=CHECK" & vbLf & "ID=" & intReboot & "&Return=-1002&CMD=REBOOT" & vbLf))
        Assert.Equal("Success", Status(intCheck))
        Assert.Equal("Failure", Status(intReboot))
        Assert.Equal("OK" & vbLf, Device("GET", "/getrequest.aspx?SN=" & strSerial, Nothing))
    End Sub

    <Fact>
    Public Sub DeviceCommandGet_HandsOutThePendingCommandsAsJson_AndDeviceCommandPost_RecordsTheirResults()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("face"), "pass")
        Dim strAddUser As String = CommonFunctions.Base64Encode(objEmployee.DeviceCode) & ";" & CommonFunctions.Base64Encode(objEmployee.EmployeeName) & ";;0;;"
        Dim intAddUser As Integer = QueueCommand("ADDUSER", strAddUser, "MUAI")
        Dim intDelete As Integer = QueueCommand("DELUSER", CommonFunctions.Base64Encode("77") & ";", "MUAI")

        Dim strJson As String = Device("GET", "/DeviceCommandGet.aspx?DeviceCode=" & objDevice.Value.SerialNumber, Nothing)
        Assert.Equal("[{""DeviceCommandId"":" & intAddUser & ",""DeviceCommandType"":""ADDUSER"",""DeviceCommandText"":""" & strAddUser & """}," &
                     "{""DeviceCommandId"":" & intDelete & ",""DeviceCommandType"":""DELUSER"",""DeviceCommandText"":""" & CommonFunctions.Base64Encode("77") & ";""}]", strJson)
        Assert.Equal("Valid", DatabaseConnection.ExecuteScalar("SELECT ValidActivationStatus FROM Devices WHERE DeviceId=@Id", "@Id", objDevice.Value.DeviceId))

        Assert.Equal("{""Status"":""1""}", Device("POST", "/DeviceCommandPost.aspx", "[{""DeviceCommandId"":" & intAddUser & ",""DeviceCommandText"":""1""},{""DeviceCommandId"":" & intDelete & ",""DeviceCommandText"":""3""}]"))
        Assert.Equal("Success", Status(intAddUser))
        Assert.Equal("No Face", Status(intDelete))
        Assert.Equal(1, CInt(DatabaseConnection.ExecuteScalar("SELECT COUNT(*) FROM DeviceUsers WHERE DeviceId=@DeviceId AND EmployeeId=@EmployeeId", "@DeviceId", objDevice.Value.DeviceId, "@EmployeeId", objEmployee.EmployeeId)))
        Assert.Equal("{""Status"":""0""}", Device("POST", "/DeviceCommandPost.aspx", "[]"))
    End Sub

    ''' <summary>
    ''' A command older than a day expires instead of going out; a device whose stored activation
    ''' code needs the activation service (whose stand-in refuses) is still served; an unknown
    ''' serial number gets nothing.
    ''' </summary>
    <Fact>
    Public Sub GetRequest_ExpiresOldCommands_ServesWithoutTheActivationService_AndNothingToAnUnknownDevice()
        Dim objError As New ErrorObj
        Dim intOld As Integer
        DeviceManagement.AddDeviceCommand(objDevice.Value.SerialNumber, New DeviceCommand With {.Title = "Clear Logs", .Type = "Clear Logs", .DeviceCommand = "C:UniqueId:CLEAR LOG" & vbLf},
            Now.AddDays(-2).ToString("yyyy-MM-dd HH:mm"), "1900-01-01", objError, intOld, "")
        Assert.Equal("", objError.Message)
        Dim intNew As Integer = QueueCommand("Unlock Door", "C:UniqueId:AC_UNLOCK" & vbLf, "")
        DatabaseConnection.ExecuteNonQuery("UPDATE Devices SET DeviceActivationCode='CODE-1' WHERE DeviceId=@Id", "@Id", objDevice.Value.DeviceId)
        Try
            Assert.Equal("C:" & intNew & ":AC_UNLOCK" & vbLf & "OK" & vbLf, Device("GET", "/getrequest.aspx?SN=" & objDevice.Value.SerialNumber, Nothing))
            Assert.Equal("Time Expired", Status(intOld))
        Finally
            DatabaseConnection.ExecuteNonQuery("UPDATE Devices SET DeviceActivationCode='' WHERE DeviceId=@Id", "@Id", objDevice.Value.DeviceId)
            DeviceManagement.UpdateDeviceCommandStatus(intNew, "Success", Now.ToString("yyyy-MM-dd HH:mm"), objError)
        End Try

        Assert.Equal("OK" & vbLf, Device("GET", "/getrequest.aspx?SN=" & UniqueName("NOSUCH"), Nothing))
    End Sub

<Fact>
    Public Sub Exchange_TakesTheUpload_AndAnswersOK()
        Assert.Equal("OK" & vbCr, Device("POST", "/exchange.aspx?SN=" & objDevice.Value.SerialNumber, "OPTIONS" & vbTab & "~DeviceName=Door" & vbLf))
    End Sub

#Region "Helpers"

    ''' <summary>A command queued for the device now, as the device pages queue them.</summary>
    Private Shared Function QueueCommand(ByVal strType As String, ByVal strCommand As String, ByVal strFaceDeviceType As String) As Integer
        Dim objError As New ErrorObj
        Dim intCommandId As Integer
        DeviceManagement.AddDeviceCommand(objDevice.Value.SerialNumber, New DeviceCommand With {.Title = strType, .Type = strType, .DeviceCommand = strCommand},
            Now.ToString("yyyy-MM-dd HH:mm"), "1900-01-01", objError, intCommandId, strFaceDeviceType)
        Assert.Equal("", objError.Message)
        Return intCommandId
    End Function

    Private Shared Function Status(ByVal intCommandId As Integer) As String
        Return DatabaseConnection.ExecuteScalar("SELECT Status FROM DeviceCommands WHERE DeviceCommandId=@Id", "@Id", intCommandId).ToString()
    End Function

    ''' <summary>A request as the device sends it (a body for a POST); the page's answer.</summary>
    Friend Shared Function Device(ByVal strMethod As String, ByVal strPath As String, ByVal strBody As String) As String
        Using objHttp As New HttpClient
            Dim objRequest As New HttpRequestMessage(New HttpMethod(strMethod), SiteClient.BaseUrl & strPath)
            If strBody IsNot Nothing Then
                objRequest.Content = New StringContent(strBody, Encoding.ASCII, "text/plain")
            End If
            Using objResponse As HttpResponseMessage = objHttp.SendAsync(objRequest).Result
                Return objResponse.Content.ReadAsStringAsync().Result
            End Using
        End Using
    End Function

#End Region

End Class
