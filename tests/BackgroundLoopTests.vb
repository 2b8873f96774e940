Imports System.Data
Imports System.IO
Imports System.Threading
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities

''' <summary>
''' Global.asax (008): the application's start and its background loop, which imports what the
''' devices uploaded. The tests put an upload where the device's request would (the queues), or send
''' it to the device page that queues it, and wait for the loop's next passes. Two loops run (each
''' of the application's two cache entries starts one), so an upload may be handled twice.
''' </summary>
Public Class BackgroundLoopTests

    ''' <summary>The one device of these tests: a master whose slave is itself (the trial allows five devices).</summary>
    Private Shared ReadOnly objDevice As New Lazy(Of Device)(AddressOf MakeMasterDevice)

    ''' <summary>
    ''' test.sh turns the application's log on (WriteLogs.txt in the site folder), so Logs.txt shows
    ''' the start and each pass of the loop.
    ''' </summary>
    <Fact>
    Public Sub ApplicationStart_StartsTheLoop_AndTheSiteKeepsServing()
        Dim strLogFile As String = Path.Combine(WebFolder, "Logs.txt")
        Dim objClient As New SiteClient
        objClient.Get("/Default.aspx")
        Dim intPassesBefore As Integer = CountPasses(strLogFile)
        ' A pass waits a second, and ProcessDeviceLogs five more.
        Thread.Sleep(7000)

        objClient.Get("/Default.aspx")
        Assert.NotNull(objClient.InputValue("txtKey"))
        Dim arrLines As String() = File.ReadAllLines(strLogFile)
        Assert.Contains(arrLines, Function(strLine) strLine.EndsWith(": Application_Start"))
        Assert.True(CountPasses(strLogFile) > intPassesBefore, "the loop made no pass in 7 seconds")
    End Sub

    ''' <summary>Application_Error: a form value that fails the request validation sends the browser back to the page.</summary>
    <Fact>
    Public Sub RequestValidationError_SendsBackToThePage()
        Dim objClient As New SiteClient
        objClient.Get("/Default.aspx")
        objClient.PostBack("", "txt_LoginName", "<script>alert(1)</script>", "Btn_Ok", "Sign In")
        Assert.Equal("/Default.aspx?app_error=Error", objClient.Url.PathAndQuery)
        Assert.NotNull(objClient.InputValue("txtKey"))
    End Sub

    <Fact>
    Public Sub Transactions_OfAPushDevice_BecomeItsPunches_AndThoseOfAnUnknownDeviceAreDropped()
        Dim strPin As String = UniqueName("t")
        Queue("DeviceTransactionDump", "x_4711_" & objDevice.Value.SerialNumber, strPin & vbTab & "2024-05-06 08:00:00" & vbTab & "0" & vbTab & "1" & vbTab & "0" & vbLf &
              strPin & vbTab & "2024-05-06 17:00:00" & vbTab & "1" & vbTab & "15" & vbTab & "0" & vbLf, "")
        Dim intUnknown As Integer = Queue("DeviceTransactionDump", "x_1_" & UniqueName("NOSUCH"), strPin & vbTab & "2024-05-06 12:00:00" & vbTab & "0" & vbTab & "1" & vbLf, "")

        WaitFor(Function() Punches(strPin, "2024-05-06").Count = 2 AndAlso Count("DeviceTransactionDump", "DeviceTransactionId", intUnknown) = 0)
        Assert.Equal({"08:00:00 in 0 1", "17:00:00 out 1 15"}, Punches(strPin, "2024-05-06"))
        Assert.Equal("4711", Scalar("SELECT TransactionStamp FROM Devices WHERE DeviceId=@Id", objDevice.Value.DeviceId))
    End Sub

    <Fact>
    Public Sub UserUploads_OfAPushDevice_MakeTheEmployee_KeepTheirTemplates_AndGoToTheSlaves()
        Dim strPin As String = UniqueName("u")
        Queue("DeviceUserDump", "x_815_" & objDevice.Value.SerialNumber, "USER PIN=" & strPin & vbTab & "Name=Jo Bloggs" & vbTab & "Pri=0" & vbTab & "Passwd=12" & vbTab & "Card=" & vbTab & "Grp=2" & vbLf &
              "FP PIN=" & strPin & vbTab & "FID=3" & vbTab & "Size=4" & vbTab & "Valid=1" & vbTab & "TMP=ABCD" & vbLf &
              "OPLOG 4" & vbTab & "0" & vbTab & "2024-05-06 08:00:00" & vbTab & "1" & vbLf, "")

        ' The loop stamps the device once it has handled the whole upload.
        WaitFor(Function() CommandsFor(strPin).Count >= 2 AndAlso Scalar("SELECT OPStamp FROM Devices WHERE DeviceId=@Id", objDevice.Value.DeviceId).ToString() = "815")
        Dim intEmployeeId As Integer = CInt(Scalar("SELECT EmployeeId FROM Employees WHERE EmployeeCodeInDevice=@Id", strPin))
        Assert.Equal("Jo Bloggs 12 2", Scalar("SELECT CONCAT(EmployeeName, ' ', EmployeeDevicePassword, ' ', EmployeeDeviceGroup) FROM Employees WHERE EmployeeId=@Id", intEmployeeId))
        Assert.Equal("Fingerprint 3 ABCD 9", Scalar("SELECT CONCAT(BioType, ' ', BioId, ' ', Bio, ' ', BioVersion) FROM EmployeesBio WHERE EmployeeId=@Id", intEmployeeId))
        Assert.Equal(1, Count("DeviceUsers", "EmployeeId", intEmployeeId))
        Assert.Equal("815", Scalar("SELECT OPStamp FROM Devices WHERE DeviceId=@Id", objDevice.Value.DeviceId))
        Assert.Contains(CommandsFor(strPin), Function(strCommand) strCommand.StartsWith("Add User:C:UniqueId:DATA USER PIN=" & strPin & vbTab & "Name=Jo Bloggs" & vbTab & "Pri=0" & vbTab & "Passwd=12"))
        Assert.Contains("Add User Fingerprint:C:UniqueId:DATA FP PIN=" & strPin & vbTab & "FID=3" & vbTab & "Valid=1" & vbTab & "Size=4" & vbTab & "TMP=ABCD" & vbLf, CommandsFor(strPin))
    End Sub

    ''' <summary>
    ''' fdata.aspx queues a device's photo upload; the loop keeps it with its punch, or as a
    ''' blacklisted punch (user "0") when the device did not know the face.
    ''' </summary>
    <Fact>
    Public Sub Fdata_PhotoOfAPunch_IsKeptWithThePunch_AndAnUnknownFaceAsBlacklisted()
        Dim strPin As String = UniqueName("f")
        Dim objError As New ErrorObj
        DeviceManagement.AddDeviceLogs(New DeviceLogs With {.DeviceId = objDevice.Value.DeviceId, .DeviceEmpCode = strPin, .LogDateInString = "2024-05-08 08:00:00", .DeviceDirection = "in"}, objError)
        Assert.Equal("", objError.Message)
        Dim strUnknownAt As String = "2024-05-08 09:" & New Random().Next(0, 60).ToString("00") & ":" & New Random().Next(0, 60).ToString("00")

        Assert.Equal("OK" & vbCr, DeviceEndpointTests.Device("POST", "/fdata.aspx?SN=" & objDevice.Value.SerialNumber & "&PhotoStamp=6001", "PIN=20240508080000-" & strPin & ".jpg" & vbLf & "SN=x" & vbLf & "size=4" & vbLf & "CMD=uploadphoto" & vbNullChar & "JPG1"))
        Assert.Equal("OK" & vbCr, DeviceEndpointTests.Device("POST", "/fdata.aspx?SN=" & objDevice.Value.SerialNumber & "&PhotoStamp=6002", "PIN=" & CDate(strUnknownAt).ToString("yyyyMMddHHmmss") & ".jpg" & vbLf & "SN=x" & vbLf & "size=4" & vbLf & "CMD=uploadphoto" & vbNullChar & "JPG2"))

        WaitFor(Function() Scalar("SELECT PhotoStamp FROM Devices WHERE DeviceId=@Id", objDevice.Value.DeviceId).ToString() = "6002")
        Assert.Equal("JPG1", Scalar("SELECT CAST(EmployeeImage AS CHAR) FROM DeviceLogs_5_2024 WHERE UserId=@Id", strPin))
        Assert.Equal("0 JPG2", Scalar("SELECT CONCAT(UserId, ' ', CAST(EmployeeImage AS CHAR)) FROM DeviceLogs_5_2024 WHERE DeviceId=" & objDevice.Value.DeviceId & " AND LogDate=@Id", CDate(strUnknownAt)))
    End Sub

    <Fact>
    Public Sub FaceDeviceTransactions_BecomePunches_WithTheirVerificationMode()
        Dim strPin As String = UniqueName("m")
        Queue("DeviceTransactionDump", "x_" & objDevice.Value.SerialNumber & "_1", "[{""UserCode"":""" & strPin & """,""Direction"":""Check Out"",""VerificationMode"":""1"",""PunchDate"":""2024-05-07 18:05:00""}," &
              "{""UserCode"":""" & strPin & """,""Direction"":""illegal"",""VerificationMode"":""0"",""PunchDate"":""2024-05-07 18:06:00""}," &
              "{""UserCode"":""" & strPin & """,""Direction"":""In"",""VerificationMode"":""2"",""PunchDate"":""2024-05-07 08:55:00""}]", "MUAI")

        WaitFor(Function() Punches(strPin, "2024-05-07").Count > 0)
        Assert.Equal({"08:55:00 in 0 4", "18:05:00 out 1 18"}, Punches(strPin, "2024-05-07"))
    End Sub

    ''' <summary>DeviceUsersPost.aspx queues a face device's user list; the loop makes the employees and sends them to the slaves.</summary>
    <Fact>
    Public Sub DeviceUsersPost_UsersOfAFaceDevice_BecomeEmployees_AndGoToTheSlaves()
        Dim strPin As String = UniqueName("d")
        Dim strUsers As String = "[{""UserCode"":""" & CommonFunctions.Base64Encode(strPin) & """,""UserName"":""" & CommonFunctions.Base64Encode("Ann Face") & """,""CardNumber"":""5551"",""UserPhotoBase64string"":""UEhPVE8=""}]"
        Assert.Equal("{""Status"":""1""}", DeviceEndpointTests.Device("POST", "/DeviceUsersPost.aspx?DeviceCode=" & objDevice.Value.SerialNumber, strUsers))
        Assert.Equal("{""Status"":""0""}", DeviceEndpointTests.Device("POST", "/DeviceUsersPost.aspx?DeviceCode=" & objDevice.Value.SerialNumber, "[]"))

        WaitFor(Function() CommandsFor(CommonFunctions.Base64Encode(strPin)).Count > 0)
        Dim intEmployeeId As Integer = CInt(Scalar("SELECT EmployeeId FROM Employees WHERE EmployeeCodeInDevice=@Id", strPin))
        Assert.Equal("Ann Face 5551", Scalar("SELECT CONCAT(EmployeeName, ' ', EmployeeRFIDNumber) FROM Employees WHERE EmployeeId=@Id", intEmployeeId))
        Assert.Equal(1, Count("DeviceUsers", "EmployeeId", intEmployeeId))
        Assert.Equal("UEhPVE8=", Encryption64.Decrypt(Scalar("SELECT Bio FROM EmployeesBio WHERE BioType='Face' AND BioId=121 AND EmployeeId=@Id", intEmployeeId).ToString(), "YOUR_ENCRYPTION_KEY"))
        Assert.Contains("ADDUSER:" & CommonFunctions.Base64Encode(strPin) & ";" & CommonFunctions.Base64Encode("Ann Face") & ";5551;0;UEhPVE8=;;" & CommonFunctions.Base64Encode("2000-01-01 00:01:01") & ";" & CommonFunctions.Base64Encode("2035-01-01 00:01:01") & ";;",
                        CommandsFor(CommonFunctions.Base64Encode(strPin)))
    End Sub

    ''' <summary>
    ''' Each pass copies the last 31 days' punches not yet copied, with their photos, into the
    ''' parallel database (here a second database on the same server), and marks them copied.
    ''' </summary>
    <Fact>
    Public Sub ParallelDatabase_GetsThePunchesWithTheirPhotos()
        Dim strPin As String = UniqueName("p")
        Dim strDatabase As String = DatabaseConnection.DBName & "_parallel"
        DatabaseConnection.ExecuteNonQuery("CREATE DATABASE IF NOT EXISTS " & strDatabase)
        DatabaseConnection.ExecuteNonQuery("CREATE TABLE IF NOT EXISTS " & strDatabase & ".Punches (EmpCode VARCHAR(50), PunchTime VARCHAR(30), Dir VARCHAR(5), Photo LONGBLOB)")
        Dim dtPunch As Date = Now.AddDays(-1).Date.AddHours(9)
        Dim objError As New ErrorObj
        DeviceManagement.AddDeviceLogs(New DeviceLogs With {.DeviceId = objDevice.Value.DeviceId, .DeviceEmpCode = strPin, .LogDateInString = dtPunch.ToString("yyyy-MM-dd HH:mm:ss"), .DeviceDirection = "out", .PunchDirectionId = 1}, objError)
        DeviceManagement.AddDeviceLogs(New DeviceLogs With {.DeviceId = objDevice.Value.DeviceId, .DeviceEmpCode = strPin, .LogDateInString = dtPunch.AddHours(1).ToString("yyyy-MM-dd HH:mm:ss"), .DeviceDirection = "in"}, objError)
        Assert.Equal("", objError.Message)
        DatabaseConnection.ExecuteNonQuery("UPDATE " & DeviceManagement.DeviceLogTable(dtPunch) & " SET EmployeeImage='JPG' WHERE UserId=@Id AND LogDate=@LogDate", "@Id", strPin, "@LogDate", dtPunch)

        Dim dictSettings As Dictionary(Of String, String) = DatabaseConnection.ReadSettings(SettingsFile)
        DatabaseConnection.ExecuteNonQuery("REPLACE INTO ParallelDatabaseDetails (ParallelDatabaseDetailsId, IsParallelDatabaseDowload, DatabaseType, ServerName, Port, DatabaseName, DatabaseUserName, DatabasePassword, TableName, " &
            "EmployeeCodeInDevice, LogDateTime, LogDateTimeFormat, Direction, InValue, OutValue, AttPhoto) VALUES (1, 1, 'My Sql', '127.0.0.1', @Port, @Database, @User, @Password, 'Punches', 'EmpCode', 'PunchTime', 'dd/MM/yyyy HH:mm', 'Dir', 'I', 'O', 'Photo')",
            "@Port", dictSettings("Server").Split(","c)(1), "@Database", strDatabase, "@User", dictSettings("UserName"), "@Password", Encryption64.Encrypt(dictSettings("Password"), "ENCRYPTION_KEY"))
        Try
            WaitFor(Function() Count(strDatabase & ".Punches", "EmpCode", strPin) > 0)
        Finally
            DatabaseConnection.ExecuteNonQuery("UPDATE ParallelDatabaseDetails SET IsParallelDatabaseDowload=0")
        End Try
        Assert.Equal(dtPunch.ToString("dd/MM/yyyy HH:mm") & " O JPG", Scalar("SELECT CONCAT(PunchTime, ' ', Dir, ' ', CAST(Photo AS CHAR)) FROM " & strDatabase & ".Punches WHERE EmpCode=@Id", strPin))
        Assert.Equal("1", Scalar("SELECT C6 FROM " & DeviceManagement.DeviceLogTable(dtPunch) & " WHERE UserId=@Id AND LogDate='" & dtPunch.ToString("yyyy-MM-dd HH:mm:ss") & "'", strPin))
        Assert.Equal("", Scalar("SELECT C6 FROM " & DeviceManagement.DeviceLogTable(dtPunch) & " WHERE UserId=@Id AND LogDate='" & dtPunch.AddHours(1).ToString("yyyy-MM-dd HH:mm:ss") & "'", strPin))
    End Sub

    ''' <summary>The export due since the day after its last run sends a file a day, laid out as set, to the FTP server the settings name.</summary>
    <Fact>
    Public Sub ScheduledExport_SendsEachDaysPunchesToTheFtpServer_InTheSetLayout()
        Dim strPin As String = UniqueName("x")
        Dim dtDay As Date = Today.AddDays(-1)
        Punch(objDevice.Value.DeviceId, strPin, dtDay.AddHours(8.5), "in")
        Punch(objDevice.Value.DeviceId, strPin, dtDay.AddHours(17), "out")
        Using objFtp As Listener = Listener.Ftp()
            Dim strStored As String = Export("FTP", "127.0.0.1", objFtp.Port, "Custom", objFtp).First(Function(strFile) strFile.StartsWith("STOR /att/ATT" & dtDay.ToString("yyyyMMdd") & ".txt" & vbLf))
            Assert.Contains(strPin & "," & dtDay.ToString("yyyy-MM-dd") & " 08:30,I" & Environment.NewLine, strStored)
            Assert.Contains(strPin & "," & dtDay.ToString("yyyy-MM-dd") & " 17:00,O" & Environment.NewLine, strStored)
        End Using
        Assert.Equal(Today, CDate(Scalar("SELECT LastRunTime FROM FTPFormatSettings WHERE FTPFormatSettingsId=@Id", 1)).Date)
    End Sub

    ''' <summary>Without the custom layout only today's punches go, as fixed records, and WebDav takes them with a PUT.</summary>
    <Fact>
    Public Sub ScheduledExport_InTheFixedLayout_PutsTodaysPunchesOnTheWebDavServer()
        Dim strPin As String = UniqueName("").Substring(0, 7)
        Dim dtAt As Date = Today.AddSeconds(New Random().Next(0, 3600))
        Punch(999000 + New Random().Next(0, 999), strPin, dtAt, "in")
        Using objHttp As Listener = Listener.Http()
            Dim strPut As String = Export("WebDav", "http://127.0.0.1", objHttp.Port, "", objHttp)(0)
            Assert.StartsWith("PUT /att/MUMBAI_" & Today.ToString("ddMMyyyy") & ".csv" & vbLf, strPut)
            Assert.Matches("P10" & dtAt.ToString("yyyyMMddHHmmss") & "\d{14}0" & strPin & "0" & strPin, strPut)
        End Using
    End Sub

    <Fact>
    Public Sub AbsenteeSms_AfterTheAttendanceIsCalculated_TextsEachAbsentDayThroughTheGateway()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("a"), "pass")
        DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET ContactNo='5550001' WHERE EmployeeId=@Id", "@Id", objEmployee.EmployeeId)
        Using objGateway As Listener = Listener.Http()
            Dim objError As New ErrorObj
            SMSManagement.UpdateSMSDetails(New SMSDetails With {.SMSURL = "http://127.0.0.1:" & objGateway.Port & "/send?to=1717171717&text=$$SMSTextMessage$$", .SMSForAbsentees = True,
                .AbsentBeginTime = "00:00", .AbsentEndTime = "23:59", .AbsentTextFormat = "<<<EmployeeName>>> absent <<<LogDate>>>", .LastRunDate = Today.AddDays(-8)}, objError)
            Assert.Equal("", objError.Message)
            Try
                WaitFor(Function() objGateway.Received.Count > 0 AndAlso CDate(Scalar("SELECT LastRunDate FROM SMSSettings WHERE SMSSettingsId=@Id", 1)) = Today)
            Finally
                DatabaseConnection.ExecuteNonQuery("UPDATE SMSSettings SET SMSForAbsentees=0")
            End Try
            Dim arrAbsentDays As String() = DatabaseConnection.GetDataTable("SELECT AttendanceDate FROM AttendanceLogs WHERE EmployeeId=@Id AND Absent>0 ORDER BY AttendanceDate", "@Id", objEmployee.EmployeeId).Rows.Cast(Of DataRow)().Select(Function(drRow) CDate(drRow(0)).ToString("yyyy-MM-dd")).ToArray()
            Assert.NotEmpty(arrAbsentDays)
            Assert.Equal(arrAbsentDays.Select(Function(strDay) "GET /send?to=5550001&text=" & Uri.EscapeUriString(objEmployee.EmployeeName & " absent " & strDay) & vbLf).ToArray(),
                         objGateway.Received.Where(Function(strRequest) strRequest.Contains(Uri.EscapeUriString(objEmployee.EmployeeName))).Distinct().ToArray())
        End Using
    End Sub

#Region "Helpers"

    ''' <summary>
    ''' Sets the scheduled export due (last run yesterday, daily at midnight) to the server, with a
    ''' file of the device code, the punch time and the in/out label, comma separated; what the
    ''' server received once the export ran. The export is switched off again.
    ''' </summary>
    Private Shared Function Export(ByVal strType As String, ByVal strHost As String, ByVal intPort As Integer, ByVal strReportType As String, ByVal objServer As Listener) As List(Of String)
        DatabaseConnection.ExecuteNonQuery("REPLACE INTO FTPFormatSettings (FTPFormatSettingsId, EnableFTPSettings, SettingsType, HostName, Port, Directory, UserName, UserPassword, DailyRunTime, LastRunTime, FTPReportType, " &
            "FileName, PrefixFileName, FileExtenstion, FieldSeperator, Field_1_Name, Field_2_Name, Field_2_Format, Field_3_Name, Field_3_Format, Out_Dir_txtbox_Value) " &
            "VALUES (1, '1', @Type, @Host, @Port, 'att', 'user', 'secret', '1900-01-01 00:00', @LastRun, @ReportType, 'yyyyMMdd', 'ATT', 'txt', 'Comma', 'Employee Device Code', 'Punch Date Time', 'yyyy-MM-dd HH:mm', 'Direction', 'I', 'O')",
            "@Type", strType, "@Host", strHost, "@Port", intPort.ToString(), "@LastRun", Today.AddDays(-2).ToString("yyyy-MM-dd HH:mm"), "@ReportType", strReportType)
        Try
            WaitFor(Function() CDate(Scalar("SELECT LastRunTime FROM FTPFormatSettings WHERE FTPFormatSettingsId=@Id", 1)).Date = Today)
        Finally
            DatabaseConnection.ExecuteNonQuery("UPDATE FTPFormatSettings SET EnableFTPSettings='0'")
        End Try
        Return objServer.WaitFor()
    End Function

    Private Shared Sub Punch(ByVal intDeviceId As Integer, ByVal strPin As String, ByVal dtAt As Date, ByVal strDirection As String)
        Dim objError As New ErrorObj
        DeviceManagement.AddDeviceLogs(New DeviceLogs With {.DeviceId = intDeviceId, .DeviceEmpCode = strPin, .LogDateInString = dtAt.ToString("yyyy-MM-dd HH:mm:ss"), .DeviceDirection = strDirection}, objError)
        Assert.Equal("", objError.Message)
    End Sub

    Private Shared Function CountPasses(ByVal strLogFile As String) As Integer
        Return File.ReadAllLines(strLogFile).Count(Function(strLine) strLine.EndsWith(": ParalellDBServiceCallback1"))
    End Function

    Private Shared Function MakeMasterDevice() As Device
        Dim objNew As New Device With {.DeviceSName = UniqueName("Hall"), .DeviceFName = UniqueName("Hall "), .SerialNumber = UniqueName("SN")}
        Dim objError As New ErrorObj
        Dim intDeviceId As Integer
        DeviceManagement.AddDevice(intDeviceId, objNew, objError)
        Assert.Equal("", objError.Message)
        DatabaseConnection.ExecuteNonQuery("UPDATE Devices SET MasterId=1 WHERE DeviceId=@Id", "@Id", intDeviceId)
        DatabaseConnection.ExecuteNonQuery("INSERT INTO SlaveDevices (MasterDeviceId, SlaveDeviceId) VALUES (@Id, @Id)", "@Id", intDeviceId)
        Return objNew
    End Function

    ''' <summary>An upload put in the loop's queue as the device's request puts it; its id.</summary>
    Private Shared Function Queue(ByVal strTable As String, ByVal strName As String, ByVal strData As String, ByVal strDeviceType As String) As Integer
        Dim strPrefix As String = If(strTable = "DeviceUserDump", "DeviceUser", "DeviceTransaction")
        Return DatabaseConnection.ExecuteInsert("INSERT INTO " & strTable & " (" & strPrefix & "Name, " & strPrefix & "Data, DeviceType) VALUES (@Name, @Data, @DeviceType)", "@Name", strName, "@Data", strData, "@DeviceType", strDeviceType)
    End Function

    ''' <summary>Waits for the loop's passes (one takes some six seconds) until the condition holds.</summary>
    Private Shared Sub WaitFor(ByVal fnCondition As Func(Of Boolean))
        Dim dtUntil As Date = Now.AddSeconds(40)
        While Not fnCondition()
            Assert.True(Now < dtUntil, "the loop did not import the upload in 40 seconds")
            Thread.Sleep(500)
        End While
    End Sub

    Private Shared Function Scalar(ByVal strSql As String, ByVal objId As Object) As Object
        Return DatabaseConnection.ExecuteScalar(strSql, "@Id", objId)
    End Function

    Private Shared Function Count(ByVal strTable As String, ByVal strColumn As String, ByVal objValue As Object) As Integer
        Return CInt(Scalar("SELECT COUNT(*) FROM " & strTable & " WHERE " & strColumn & "=@Id", objValue))
    End Function

    ''' <summary>A user's punches of a day: "time direction punch-direction verify-mode".</summary>
    Private Shared Function Punches(ByVal strPin As String, ByVal strDate As String) As List(Of String)
        Return DatabaseConnection.GetDataTable("SELECT CONCAT(TIME(LogDate), ' ', Direction, ' ', C4, ' ', C5) FROM " & DeviceManagement.DeviceLogTable(CDate(strDate)) & " WHERE UserId=@Pin AND DATE(LogDate)=@Date ORDER BY LogDate",
            "@Pin", strPin, "@Date", CDate(strDate)).Rows.Cast(Of DataRow)().Select(Function(drRow) drRow(0).ToString()).ToList()
    End Function

    ''' <summary>The commands queued for the device (its own slave) that name the user: "type:text".</summary>
    Private Shared Function CommandsFor(ByVal strUser As String) As List(Of String)
        Return DatabaseConnection.GetDataTable("SELECT CONCAT(Type, ':', DeviceCommand) FROM DeviceCommands WHERE SerialNumber=@SerialNumber AND INSTR(DeviceCommand, @User) > 0 ORDER BY DeviceCommandId",
            "@SerialNumber", objDevice.Value.SerialNumber, "@User", strUser).Rows.Cast(Of DataRow)().Select(Function(drRow) drRow(0).ToString()).ToList()
    End Function

#End Region

End Class
