Imports System.Web
Imports System.Net.HttpWebRequest
Imports System.Net.HttpWebResponse
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Web.UI
Imports eTimeTrackLiteLibrary.Utilities.Utility
Imports eTimeTrackLiteLibrary.Utilities.Utility.ZKImplementation
Imports System.Web.Script.Serialization
Imports System
Imports System.Data
Imports Newtonsoft.Json
Imports eTimeTrackLiteLibrary.Manage

' Starts here to get commands for device

Partial Public Class DeviceCommandGet
    Inherits System.Web.UI.Page
    Private Shared Lock As New Object
    Private Shared ObjMasterSettings As New eTimeTrackLiteLibrary.Data.Admin.MasterSettings
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Response.ContentType = "text/plain"
        ' The serial number comes from the DeviceCode query value and keys every lookup and update
        ' below. This line is outside the Try, so a missing value makes ToString throw a
        ' NullReferenceException here.
        Dim SerialNumber As String = Request.QueryString("DeviceCode").ToString
        eTimeTrackLiteLibrary.DatabaseConnection.CurrentURL = Request.Url.ToString
        ' If recording the ping leaves an error message, the device is redirected away before any
        ' command is read, and the redirect ends the response.
        If UpdateDeviceLastPing(SerialNumber) = False Then
            Response.Redirect("aaaaaaaaaaa.aspx")
        End If
        Try
            Dim ObjError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            Dim AllDeviceCommands As New ArrayList
            ' Refills the shared settings object on each request, before the activation table is
            ' built from it; all requests to this page share that one instance.
            eTimeTrackLiteLibrary.Manage.MasterSettingsManagement.GetMasterSettingsDetails(ObjMasterSettings, ObjError, False)
            Dim mDeviceComandata = New List(Of eTimeTrackLiteLibrary.Utilities.GetCommandData)()
            Dim UpdatingTime As String = Now.ToString("yyyy-MM-dd HH:mm:ss")
            eTimeTrackLiteLibrary.Manage.DeviceManagement.UpdateDeviceLastPingBySerialNumber(SerialNumber, UpdatingTime, ObjError)
            Dim ObjDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
            ' Loads the device's queued commands into AllDeviceCommands; the loop further down
            ' keeps or expires each one by age.
            eTimeTrackLiteLibrary.Manage.DeviceManagement.GetDeviceCommandsBySerialNumber(SerialNumber, AllDeviceCommands, ObjError, 100)
            Dim ActivationSuccess As Boolean = False
            Dim DeviceId As Int32 = 0
            Dim ActualActivationCode As String = ""
            Dim MasterDBDeviceActivationCode As String = ""
            Dim ParallelServerOrClientValue As String = "0"
            Dim IsLocalServer As String = "0"
            ' Resolves the device id and the activation code held in the master database. A zero
            ' id skips the activation block, so ActivationSuccess stays False and the device gets
            ' an empty list.
            eTimeTrackLiteLibrary.Manage.DeviceManagement.GetDeviceIdBySerialNumber(SerialNumber, DeviceId, ParallelServerOrClientValue, IsLocalServer, ObjError, MasterDBDeviceActivationCode)
            If DeviceId <> 0 Then

                Dim vFileContents As String = ""
                Dim SourceTable As New DataTable("SourceTableName")
                ' Builds the table sent to the activation web service from the serial number and
                ' the master settings.
                eTimeTrackLiteLibrary.Manage.DeviceManagement.CreateMetaDatatableForDeviceActivationService(SourceTable, SerialNumber, ObjMasterSettings)
                eTimeTrackLiteLibrary.Manage.ServiceManagement.GetActualDeviceActivationCode(SerialNumber, ActualActivationCode)
                ' The remote check runs only when the stored code differs from the code computed
                ' for this serial; equal codes skip the call.
                If MasterDBDeviceActivationCode <> ActualActivationCode Then
                    Try
                        Dim DataService As New DeviceActivationReference.DeviceActivationCodeWebService
                        ' Ten-second timeout. A timeout or any other failure lands in the Catch
                        ' and leaves vFileContents empty.
                        DataService.Timeout = 10000
                        vFileContents = DataService.CheckForDeviceActivationCode(SourceTable, MasterDBDeviceActivationCode)
                        ' The stored code is written back to the device record only when it is
                        ' non-empty.
                        If MasterDBDeviceActivationCode <> "" Then
                            ObjError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                            eTimeTrackLiteLibrary.Manage.DeviceManagement.UpdateDeviceActivationCodeByDeviceId(DeviceId, MasterDBDeviceActivationCode, ObjError)
                        End If
                    Catch ex As Exception
                        vFileContents = ""
                    End Try
                Else
                    vFileContents = "Already exists in DB"
                End If

                ' ActivationSuccess ends False only when vFileContents is non-empty and the two
                ' codes differ. An empty reply, including one from a failed call, counts as
                ' success.
                If vFileContents <> "" Then
                    If MasterDBDeviceActivationCode = ActualActivationCode Then ' second time
                        ActivationSuccess = True
                    End If
                Else
                    ' fail , second time
                    ActivationSuccess = True
                End If
            End If

            Dim DeviceTotalCommands As String = ""
            If ActivationSuccess = True Then
                DeviceTotalCommands = "Valid"
                ' Each kept command becomes a GetCommandData record carrying its id, type and
                ' text.
                For Each ObjDeviceCommand In AllDeviceCommands
                    If ActivationSuccess = True Then
                        ' Takes the hour difference from now to the command's creation date; a
                        ' value above 24 marks the command Time Expired instead of sending it.
                        Dim DateDifference As Int64 = DateDiff(DateInterval.Hour, DateTime.Now, CDate(ObjDeviceCommand.CreationDate))
                        If DateDifference <= 24 Then
                            If eTimeTrackLiteLibrary.DatabaseConnection.DBTypeCode = "123" Then   ' 123 faces device
                                ' For this database type, the face-specific text is appended to
                                ' the command text before the command is queued.
                                ObjDeviceCommand.DeviceCommand = ObjDeviceCommand.DeviceCommand & ObjDeviceCommand.DeviceCommandFace
                                mDeviceComandata.Add(New eTimeTrackLiteLibrary.Utilities.GetCommandData With {.DeviceCommandId = ObjDeviceCommand.DeviceCommandId, .DeviceCommandType = ObjDeviceCommand.Type, .DeviceCommandText = ObjDeviceCommand.DeviceCommand})
                            Else
                                mDeviceComandata.Add(New eTimeTrackLiteLibrary.Utilities.GetCommandData With {.DeviceCommandId = ObjDeviceCommand.DeviceCommandId, .DeviceCommandType = ObjDeviceCommand.Type, .DeviceCommandText = ObjDeviceCommand.DeviceCommand})
                            End If
                        Else
                            ' Expired commands are stored with a fixed placeholder time string
                            ' alongside their status.
                            Dim CommandUpdatingTime As String = "1900-01-01"
                            eTimeTrackLiteLibrary.Manage.DeviceManagement.UpdateDeviceCommandStatus(ObjDeviceCommand.DeviceCommandId, "Time Expired", CommandUpdatingTime, ObjError)
                        End If
                    Else
                        Dim CommandUpdatingTime As String = "1900-01-01"
                        eTimeTrackLiteLibrary.Manage.DeviceManagement.UpdateDeviceCommandStatus(ObjDeviceCommand.DeviceCommandId, "W-Error", CommandUpdatingTime, ObjError)
                    End If
                Next
                Try
                    ' Sets the device status to Valid. Any error from this update is swallowed, so
                    ' the command list is still returned.
                    eTimeTrackLiteLibrary.Manage.DeviceManagement.UpdateDeviceValidActivationStatus(DeviceId, DeviceTotalCommands, ObjError)
                Catch ex As Exception

                End Try
            Else
                ' Failed activation stores W-Error and sends no commands.
                DeviceTotalCommands = "W-Error"

                Try
                    eTimeTrackLiteLibrary.Manage.DeviceManagement.UpdateDeviceValidActivationStatus(DeviceId, DeviceTotalCommands, ObjError)
                Catch ex As Exception
                End Try
            End If


            ' An empty list serializes as [], which is what an unknown or failed device receives.
            Dim ToJson As String = JsonConvert.SerializeObject(mDeviceComandata)
            Response.Write(ToJson)
        Catch ex As Exception
            Dim ObjError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            ' Logs the exception against the SN query value with a prefix naming the request type.
            ' It then exits, skipping the Flush and End below.
            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceErrorMessage(Request.QueryString("SN"), "from getrequest:-" & ex.Message, ex.Message, Now.ToString("yyyy-MM-dd HH:mm"), ObjError)
            Exit Sub
        End Try

        Response.Flush()
        ' End stops the page right after the JSON, so nothing further is appended to the
        ' plain-text body.
        Response.End()
    End Sub
    ''' <summary>
    ''' Returns False when the ping update leaves a non-empty message on the error object, and True
    ''' otherwise.
    ''' </summary>
    Public Function UpdateDeviceLastPing(ByVal SerialNumber As String) As Boolean
        'Updating device last ping
        Dim ObjError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim UpdatingTime As String = Now.ToString("yyyy-MM-dd HH:mm:ss")
        eTimeTrackLiteLibrary.Manage.DeviceManagement.UpdateDeviceLastPingBySerialNumber(SerialNumber, UpdatingTime, ObjError)


        If ObjError.Message <> "" Then
            Return False
        End If
        Return True
    End Function
End Class
