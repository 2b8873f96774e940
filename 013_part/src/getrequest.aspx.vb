Imports System.Web
Imports System.Web.UI

Partial Public Class getrequest
    Inherits System.Web.UI.Page

    Shared Lock As New Object
    Shared ObjMasterSettings As New eTimeTrackLiteLibrary.Data.Admin.MasterSettings


    ''' <summary>
    ''' Answers a device poll identified by the SN query value: it records the ping, decides whether
    ''' the device counts as activated, writes each pending command that is activated and no more
    ''' than about 24 hours old, marks the others with a status, and ends with "OK".
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim SerialNumber As String = Request.QueryString("SN")
        eTimeTrackLiteLibrary.DatabaseConnection.CurrentURL = Request.Url.ToString

        ' The ping update fails only when it reports an error message; Response.Redirect then ends
        ' the request, so no commands are sent.
        Dim connSuccess As Boolean = UpdateDeviceLastPing(SerialNumber)

        If connSuccess = False Then
            Response.Redirect("aaaaaaaaaaa.aspx")
        End If

        Response.ContentType = "text/plain"
        Response.ContentType = "text/plain"


        Try

            Dim ObjError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            Dim ObjDeviceCommandList As New ArrayList
            Dim CurrentDateTime As String = Now.ToString("yyyy-MM-dd HH:mm:ss")
            eTimeTrackLiteLibrary.Manage.DeviceManagement.UpdateDeviceLastPingBySerialNumber(SerialNumber, CurrentDateTime, ObjError)

            Dim ObjDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand

            ' Pending commands are loaded before activation is decided, so every loaded command is
            ' either written or given a status in the loop below.
            eTimeTrackLiteLibrary.Manage.DeviceManagement.GetDeviceCommandsBySerialNumber(SerialNumber, ObjDeviceCommandList, ObjError, 25)

            Dim IsActivate As Boolean = False

            Dim DeviceID As Integer = 0
            Dim DeviceCode As String = ""
            Dim ActualDeviceCode As String = ""

            Dim Encryptsncheck As String = "0"
            Dim IsNewEncryption As String = "0"

            ' Fills DeviceID, DeviceCode and the two encryption flags from the serial number; when
            ' DeviceID stays 0, IsActivate stays False and every loaded command is marked
            ' "W-Error".
            eTimeTrackLiteLibrary.Manage.DeviceManagement.GetDeviceIdBySerialNumber(SerialNumber, DeviceID, Encryptsncheck, IsNewEncryption, ObjError, DeviceCode)
            If DeviceID <> 0 Then

                Dim DeviceActivationService As String = ""
                Dim mytable As New DataTable("SourceTableName")

                ' The activation web service is consulted only when the stored DeviceCode differs
                ' from the actual code returned here.
                eTimeTrackLiteLibrary.Manage.ServiceManagement.GetActualDeviceActivationCode(SerialNumber, ActualDeviceCode)

                'If Code not exists in device then Update device else  no need to update
                If DeviceCode <> ActualDeviceCode Then


                    eTimeTrackLiteLibrary.Manage.MasterSettingsManagement.GetMasterSettingsDetails(ObjMasterSettings, ObjError, False)

                    ''Call service
                    eTimeTrackLiteLibrary.Manage.DeviceManagement.CreateMetaDatatableForDeviceActivationService(mytable, SerialNumber, ObjMasterSettings)

                    Try
                        Dim ObjDeviceActivation As New DeviceActivationReference.DeviceActivationCodeWebService
                        ' Timeout is 10000 ms, i.e. 10 seconds; a timeout or any other failure
                        ' falls into the Catch and leaves DeviceActivationService empty.
                        ObjDeviceActivation.Timeout = 10000
                        DeviceActivationService = ObjDeviceActivation.CheckForDeviceActivationCode(mytable, DeviceCode)
                        'Update code in device
                        If DeviceCode <> "" Then
                            ObjError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                            eTimeTrackLiteLibrary.Manage.DeviceManagement.UpdateDeviceActivationCodeByDeviceId(DeviceID, DeviceCode, ObjError)
                        End If

                    Catch ex As Exception
                        DeviceActivationService = ""
                    End Try

                Else
                    DeviceActivationService = "Already exists in DB"
                End If

                mytable.Dispose()
                mytable = Nothing

                ' An empty result, meaning the service call failed, still activates the device; a
                ' non-empty result, including "Already exists in DB", activates only when
                ' DeviceCode equals ActualDeviceCode, e.g. matching codes skip the service and
                ' activate directly.
                If DeviceActivationService <> "" Then

                    'Device Activation Success
                    If DeviceCode = ActualDeviceCode Then
                        IsActivate = True
                    End If
                Else
                    IsActivate = True
                End If
            End If

            For Each ObjDeviceCommand In ObjDeviceCommandList
                If IsActivate Then
                    ' Commands are compared with the current time in hours, e.g. one created 30
                    ' hours ago gives 30, which is above 24, so it is marked "Time Expired"
                    ' instead of being sent.
                    Dim diff As Int64 = Microsoft.VisualBasic.DateAndTime.DateDiff(DateInterval.Hour, CDate(ObjDeviceCommand.CreationDate), System.DateTime.Now)
                    If diff <= 24 Then
                        If ObjDeviceCommand.Title.Contains("Face") Then
                            ' Under DBTypeCode "123", DeviceCommandFace is appended to the command
                            ' text before the token replacement.
                            If eTimeTrackLiteLibrary.DatabaseConnection.DBTypeCode = "123" Then
                                ObjDeviceCommand.DeviceCommand = ObjDeviceCommand.DeviceCommand & ObjDeviceCommand.DeviceCommandFace

                                ' The "UniqueId" token in the command text is replaced with this
                                ' command's DeviceCommandId before writing, so each written
                                ' command carries its own id.
                                ObjDeviceCommand.DeviceCommand = ObjDeviceCommand.DeviceCommand.ToString.Replace("UniqueId", ObjDeviceCommand.DeviceCommandId)
                                Response.Write(ObjDeviceCommand.DeviceCommand)
                            Else
                                ObjDeviceCommand.DeviceCommand = ObjDeviceCommand.DeviceCommand.ToString.Replace("UniqueId", ObjDeviceCommand.DeviceCommandId)
                                Response.Write(ObjDeviceCommand.DeviceCommand)
                            End If
                        Else
                            If eTimeTrackLiteLibrary.DatabaseConnection.DBTypeCode = "123" Then
                                If ObjDeviceCommand.Title.Contains("Add User Pic") Then
                                    Try
                                        Dim Base64String As String = ""
                                        Dim EmployeeCode As String = ""
                                        Dim Bio_Pic As Byte() = Nothing
                                        Dim ImageName As String() = ObjDeviceCommand.DeviceCommand.Split("=")
                                        ' The enrollment number is the text between the first and
                                        ' second "=" with "FileName" and tabs removed, e.g.
                                        ' "1001<tab>FileName" yields "1001". A command without "="
                                        ' throws here, and the outer Catch drops it unwritten with
                                        ' its status unchanged.
                                        Dim EnrollmentNumber As String = ImageName(1).ToString.Replace("FileName", "")
                                        EnrollmentNumber = EnrollmentNumber.Replace(vbTab, "")
                                        eTimeTrackLiteLibrary.Manage.DeviceManagement.GetEmployeeBioPicByEmployeeDeviceCode(EnrollmentNumber, EmployeeCode, ObjError, Bio_Pic)
                                        Try
                                            ' A missing picture makes ToBase64String throw on
                                            ' Nothing; the exception is swallowed, so the command
                                            ' is still sent with an empty picture field.
                                            Base64String = Convert.ToBase64String(Bio_Pic)
                                        Catch ex As Exception

                                        End Try

                                        ObjDeviceCommand.DeviceCommand = ObjDeviceCommand.DeviceCommand & Base64String + vbLf
                                        ObjDeviceCommand.DeviceCommand = ObjDeviceCommand.DeviceCommand.ToString.Replace("UniqueId", ObjDeviceCommand.DeviceCommandId)
                                        Response.Write(ObjDeviceCommand.DeviceCommand)
                                    Catch ex As Exception

                                    End Try

                                Else
                                    ObjDeviceCommand.DeviceCommand = ObjDeviceCommand.DeviceCommand.ToString.Replace("UniqueId", ObjDeviceCommand.DeviceCommandId)
                                    Response.Write(ObjDeviceCommand.DeviceCommand)
                                End If
                            Else
                                ObjDeviceCommand.DeviceCommand = ObjDeviceCommand.DeviceCommand.ToString.Replace("UniqueId", ObjDeviceCommand.DeviceCommandId)
                                Response.Write(ObjDeviceCommand.DeviceCommand)
                            End If
                        End If
                    Else
                        Dim ExpiredDate As String = "1900-01-01"
                        ' Expired commands are not written; they are marked "Time Expired" with
                        ' the date "1900-01-01".
                        eTimeTrackLiteLibrary.Manage.DeviceManagement.UpdateDeviceCommandStatus(ObjDeviceCommand.DeviceCommandId, "Time Expired", ExpiredDate, ObjError)
                    End If
                Else
                    Dim ErrorDate As String = "1900-01-01"
                    ' When the device is not activated, each command is marked "W-Error" and
                    ' nothing is written for it.
                    eTimeTrackLiteLibrary.Manage.DeviceManagement.UpdateDeviceCommandStatus(ObjDeviceCommand.DeviceCommandId, "W-Error", ErrorDate, ObjError)
                End If


            Next

            ObjDeviceCommandList.Clear()
            ObjDeviceCommandList = Nothing


        Catch ex As Exception
            Dim ObjError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            Dim ErrorSerialNumber As String = Request.QueryString("SN")
            ' Logs the exception text against the serial number; Exit Sub then skips the final
            ' "OK" and Response.End.
            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceErrorMessage(ErrorSerialNumber, "from getrequest:-" + ex.Message, ex.Message, Now.ToString("yyyy-MM-dd HH:mm"), ObjError)

            Exit Sub
        End Try

        ' On the normal path "OK" and a line feed always follow whatever commands were written,
        ' including when none were.
        Response.Write("OK" + vbLf)
        Response.Flush()
        Response.End()
    End Sub

    ''' <summary>
    ''' Returns False only when the last-ping update sets a non-empty error message.
    ''' </summary>
    Function UpdateDeviceLastPing(ByVal SerialNumber As String) As Boolean

        Dim ObjError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim CurrentDateTime As String = Now.ToString("yyyy-MM-dd HH:mm:ss")
        eTimeTrackLiteLibrary.Manage.DeviceManagement.UpdateDeviceLastPingBySerialNumber(SerialNumber, CurrentDateTime, ObjError)
        If ObjError.Message <> "" Then
            Return False
        Else
            Return True
        End If
    End Function

End Class
