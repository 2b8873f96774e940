Imports System.Text.RegularExpressions
Imports System.Threading
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Utilities

''' <summary>
''' The attendance recalculation (004 Reports/Recalculate.aspx): a background thread calculates the
''' chosen companies' and departments' days again, the page's timer shows its progress, and the days
''' go to the parallel database when one is set (here a second database on the same server).
''' </summary>
Public Class RecalculateTests

    <Fact>
    Public Sub Open_CoversTheLastMonth_WithEveryDepartmentSelected()
        MakeDepartment(UniqueName("rc"))
        Dim objClient As SiteClient = OpenRecalculate()

        Assert.Equal({CStr(Today.AddMonths(-1).Day), CStr(Today.AddMonths(-1).Month), CStr(Today.Day), CStr(Today.Month)},
                     {SelectedOption(objClient, "Drp_FromDateDD"), SelectedOption(objClient, "Drp_FromDateMM"), SelectedOption(objClient, "Drp_ToDateDD"), SelectedOption(objClient, "Drp_ToDateMM")})
        Dim strDepartments As String = Regex.Match(objClient.Html, "<select[^>]*id=""Lst_Department"".*?</select>", RegexOptions.Singleline).Value
        Assert.Contains("<option selected=""selected""", strDepartments)
        Assert.DoesNotContain("<option value=", strDepartments)
    End Sub

    <Fact>
    Public Sub Calculate_CalculatesThePunchesInTheBackground_AndSaysWhenDone()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("rc"), "pass")
        Punch(objEmployee.DeviceCode, #3/7/2024 9:00:00 AM#)
        Punch(objEmployee.DeviceCode, #3/7/2024 5:00:00 PM#)

        Dim objClient As SiteClient = OpenRecalculate()
        Recalculate(objClient, #3/7/2024#)

        Assert.Equal("Present", DatabaseConnection.ExecuteScalar("SELECT Status FROM AttendanceLogs WHERE EmployeeId=@Id AND AttendanceDate='2024-03-07'", "@Id", objEmployee.EmployeeId))
    End Sub

    ''' <summary>Each day calculated goes to the parallel database's table in the columns and formats set (the date as yyyy-MM-dd when no format is), in place of the one it had.</summary>
    <Theory>
    <InlineData("yyyy-MM-dd")>
    <InlineData("")>
    Public Sub Calculate_CopiesTheDaysIntoTheParallelDatabase_OnceEach(ByVal strDateFormat As String)
        Dim objEmployee As Employee = MakeEmployee(UniqueName("rc"), "pass")
        Punch(objEmployee.DeviceCode, #3/8/2024 9:00:00 AM#)
        Punch(objEmployee.DeviceCode, #3/8/2024 5:30:00 PM#)
        Dim strDatabase As String = DatabaseConnection.DBName & "_parallel"
        DatabaseConnection.ExecuteNonQuery("CREATE DATABASE IF NOT EXISTS " & strDatabase)
        DatabaseConnection.ExecuteNonQuery("CREATE TABLE IF NOT EXISTS " & strDatabase & ".AttLogs (EmpCode VARCHAR(50), AttDate DATE, InAt VARCHAR(10), OutAt VARCHAR(10), DayStatus VARCHAR(50))")
        Dim dictSettings As Dictionary(Of String, String) = DatabaseConnection.ReadSettings(SettingsFile)
        DatabaseConnection.ExecuteNonQuery("REPLACE INTO ParallelAttLogExportDetails (ParallelAttLogExportDetailsId, IsParallelDatabaseDowload, DatabaseType, ServerName, Port, DatabaseName, DatabaseUserName, DatabasePassword, TableName, " &
            "EmployeeCode, AttendanceDate, AttendanceDateFormat, InTime, InTimeFormat, outTime, Status) VALUES (1, 1, 'My Sql', '127.0.0.1', @Port, @Database, @User, @Password, 'AttLogs', 'EmpCode', 'AttDate', @Format, 'InAt', 'HH:mm', 'OutAt', 'DayStatus')",
            "@Format", strDateFormat, "@Port", dictSettings("Server").Split(","c)(1), "@Database", strDatabase, "@User", dictSettings("UserName"), "@Password", Encryption64.Encrypt(dictSettings("Password"), "ENCRYPTION_KEY"))
        Try
            For nRun As Integer = 1 To 2
                Recalculate(OpenRecalculate(), #3/8/2024#)
            Next
        Finally
            DatabaseConnection.ExecuteNonQuery("UPDATE ParallelAttLogExportDetails SET IsParallelDatabaseDowload=0")
        End Try

        Assert.Equal("2024-03-08 09:00 17:30:00 Present|", String.Concat(DatabaseConnection.GetDataTable("SELECT CONCAT(AttDate, ' ', InAt, ' ', OutAt, ' ', DayStatus) FROM " & strDatabase & ".AttLogs WHERE EmpCode=@Code", "@Code", objEmployee.EmployeeCode).Rows.Cast(Of System.Data.DataRow)().Select(Function(dr) dr(0).ToString() & "|")))
    End Sub

    <Fact>
    Public Sub Calculate_WithBadDates_SaysSo()
        Dim objClient As SiteClient = OpenRecalculate()

        objClient.PostBack("", "Drp_FromDateDD", "31", "Drp_FromDateMM", "2", "btn_Calculate", "Recalculate")
        Assert.Equal("Error:Invalid From Date.", objClient.Text("lblStatus"))

        ' As the browser sends it: the button is in the window's update panel.
        objClient.AsyncPostBack("ScriptManager2", "UpdatePanel1|btn_Calculate", "Drp_FromDateDD", "1", "Drp_FromDateMM", "1", "Drp_FromDateYYYY", CStr(Today.Year + 1), "btn_Calculate", "Recalculate")
        Assert.Equal("Error:To Date  must be Greater than From Date.", objClient.Text("lblStatus"))
    End Sub

    ''' <summary>The administrator opens the page from the main frame's menu.</summary>
    Private Shared Function OpenRecalculate() As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Reports/Recalculate.aspx")
        Assert.EndsWith("/Reports/Recalculate.aspx", objClient.Url.AbsolutePath)
        Return objClient
    End Function

    ''' <summary>Recalculates every company's and department's day, then lets the page's timer tick until it says the calculation is done.</summary>
    Private Shared Sub Recalculate(ByVal objClient As SiteClient, ByVal dtDay As Date)
        objClient.PostBack("", "Drp_FromDateDD", CStr(dtDay.Day), "Drp_FromDateMM", CStr(dtDay.Month), "Drp_FromDateYYYY", CStr(dtDay.Year),
            "Drp_ToDateDD", CStr(dtDay.Day), "Drp_ToDateMM", CStr(dtDay.Month), "Drp_ToDateYYYY", CStr(dtDay.Year),
            "Company", "rdo_SelectAllCompany", "Department", "rdo_SelectAllDepartment", "btn_Calculate", "Recalculate")
        Assert.Equal("", objClient.Text("lblStatus"))
        For nTick As Integer = 1 To 60
            Thread.Sleep(1000)
            objClient.PostBack("ProcessTimer")
            If objClient.Text("lblStatus") <> "" AndAlso Not objClient.Text("lblStatus").StartsWith("Calculating attendance ") AndAlso objClient.Text("lblStatus") <> "Process started.." Then
                Exit For
            End If
        Next
        Assert.Equal("Attendance Calculated Successfully", objClient.Text("lblStatus"))
    End Sub

End Class
