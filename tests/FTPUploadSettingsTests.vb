Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The FTP upload settings (009 Manage/FTPCustomFormat.aspx): the export file's layout and the FTP or
''' WebDav server (the tests' listener on 127.0.0.1), its connection test, and the export of a day's
''' punches in the P10/P20 layout to the FTP server. The daily upload is left off after each test.
''' </summary>
Public Class FTPUploadSettingsTests
    Implements IDisposable

    Private Const PagePath As String = "/Manage/FTPCustomFormat.aspx"

    ''' <summary>The stored layout and server show in the form.</summary>
    <Fact>
    Public Sub Page_ShowsTheStoredSettings()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Dim objError As New ErrorObj
        DeviceManagement.SaveFTPFormatSettings(New FormatSettings With {.FileName = "ddMMyyyy", .PrefixFileName = "ATT", .FileExtenstion = "txt", .FieldSeperator = "Tab",
            .Field_1_Name = "Employee Code", .Field_1_Format = "6", .Field_2_Name = "Direction", .In_Dir_txtbox_Value = "I", .Out_Dir_txtbox_Value = "O", .FTPReportType = "Custom",
            .EnableFTPSettings = "1", .SettingsType = "WebDav", .HostName = "http://127.0.0.1", .Port = "9", .Directory = "att", .UserName = "u", .UserPassword = "p",
            .DailyRunTime = "1900-01-01 21:45", .LastRunTime = Now.ToString("yyyy-MM-dd HH:mm")}, objError)
        Assert.Equal("", objError.Message)

        objClient.Get(PagePath)
        Assert.Equal({"ddMMyyyy", "ATT", "txt", "I", "O", "http://127.0.0.1", "9"}, {"drp_FileFormat", "txt_PrefixText", "txt_FileExtension", "txt_DataField2_1", "txt_DataField2_2", "txt_HostName", "txt_Port"}.Select(Function(strId) objClient.InputValue(strId)))
        Assert.Equal({"Tab", "Employee Code", "Direction", "21", "45", Today.Day.ToString()}, {"drp_FieldSeprator", "drp_DataField1", "drp_DataField2", "drp_HHTime", "drp_MMtime", "DRP_LastRunDateDD"}.Select(Function(strId) SelectedOption(objClient, strId)))
        Assert.Matches("id=""rdoWebDav""[^>]*checked|checked=""checked""[^>]*id=""rdoWebDav""", objClient.Html)
    End Sub

    ''' <summary>Save stores the form; the server's host, user, password (and WebDav's port) and the custom file's extension are asked for.</summary>
    <Fact>
    Public Sub Save_StoresTheSettings_AfterItsChecks()
        Dim objClient As SiteClient = AdminPage(PagePath)
        Save(objClient, "txt_HostName", "")
        Assert.Contains("alert('Please enter the Host Name')", objClient.Html)
        Save(objClient, "ServerType", "rdoWebDav", "txt_Port", "")
        Assert.Contains("alert('Please enter the Port')", objClient.Html)
        Save(objClient, "txt_FileExtension", "")
        Assert.Contains("alert('Enter file extension(example: txt')", objClient.Html)

        Save(objClient)
        Assert.Contains("alert('Saved successfully.')", objClient.Html)
        Dim objSettings As FormatSettings = Stored()
        Assert.Equal({"1", "FTP", "127.0.0.1", "2121", "out", "csv", "Comma", "Employee Device Code", "Custom", "1900-01-01 06:30"},
            {objSettings.EnableFTPSettings, objSettings.SettingsType, objSettings.HostName, objSettings.Port, objSettings.Directory, objSettings.FileExtenstion, objSettings.FieldSeperator, objSettings.Field_1_Name, objSettings.FTPReportType, objSettings.DailyRunTime})
    End Sub

    <Fact>
    Public Sub TestConnection_ReachesTheFtpServer()
        Using objFtp As Listener = Listener.Ftp()
            Dim objClient As SiteClient = AdminPage(PagePath)
            objClient.PostBack("", "txt_HostName", "127.0.0.1:" & objFtp.Port, "txt_UserName", "user", "txt_Password", "secret", "txt_Directory", "out", "btn_TestConnection", "Test Connection")
            Assert.Contains("alert('FTP connection success.')", objClient.Html)
        End Using
    End Sub

    ''' <summary>WebDav: a GET of the directory that the server answers, or a failure.</summary>
    <Fact>
    Public Sub TestConnection_ReachesTheWebDavServer_OrFails()
        Using objHttp As Listener = Listener.Http()
            Dim objClient As SiteClient = AdminPage(PagePath)
            objClient.PostBack("", "ServerType", "rdoWebDav", "txt_HostName", "http://127.0.0.1", "txt_Port", objHttp.Port.ToString(), "txt_UserName", "user", "txt_Password", "secret", "txt_Directory", "dav", "btn_TestConnection", "Test Connection")
            Assert.Contains("alert('WebDev connection success.')", objClient.Html)
            Assert.Contains("GET /dav/", objHttp.WaitFor()(0))
            objClient.PostBack("", "txt_Port", "9", "btn_TestConnection", "Test Connection")
            Assert.Contains("alert('WebDev connection fail.')", objClient.Html)
        End Using
    End Sub

    ''' <summary>The day's in and out punches go to the FTP server as P10 and P20 records in MUMBAI_ddMMyyyy.csv.</summary>
    <Fact>
    Public Sub Export_SendsTheDaysPunchesToTheFtpServer_InTheP10P20Layout()
        Dim strPin As String = UniqueName("").Substring(0, 7)
        Dim dtIn As Date = Today.AddSeconds(New Random().Next(0, 3600))
        Dim intDeviceId As Integer = 998000 + New Random().Next(0, 999)
        For Each objPunch In {New With {.At = dtIn, .Direction = "in"}, New With {.At = dtIn.AddHours(8), .Direction = "out"}}
            Dim objError As New ErrorObj
            DeviceManagement.AddDeviceLogs(New DeviceLogs With {.DeviceId = intDeviceId, .DeviceEmpCode = strPin, .LogDateInString = objPunch.At.ToString("yyyy-MM-dd HH:mm:ss"), .DeviceDirection = objPunch.Direction}, objError)
            Assert.Equal("", objError.Message)
        Next
        Using objFtp As Listener = Listener.Ftp()
            Dim objClient As SiteClient = AdminPage(PagePath)
            objClient.PostBack("", "chkEnable", "on", "txt_HostName", "127.0.0.1:" & objFtp.Port, "txt_UserName", "user", "txt_Password", "secret", "txt_Directory", "out", "btn_Export", "Export")
            Assert.Contains("alert('File exported.')", objClient.Html)
            Dim strStored As String = objFtp.WaitFor()(0)
            Assert.StartsWith("STOR /out/MUMBAI_" & Today.ToString("ddMMyyyy") & ".csv" & vbLf, strStored)
            Assert.Matches("P10" & dtIn.ToString("yyyyMMddHHmmss") & "\d{14}0" & strPin & "0" & strPin, strStored)
            Assert.Matches("P20" & dtIn.AddHours(8).ToString("yyyyMMddHHmmss") & "\d{14}0" & strPin & "0" & strPin, strStored)
        End Using
    End Sub

    <Fact>
    Public Sub Page_NeedsTheFTPUploadSettingsPermission()
        Dim objClient As SiteClient = UserMain(76)
        objClient.Get(PagePath)
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)
        objClient = UserMain(93)
        objClient.Get(PagePath)
        Assert.EndsWith(PagePath, objClient.Url.AbsolutePath)
    End Sub

    ''' <summary>The form's Save: a custom csv layout of the device code, uploaded daily at 06:30 to an FTP server; the fields given change it.</summary>
    Private Sub Save(ByVal objClient As SiteClient, ByVal ParamArray arrFields As String())
        Dim arrPosted As New List(Of String) From {"ReportType", "rdoCustomReport", "drp_FileFormat", "yyyyMMdd", "txt_FileExtension", "csv", "drp_FieldSeprator", "Comma",
            "drp_DataField1", "Employee Device Code", "chkEnable", "on", "ServerType", "rdoFTP", "txt_HostName", "127.0.0.1", "txt_UserName", "user", "txt_Password", "secret",
            "txt_Port", "2121", "txt_Directory", "out", "drp_HHTime", "06", "drp_MMtime", "30"}
        For nIndex As Integer = 0 To arrFields.Length - 1 Step 2
            Dim nAt As Integer = arrPosted.IndexOf(arrFields(nIndex))
            If nAt >= 0 AndAlso nAt Mod 2 = 0 Then
                arrPosted.RemoveRange(nAt, 2)
            End If
            arrPosted.AddRange({arrFields(nIndex), arrFields(nIndex + 1)})
        Next
        arrPosted.AddRange({"btn_Save", "Save"})
        objClient.PostBack("", arrPosted.ToArray())
    End Sub

    Private Function Stored() As FormatSettings
        Dim objSettings As New FormatSettings
        Dim objError As New ErrorObj
        DeviceManagement.GetFTPRecordsFormatSettings(False, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", False, False, False,
            "", "", "", "", "", "", "", "", "", "", "", "", "", "", objError, objSettings)
        Assert.Equal("", objError.Message)
        Return objSettings
    End Function

    ''' <summary>The daily upload is switched off, so that the background loop sends nothing.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dim objSettings As FormatSettings = Stored()
        objSettings.EnableFTPSettings = "0"
        DeviceManagement.SaveFTPFormatSettings(objSettings, New ErrorObj)
    End Sub

End Class
