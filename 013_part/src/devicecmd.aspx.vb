Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common

Public Partial Class devicecmd
    Inherits System.Web.UI.Page
    Shared [Lock] As New Object()
    ''' <summary>
    ''' Takes a plain-text body from a device, one result per line, in the form
    ''' "ID=12&amp;Return=0&amp;CMD=DATA". Each command is marked "Success" when Return is 0 and
    ''' "Failure" otherwise. "OK" and a carriage return are written only after every line is
    ''' processed. Any exception is logged with the SN query value and the raw body, and the method
    ''' returns without writing "OK".
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        eTimeTrackLiteLibrary.DatabaseConnection.CurrentURL = Request.Url.ToString()
        Response.ContentType = "text/plain"
        'REQUEST should be populated with the POST from device 
        Dim Content As String = Nothing
        Dim buffer() As Byte
        Dim intdata As Integer
        Dim intread As Integer
        Try
            Dim Length As Integer = Request.InputStream.Length
            ReDim buffer(Length)
            intdata = 0
            Do While intdata < Length
                intread = Request.InputStream.Read(buffer, intdata, Math.Min(2048, Length - intdata))
                intdata = intdata + intread
            Loop
            Content = System.Text.Encoding.ASCII.GetString(buffer)


            Dim SubValue() As String
            Dim RecordCount As Integer
            Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            Dim Status As String = ""
            Dim ID As Integer

            Content = Content.Replace(vbLf, vbCrLf)
            ' vbCrLf is passed where Split expects characters, so it splits on its first
            ' character, CR. Each later piece then starts with LF, which the loop removes.
            SubValue = (Content.Split(vbCrLf)) ' Split the command - result command-id code

            ' The upper bound skips the final piece, which is whatever follows the last line
            ' break. For example, "ID=1&Return=0&CMD=X" followed by LF becomes two pieces, and
            ' only the first is processed.
            For RecordCount = 0 To SubValue.Length - 2
                SubValue(RecordCount) = SubValue(RecordCount).Replace(vbLf, "")
                ' Fields are taken by position, not by name. The first must hold ID and the second
                ' Return. A missing or non-numeric field throws, and control jumps to the error
                ' logging.
                ID = CInt(SubValue(RecordCount).Split("&")(0).Replace("ID=", ""))
                If CDbl(SubValue(RecordCount).Split("&")(1).Replace("Return=", "")) = 0 Then
                    Status = "Success"
                    Dim strCmd As String
                    ' CMD is read only for successful lines, so a success line must carry a third
                    ' field or it throws.
                    strCmd = SubValue(RecordCount).Split("&")(2).Replace("CMD=", "")
                    If strCmd = "DATA" Then

                    End If
                Else
                    Status = "Failure"
                End If
                Dim CurrentTimeStamp As String = ""
                CurrentTimeStamp = Now.ToString("yyyy-MM-dd HH:mm")
                eTimeTrackLiteLibrary.DatabaseConnection.CurrentURL = Request.Url.ToString()
                eTimeTrackLiteLibrary.Manage.DeviceManagement.UpdateDeviceCommandStatus(ID, Status, CurrentTimeStamp, objError)
            Next
        Catch ex As Exception
            Dim objErrorTmp As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            ' A fresh error object is used here so the logging call is independent of the one used
            ' by the loop.
            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceErrorMessage(Request.QueryString("SN"), "from devicecmd:-" & ex.Message, Content, Now.ToString("yyyy-MM-dd HH:mm"), objErrorTmp)
            Return
        End Try
        Response.Write("OK" & Chr(13))
        Response.Flush()
        Response.End()
    End Sub

    ''' <summary>
    ''' Loads the command by its id. When the lookup leaves the message empty and the type is
    ''' "Delete User", it takes the title with that text removed and trimmed. For example, "Delete
    ''' User 105" gives "105".
    ''' </summary>
    Public Sub DeleteEmployee(ByVal DeviceCommandId As Integer)
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        objDeviceCommand.DeviceCommandId = DeviceCommandId
        eTimeTrackLiteLibrary.Manage.DeviceManagement.GetDeviceCommandById(objDeviceCommand, objError)
        If objError.Message = "" AndAlso objDeviceCommand.Type = "Delete User" Then
            Dim strTitle As String = Trim(objDeviceCommand.Title.Replace("Delete User", ""))
            objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        End If
    End Sub
End Class
