Imports System.Data
Imports System.Text
Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities

''' <summary>
''' The punch utilities (007): the import of a device's .dat file, plain or encrypted
''' (Utilities/ImportLogs.aspx), the export to the parallel database with its progress
''' (Utilities/ManuallyExportToParallelDB.aspx; here a second database on the same server), and
''' the export page that has no handler (Utilities/ExportLogs.aspx).
''' </summary>
Public Class LogImportExportTests

#Region "Import"

    ''' <summary>Each line (code, time, status 0 in / else out, verify mode, ..., work code) becomes a punch of the chosen device; an unknown code becomes an employee.</summary>
    <Fact>
    Public Sub ImportLogs_AddsEachLineAsAPunchOfTheDevice()
        Dim strPin As String = UniqueName("i")
        Dim dtIn As Date = Today.AddDays(-2).AddHours(9)
        Dim objClient As SiteClient = OpenPage("/Utilities/ImportLogs.aspx")

        Import(objClient, "plain.dat", Encoding.ASCII.GetBytes(DatLine(strPin, dtIn, 0, 1, "0") & vbCrLf & DatLine(strPin, dtIn.AddHours(9), 1, 15, "3") & vbCrLf))

        Assert.Equal("Total 2 Logs Imported Successfully.", objClient.Text("lbl_Error"))
        Assert.Equal({"in 1 0", "out 15 3"}, Punches(strPin, dtIn))
        Assert.Equal(1, CInt(DatabaseConnection.ExecuteScalar("SELECT COUNT(*) FROM Employees WHERE EmployeeCodeInDevice=@Pin", "@Pin", strPin)))
    End Sub

    ''' <summary>A file of one line that isn't a punch is read as the device encrypts it: each byte in two, its high and low half added to 120 and 122.</summary>
    <Fact>
    Public Sub ImportLogs_ReadsAnEncryptedFile()
        Dim strPin As String = UniqueName("e")
        Dim dtIn As Date = Today.AddDays(-3).AddHours(8.5)
        Dim arrPlain As Byte() = Encoding.ASCII.GetBytes(DatLine(strPin, dtIn, 0, 1, "0") & vbCrLf)
        Dim objClient As SiteClient = OpenPage("/Utilities/ImportLogs.aspx")

        Import(objClient, "secret.dat", arrPlain.SelectMany(Function(b) {CByte((b >> 4) + 120), CByte((b And 15) + 122)}).ToArray())

        Assert.Equal("Total 1 Logs Imported Successfully.", objClient.Text("lbl_Error"))
        Assert.Equal({"in 1 0"}, Punches(strPin, dtIn))
    End Sub

#End Region

