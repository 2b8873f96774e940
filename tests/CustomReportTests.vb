Imports System.Text
Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Data.Master

''' <summary>
''' The custom exports (004 Reports/CustomReport.aspx, Id=1 attendance logs, Id=2 device logs): the
''' columns chosen (the page's script posts them in hidden fields) are saved and exported as CSV.
''' </summary>
Public Class CustomReportTests

    <Fact>
    Public Sub SaveFormat_KeepsTheChosenColumns_WhichTheExportOpensWith()
        Dim objClient As SiteClient = OpenReport(2)
        Assert.Contains("<b>Device Logs</b>", objClient.Html)

        objClient.PostBack("", "Hdn_ExportName", "Device Name,Employee Code,", "Hdn_ExportValueName", "DeviceSName,EmployeeCode,",
            "Hdn_SourceExportName", "Employee Name,", "Hdn_SourceExportValueName", "EmployeeName,", "btn_SaveFormat", "Save Format")
        Assert.Equal("Format Saved Successfully.", objClient.Text("lblStatus"))

        objClient = OpenReport(2)
        Assert.Equal({"DeviceSName:Device Name", "EmployeeCode:Employee Code"}, Options(objClient, "lst_exportToCsv"))
        Assert.Equal(9, Options(objClient, "lst_AvailableField").Length)
        Assert.Contains("EmployeeCodeInDevice:Employee Code In Device", Options(objClient, "lst_AvailableField"))
    End Sub

    <Fact>
    Public Sub Export_AttendanceLogs_WritesTheChosenColumnsOfTheDays()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("cr"), "pass")
        MakeAttendanceLog(objEmployee.EmployeeId, #3/5/2024#, "09:00", "18:00")
        Dim objClient As SiteClient = OpenReport(1)
        Assert.Equal(28, Options(objClient, "lst_AvailableField").Length + Options(objClient, "lst_exportToCsv").Length)

        objClient.PostBack("", Fields("Employee Code,AttendanceDate,InTime,OutTime,Status,In DateTime,", "EmployeeCode,AttendanceDate,InTime,OutTime,Status,InDateTime,", "btn_GenerateReport", "Export"))

        Assert.Equal("application/vnd.ms-excel", objClient.ContentType)
        Dim arrLines As String() = Encoding.UTF8.GetString(objClient.Content).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal("Employee Code,AttendanceDate,InTime,OutTime,Status,In DateTime", arrLines(0))
        Assert.Contains(objEmployee.EmployeeCode & ",05-Mar-2024,09:00,18:00,Present,2024-03-05 09:00", arrLines)
    End Sub

    <Fact>
    Public Sub Export_DeviceLogs_WritesTheChosenColumnsOfThePunches_WithoutHeaderIfAskedSo()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("cr"), "pass")
        Punch(objEmployee.DeviceCode, #3/5/2024 9:15:00 AM#)
        Dim objClient As SiteClient = OpenReport(2)

        objClient.PostBack("", Fields("Employee Code,Employee Name,", "EmployeeCode,EmployeeName,", "chk_IncludeHeader", "", "btn_GenerateReport", "Export"))

        Assert.Equal("application/vnd.ms-excel", objClient.ContentType)
        Dim arrLines As String() = Encoding.UTF8.GetString(objClient.Content).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.DoesNotContain("Employee Code,Employee Name", arrLines)
        Assert.Contains(objEmployee.EmployeeCode & "," & objEmployee.EmployeeName, arrLines)
    End Sub

    <Fact>
    Public Sub Export_WithBadDates_SaysWhatIsWrong()
        Dim objClient As SiteClient = OpenReport(1)

        objClient.PostBack("", Fields("Employee Code,", "EmployeeCode,", "Drp_ToDateDD", "4", "btn_GenerateReport", "Export"))

        Assert.Equal("Error:To Date  must be Greater than From Date.", objClient.Text("lblStatus"))
    End Sub

    ''' <summary>The administrator opens the export from the main frame's menu.</summary>
    Private Shared Function OpenReport(ByVal intId As Integer) As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Reports/CustomReport.aspx?Id=" & intId)
        Assert.EndsWith("/Reports/CustomReport.aspx", objClient.Url.AbsolutePath)
        Return objClient
    End Function

    ''' <summary>5 March 2024 as the range and the columns to export (names and column names, as the script posts them), then the other fields given.</summary>
    Private Shared Function Fields(ByVal strNames As String, ByVal strColumns As String, ByVal ParamArray arrFields As String()) As String()
        Return {"Drp_FromDateDD", "5", "Drp_FromDateMM", "3", "Drp_FromDateYYYY", "2024", "Drp_ToDateDD", "5", "Drp_ToDateMM", "3", "Drp_ToDateYYYY", "2024",
                "Hdn_ExportName", strNames, "Hdn_ExportValueName", strColumns, "Hdn_SourceExportName", "", "Hdn_SourceExportValueName", ""}.Concat(arrFields).ToArray()
    End Function

    ''' <summary>The options of a list, each "value:text".</summary>
    Private Shared Function Options(ByVal objClient As SiteClient, ByVal strId As String) As String()
        Dim strList As String = Regex.Match(objClient.Html, "<select[^>]*id=""" & strId & """.*?</select>", RegexOptions.Singleline).Value
        Return Regex.Matches(strList, "<option[^>]*value=""([^""]*)""[^>]*>([^<]*)</option>").Cast(Of Match)().Select(Function(m) m.Groups(1).Value & ":" & Net.WebUtility.HtmlDecode(m.Groups(2).Value)).ToArray()
    End Function

End Class
