Imports eTimeTrackLiteLibrary.Data.Master

''' <summary>
''' The Continuous Abnormality report (004 Reports/ContinuousAbnormality.aspx): the employees absent,
''' late or early on a run of as many working days in a row as chosen. 4 to 6 March 2024 are Monday
''' to Wednesday (General shift 09:00 to 18:00).
''' </summary>
Public Class ContinuousAbnormalityTests

    <Fact>
    Public Sub Open_OffersTheAbnormalities_AndATypeChangeRelabelsTheDays()
        Dim objClient As SiteClient = OpenReport()
        Assert.Equal("Absent", SelectedOption(objClient, "drp_ReportType"))
        Assert.Equal("3", SelectedOption(objClient, "drp_NoOfdays"))

        objClient.PostBack("drp_ReportType", "drp_ReportType", "Late Coming")
        Assert.Equal("No of Continuous Late Coming Days", objClient.Text("lbl_Noofdays"))
        objClient.PostBack("drp_ReportType", "drp_ReportType", "Early Going")
        Assert.Equal("No of Continuous Early Going Days", objClient.Text("lbl_Noofdays"))
    End Sub

    ''' <summary>Three days in a row of the abnormality make one run of three, listed with its days.</summary>
    <Theory>
    <InlineData("Absent", "", "")>
    <InlineData("Late Coming", "10:00", "18:00")>
    <InlineData("Early Going", "09:00", "16:00")>
    Public Sub Generate_ListsTheRunsOfTheAbnormality(ByVal strReportType As String, ByVal strIn As String, ByVal strOut As String)
        Dim objEmployee As Employee = MakeEmployee(UniqueName("ca"), "pass")
        For Each dtDay As Date In {#3/4/2024#, #3/5/2024#, #3/6/2024#}
            MakeAttendanceLog(objEmployee.EmployeeId, dtDay, strIn, strOut)
        Next
        Dim objClient As SiteClient = OpenReport()

        objClient.PostBack("", Fields(objEmployee.EmployeeCode, "drp_ReportType", strReportType))

        Assert.Contains("<h3>Continuous Abnormality Report</h3>", objClient.Html)
        Dim drRow As Dictionary(Of String, String) = ReportRows(objClient.Html, "AttendanceDetails_AttendanceLog").Single()
        Assert.Equal(objEmployee.EmployeeCode, drRow("EmployeeCode"))
        Assert.Equal("1 ( 04-Mar-2024 " & strIn & "; 05-Mar-2024 " & strIn & "; 06-Mar-2024 " & strIn & "; )", drRow("Total"))
        Assert.Equal("Continuous Abnormality  Report (" & strReportType & ")", ReportRows(objClient.Html, "AttendanceDetails_ReportDetails").Single()("ReportName"))
    End Sub

    ''' <summary>A present day breaks the run: absent on the 4th and 6th makes no run of three, or of two.</summary>
    <Fact>
    Public Sub Generate_WithTheRunBroken_ListsNobody()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("ca"), "pass")
        MakeAttendanceLog(objEmployee.EmployeeId, #3/4/2024#, "", "")
        MakeAttendanceLog(objEmployee.EmployeeId, #3/5/2024#, "09:00", "18:00")
        MakeAttendanceLog(objEmployee.EmployeeId, #3/6/2024#, "", "")
        Dim objClient As SiteClient = OpenReport()

        objClient.PostBack("", Fields(objEmployee.EmployeeCode, "drp_NoOfdays", "2"))

        Assert.Equal("Error:No Record exists .", objClient.Text("lblStatus"))
    End Sub

    ''' <summary>A run that ends the day before the range (absent 4th to 6th, the 7th asked for) lies outside it and is not listed.</summary>
    <Fact>
    Public Sub Generate_WithTheRunBeforeTheRange_ListsNobody()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("ca"), "pass")
        For Each dtDay As Date In {#3/4/2024#, #3/5/2024#, #3/6/2024#}
            MakeAttendanceLog(objEmployee.EmployeeId, dtDay, "", "")
        Next
        Dim objClient As SiteClient = OpenReport()

        objClient.PostBack("", Fields(objEmployee.EmployeeCode, "Drp_FromDateDD", "7", "Drp_ToDateDD", "7"))

        Assert.Equal("Error:No Record exists .", objClient.Text("lblStatus"))
    End Sub

    <Fact>
    Public Sub Generate_WithRecalculation_CalculatesThePunchesFirst()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("ca"), "pass")
        For Each dtDay As Date In {#3/4/2024#, #3/5/2024#, #3/6/2024#}
            Punch(objEmployee.DeviceCode, dtDay.AddHours(10))
            Punch(objEmployee.DeviceCode, dtDay.AddHours(18))
        Next
        Dim objClient As SiteClient = OpenReport()

        objClient.PostBack("", Fields(objEmployee.EmployeeCode, "drp_ReportType", "Late Coming"))
        Assert.Equal("Error:No Record exists .", objClient.Text("lblStatus"))

        objClient.PostBack("", Fields(objEmployee.EmployeeCode, "drp_ReportType", "Late Coming", "chk_RecalculateAttendance", "on"))
        Assert.StartsWith("1 ( 04-Mar-2024 10:00; ", ReportRows(objClient.Html, "AttendanceDetails_AttendanceLog").Single()("Total"))
    End Sub

    <Fact>
    Public Sub Generate_WithoutAnyCompanySelected_OrForNobody_SaysSo()
        Dim objClient As SiteClient = OpenReport()

        objClient.PostBack("", Fields(UniqueName("nobody"), "chk_FilterCompany", "on"))
        Assert.Equal("Error:Please select Atleast One Company.", objClient.Text("lblStatus"))

        objClient.PostBack("", Fields(UniqueName("nobody"), "chk_FilterCompany", ""))
        Assert.Equal("Error:No Record Found", objClient.Text("lblStatus"))
    End Sub

    ''' <summary>The administrator opens the report from the main frame's menu.</summary>
    Private Shared Function OpenReport() As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Reports/ContinuousAbnormality.aspx")
        Assert.EndsWith("/Reports/ContinuousAbnormality.aspx", objClient.Url.AbsolutePath)
        Return objClient
    End Function

    ''' <summary>The 6th as the range (the run is looked for from three days before), the employee, the button, then the other fields given.</summary>
    Private Shared Function Fields(ByVal strCode As String, ByVal ParamArray arrFields As String()) As String()
        Return {"Drp_FromDateDD", "6", "Drp_FromDateMM", "3", "Drp_FromDateYYYY", "2024", "Drp_ToDateDD", "6", "Drp_ToDateMM", "3", "Drp_ToDateYYYY", "2024",
                "chk_FilterEmployee", "on", "chk_Exact", "on", "txt_EmployeeCode", strCode, "btn_GenerateReport", "Generate Report"}.Concat(arrFields).ToArray()
    End Function

End Class