#Region "Parallel database"

    ''' <summary>The punches of the days chosen go to the parallel database in the columns its settings name, marked copied; the timer shows the progress to the end.</summary>
    <Fact>
    Public Sub ExportToParallelDatabase_CopiesThePunchesOfTheDays()
        Dim strPin As String = UniqueName("m")
        Dim dtPunch As Date = Today.AddDays(-40).AddHours(7.25)
        Punch(strPin, dtPunch, TestDevice().DeviceId)
        Dim strDatabase As String = DatabaseConnection.DBName & "_parallel"
        DatabaseConnection.ExecuteNonQuery("CREATE DATABASE IF NOT EXISTS " & strDatabase)
        DatabaseConnection.ExecuteNonQuery("CREATE TABLE IF NOT EXISTS " & strDatabase & ".ManualPunches (EmpCode VARCHAR(50), PunchTime VARCHAR(30), Dir VARCHAR(5))")
        Dim dictSettings As Dictionary(Of String, String) = DatabaseConnection.ReadSettings(SettingsFile)
        DatabaseConnection.ExecuteNonQuery("REPLACE INTO ParallelDatabaseDetails (ParallelDatabaseDetailsId, IsParallelDatabaseDowload, DatabaseType, ServerName, Port, DatabaseName, DatabaseUserName, DatabasePassword, TableName, " &
            "EmployeeCodeInDevice, LogDateTime, LogDateTimeFormat, Direction, InValue, OutValue) VALUES (1, 1, 'My Sql', '127.0.0.1', @Port, @Database, @User, @Password, 'ManualPunches', 'EmpCode', 'PunchTime', 'yyyyMMddHHmm', 'Dir', 'I', 'O')",
            "@Port", dictSettings("Server").Split(","c)(1), "@Database", strDatabase, "@User", dictSettings("UserName"), "@Password", Encryption64.Encrypt(dictSettings("Password"), "ENCRYPTION_KEY"))
        Try
            Dim objClient As SiteClient = OpenPage("/Utilities/ManuallyExportToParallelDB.aspx")
            Export(objClient, dtPunch, dtPunch)
            For nTick As Integer = 1 To 20
                If objClient.Text("lblStatus") = "Exported Successfully" Then Exit For
                Threading.Thread.Sleep(1000)
                objClient.PostBack("ProcessTimer")
            Next
            Assert.Equal("Exported Successfully", objClient.Text("lblStatus"))
        Finally
            DatabaseConnection.ExecuteNonQuery("UPDATE ParallelDatabaseDetails SET IsParallelDatabaseDowload=0")
        End Try
        Assert.Equal(dtPunch.ToString("yyyyMMddHHmm") & " I", DatabaseConnection.ExecuteScalar("SELECT CONCAT(PunchTime, ' ', Dir) FROM " & strDatabase & ".ManualPunches WHERE EmpCode=@Pin", "@Pin", strPin))
        Assert.Equal("1", DatabaseConnection.ExecuteScalar("SELECT C6 FROM " & DeviceManagement.DeviceLogTable(dtPunch) & " WHERE UserId=@Pin", "@Pin", strPin))
    End Sub

    ''' <summary>Days without punches end the export with that message, not with a success.</summary>
    <Fact>
    Public Sub ExportToParallelDatabase_OfDaysWithoutPunches_SaysSo()
        Dim dtDay As Date = Today.AddDays(-200)
        Dim objClient As SiteClient = OpenPage("/Utilities/ManuallyExportToParallelDB.aspx")
        Export(objClient, dtDay, dtDay)
        For nTick As Integer = 1 To 10
            If objClient.Text("lblStatus") = "Error:No Logs Found" Then Exit For
            Threading.Thread.Sleep(1000)
            objClient.PostBack("ProcessTimer")
        Next
        Assert.Equal("Error:No Logs Found", objClient.Text("lblStatus"))
    End Sub

    ''' <summary>The days must run forwards, 31 of them at most.</summary>
    <Fact>
    Public Sub ExportToParallelDatabase_RefusesARangeBackwardsOrOfMoreThan31Days()
        Dim objClient As SiteClient = OpenPage("/Utilities/ManuallyExportToParallelDB.aspx")

        Export(objClient, Today, Today.AddDays(-1))
        Assert.Equal("Error:To Date  must be Greater than From Date.", objClient.Text("lblStatus"))
        Export(objClient, Today.AddDays(-31), Today)
        Assert.Equal("Error:Export can be processed only for a max of 31 days.", objClient.Text("lblStatus"))
    End Sub

#End Region

    ''' <summary>The page's Save button has no handler: it posts back, and nothing is exported.</summary>
    <Fact>
    Public Sub ExportLogs_SaveDoesNothing()
        Dim objClient As SiteClient = OpenPage("/Utilities/ExportLogs.aspx")
        Assert.Equal(Today.ToString("yyyy"), SelectedOption(objClient, "drp_ToDateyear"))

        objClient.PostBack("", "chk_ClearLogs", "on", "Btn_Save", "Export")

        Assert.Equal("text/html", objClient.ContentType)
        Assert.Equal("", objClient.Text("Lbl_Error"))
    End Sub

    Private Function OpenPage(ByVal strPath As String) As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get(strPath)
        Assert.Equal(strPath, objClient.Url.AbsolutePath)
        Return objClient
    End Function

    Private Shared Function DatLine(ByVal strPin As String, ByVal dtWhen As Date, ByVal intStatus As Integer, ByVal intVerifyMode As Integer, ByVal strWorkCode As String) As String
        Return String.Join(vbTab, {strPin, dtWhen.ToString("yyyy-MM-dd HH:mm:ss"), CStr(intStatus), CStr(intVerifyMode), "0", strWorkCode})
    End Function

    Private Shared Sub Import(ByVal objClient As SiteClient, ByVal strFileName As String, ByVal arrFile As Byte())
        objClient.PostBackFile("fleup_Employee", strFileName, arrFile, "", "drp_DeviceName", CStr(TestDevice().DeviceId), "btn_OK", "Import")
    End Sub

    ''' <summary>The pin's punches of the shared device in dtDay's month: "direction verify-mode work-code", by time.</summary>
    Private Shared Function Punches(ByVal strPin As String, ByVal dtDay As Date) As String()
        Return DatabaseConnection.GetDataTable("SELECT CONCAT(Direction, ' ', C5, ' ', WorkCode) FROM " & DeviceManagement.DeviceLogTable(dtDay) & " WHERE UserId=@Pin AND DeviceId=@DeviceId ORDER BY LogDate",
            "@Pin", strPin, "@DeviceId", TestDevice().DeviceId).Rows.Cast(Of DataRow)().Select(Function(drPunch) drPunch(0).ToString()).ToArray()
    End Function

    Private Shared Sub Export(ByVal objClient As SiteClient, ByVal dtFrom As Date, ByVal dtTo As Date)
        objClient.PostBack("", "Drp_FromDateDD", CStr(dtFrom.Day), "Drp_FromDateMM", CStr(dtFrom.Month), "Drp_FromDateYYYY", CStr(dtFrom.Year),
                           "Drp_ToDateDD", CStr(dtTo.Day), "Drp_ToDateMM", CStr(dtTo.Month), "Drp_ToDateYYYY", CStr(dtTo.Year), "btn_Export", "Export")
    End Sub

End Class
