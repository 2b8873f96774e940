Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json

Public Partial Class DeviceCommandPost
    Inherits System.Web.UI.Page
    Shared [Lock] As New Object()
    ''' <summary>
    ''' Reads the raw request body as a JSON list of command results and maps each numeric result
    ''' code to a status text. It then stores that status with the current time for the command, and
    ''' also adds a device user entry for each success. It replies with the serialized status
    ''' object: Status is "1" when the list had items and "0" when it was empty.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        eTimeTrackLiteLibrary.DatabaseConnection.CurrentURL = Request.Url.ToString()
        Dim objStatusResponse As New eTimeTrackLiteLibrary.Utilities.ReturnStatusResponse

        Dim objError As New ErrorObj
        Dim currentStatus As String = ""
        Response.ContentType = "text/plain"

        Dim Content As String = ""
        Dim buffer() As Byte
        Dim intdata As Integer
        Dim intread As Integer
        Dim length As Long = Request.InputStream.Length
        ' If the stream length differs from the declared Content-Length, an error line is written
        ' and the response ends before any parsing.
        If Request.InputStream.Length <> Request.ContentLength Then
            Response.Write("Error Occured" & Chr(13))
            Response.Flush()
            Response.[End]()
        End If
        ReDim buffer(length)
        intdata = 0
        Do While intdata < length
            ' A single Read may return fewer bytes than requested. The loop therefore keeps
            ' reading chunks of at most 2048 bytes until the full length has arrived.
            intread = Request.InputStream.Read(buffer, intdata, Math.Min(2048, length - intdata))
            intdata = intdata + intread
        Loop
        ' ASCII decoding turns any byte above 127 into "?".
        Content = System.Text.Encoding.ASCII.GetString(buffer)
        Dim resultCommandList As New List(Of eTimeTrackLiteLibrary.Utilities.GetCommandData)
        resultCommandList = JsonConvert.DeserializeObject(Of List(Of eTimeTrackLiteLibrary.Utilities.GetCommandData))(Content)
        Dim result As String
        If resultCommandList.Count > 0 Then

            objStatusResponse.Status = "1"

            For i As Integer = 0 To resultCommandList.Count - 1
                ' Codes 1 to 4 each have their own status. Any other value, for example 0 or 5, is
                ' recorded as "Failure".
                If resultCommandList(i).DeviceCommandText = 1 Then
                    currentStatus = "Success"
                ElseIf resultCommandList(i).DeviceCommandText = 2 Then
                    currentStatus = "Duplicate Face"
                ElseIf resultCommandList(i).DeviceCommandText = 3 Then
                    currentStatus = "No Face"
                ElseIf resultCommandList(i).DeviceCommandText = 4 Then
                    currentStatus = "Duplicate Card"
                Else
                    currentStatus = "Failure"
                End If

                Dim CurrentTimeStamp As String = ""
                ' The timestamp is at minute precision in 24-hour time, so commands answered
                ' within the same minute share a value.
                CurrentTimeStamp = Now.ToString("yyyy-MM-dd HH:mm")
                eTimeTrackLiteLibrary.Manage.DeviceManagement.UpdateDeviceCommandStatus(resultCommandList(i).DeviceCommandId, currentStatus, CurrentTimeStamp, objError)
                ' Every item's status is updated, but only a "Success" also inserts into the
                ' device user records.
                If currentStatus = "Success" Then
                    eTimeTrackLiteLibrary.Manage.DeviceManagement.InsertIntoDeviceUsersMUAIDevice(resultCommandList(i).DeviceCommandId, objError)
                End If
            Next

        Else
            objStatusResponse.Status = "0"
        End If

        result = JsonConvert.SerializeObject(objStatusResponse)
        Response.Write(result)
        Response.Flush()
        Response.End()


    End Sub
End Class
