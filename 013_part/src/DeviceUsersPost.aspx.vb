Imports System.IO

Partial Public Class DeviceUsersPost
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Neither shared field is read by the methods shown here.
    ''' </summary>
    Shared Lock As New Object
    Shared ObjMasterSettings As New eTimeTrackLiteLibrary.Data.Admin.MasterSettings

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim ObjError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Response.ContentType = "text/plain"

        eTimeTrackLiteLibrary.DatabaseConnection.CurrentURL = Request.Url.ToString

        ' DeviceCode is read before the Try block and becomes part of the batch identifier built
        ' below.
        Dim DeviceCode As String = Request.QueryString("DeviceCode").ToString
        Dim ObjStatusReturn As New eTimeTrackLiteLibrary.Utilities.ReturnStatusResponse
        Try

            Dim SettingsPath As String = ""
            Dim SettingsPathNew As String = ""
            Dim pageName As String = AppDomain.CurrentDomain.BaseDirectory

            pageName = pageName.Substring(1, pageName.LastIndexOf("/"))

            ' Only a file named exactly "Settings.txt" in the Log folder under the application
            ' base directory is chosen from the "*Settings.txt" matches; if none exists,
            ' SettingsPath stays "" and is passed on as is.
            SettingsPathNew = AppDomain.CurrentDomain.BaseDirectory & "\Log"

            Dim DirInfo As System.IO.DirectoryInfo
            DirInfo = New System.IO.DirectoryInfo(SettingsPathNew)

            Dim InfoArray() As System.IO.FileInfo
            InfoArray = DirInfo.GetFiles("*Settings.txt")
            Dim Info As System.IO.FileInfo

            For Each Info In InfoArray
                If Info.Name = "Settings.txt" Then
                    SettingsPath = Info.FullName
                End If
            Next

            Dim filename As String = ""

            ObjError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            Dim ServerSN As String = ""
            Dim bytesize As Long = Request.InputStream.Length

            ' When the body length disagrees with Content-Length, Response.End stops the request,
            ' so the JSON status below is never written.
            If Request.InputStream.Length <> Request.ContentLength Then
                Response.Write("Error Occured" + ControlChars.Cr)
                Response.Flush()
                Response.End()
            End If
            Dim bytes(bytesize) As Byte
            Dim currBytesRead As Integer = 0
            ' The body is read in chunks of at most 2048 bytes until bytesize bytes are in, e.g.
            ' 5000 bytes arrive as 2048, 2048 and 904.
            While currBytesRead < bytesize

                currBytesRead += Request.InputStream.Read(bytes, currBytesRead, CInt(Math.Min(2048, bytesize - currBytesRead)))
            End While

            ServerSN = System.Text.Encoding.ASCII.GetString(bytes)

            Dim objusrdata As New List(Of eTimeTrackLiteLibrary.Utilities.UsersData)

            ' The parsed list is only used to check that at least one user was sent; the raw JSON
            ' text is what gets stored. Invalid JSON throws, and a "null" body leaves Nothing so
            ' Count throws, and both end with Status "0".
            objusrdata = Newtonsoft.Json.JsonConvert.DeserializeObject(Of List(Of eTimeTrackLiteLibrary.Utilities.UsersData))(ServerSN)

            Dim Tempid As String = ""

            If objusrdata.Count > 0 Then
                ObjStatusReturn.Status = "1"
                ' Tempid is "deviceusers_", the device code and the current time down to seven
                ' fractional-second digits, which keeps batches from the same device apart.
                Tempid = "deviceusers" + "_" + DeviceCode + "_" + Now.ToString("yyyy_MM_dd_HH_mm_ss_fffffff")
                eTimeTrackLiteLibrary.Manage.ServiceManagement.AddUsersToDB(Tempid, ServerSN, SettingsPath, System.Web.HttpContext.Current.Request.Url.ToString, "MUAI")
            Else
                ObjStatusReturn.Status = "0"
            End If


        Catch ex As Exception

            ObjStatusReturn.Status = "0"

        End Try
        ' The reply is always the serialized status object, "1" when users were queued and "0" on
        ' an empty list or any exception.
        Dim ReturnResponse As String = Newtonsoft.Json.JsonConvert.SerializeObject(ObjStatusReturn)

        Response.Write(ReturnResponse)
        Response.Flush()
        Response.End()

    End Sub

    ''' <summary>
    ''' Builds one ADDUSER command whose payload is semicolon-separated: Base64 PIN, Base64 name,
    ''' card, "0", then the decrypted face data when present. The same command object is queued for
    ''' the SerialNumber of each row in objdataview.
    ''' </summary>
    Public Sub ExecuteDeviceCommands_AddUserToMAIDevice(ByVal UserPin As String, ByVal UserName As String, ByVal Card As String, ByVal Face As String, ByVal objdataview As System.Data.DataView)
        Dim ObjError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ObjDeviceCommand As New eTimeTrackLiteLibrary.Data.Master.DeviceCommand
        Dim CardNumber As String = ""
        If Card <> "" Then
            CardNumber = Card
        End If
        ObjDeviceCommand.Title = "Add User"
        ObjDeviceCommand.Type = "ADDUSER"
        ' ExecutionTime is the fixed value "1900-01-01", and CreationDate is stamped to the minute
        ' when the command is built.
        Dim ExecutionTime As String = "1900-01-01"
        Dim CreationDate As String = Now.ToString("yyyy-MM-dd HH:mm")
        ObjDeviceCommand.Title = ObjDeviceCommand.Title & " " & UserPin

        ObjDeviceCommand.DeviceCommand = eTimeTrackLiteLibrary.Utilities.CommonFunctions.Base64Encode(UserPin) + ";"
        ObjDeviceCommand.DeviceCommand += eTimeTrackLiteLibrary.Utilities.CommonFunctions.Base64Encode(UserName) + ";"
        ' The card is appended as given, so an empty card still leaves its empty field, e.g.
        ' "...;;0;".
        ObjDeviceCommand.DeviceCommand += Card + ";"
        ObjDeviceCommand.DeviceCommand += "0;"


        Try
            If Face <> "" Then
                Dim FaceString As String = ""

                Dim NewFace As String

                ' If decryption throws, the Catch below leaves the payload without a face field
                ' rather than failing the whole command.
                FaceString = eTimeTrackLiteLibrary.Utilities.Encryption64.Decrypt(Face, "YOUR_ENCRYPTION_KEY")


                NewFace = FaceString

                If NewFace <> "" Then
                    ObjDeviceCommand.DeviceCommand += NewFace + ";"
                End If
            End If
        Catch ex As Exception

        End Try


        For Each objrowview As System.Data.DataRowView In objdataview
            Dim DeviceSerialNumber As String = objrowview("SerialNumber")
            eTimeTrackLiteLibrary.Manage.DeviceManagement.AddDeviceCommand(DeviceSerialNumber, ObjDeviceCommand, CreationDate, ExecutionTime, ObjError, 0, "MUAI")
        Next
    End Sub
End Class
