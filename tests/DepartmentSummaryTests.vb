Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The Department Summary (004 Reports/DepartmentSummary.aspx): for each chosen company and
''' department, a row a day with the counts of its employees' calculated days.
''' </summary>
Public Class DepartmentSummaryTests

    <Fact>
    Public Sub Open_CoversTheLastMonth_WithEveryCompanyAndDepartmentSelected()
        MakeDepartment(UniqueName("sum"))
        Dim objClient As SiteClient = OpenReport()

        Assert.Equal({CStr(Today.AddMonths(-1).Day), CStr(Today.AddMonths(-1).Month), CStr(Today.Day)}, {SelectedOption(objClient, "Drp_FromDateDD"), SelectedOption(objClient, "Drp_FromDateMM"), SelectedOption(objClient, "Drp_ToDateDD")})
        Dim strDepartments As String = Regex.Match(objClient.Html, "<select[^>]*id=""Lst_Department"".*?</select>", RegexOptions.Singleline).Value
        Assert.Contains("<option selected=""selected""", strDepartments)
        Assert.DoesNotContain("<option value=", strDepartments)
    End Sub

    ''' <summary>On the 5th one employee of the department worked, one was absent and one was late.</summary>
    <Fact>
    Public Sub Generate_CountsTheDaysOfTheDepartment()
        Dim objCompany As New Company With {.CompanyFName = UniqueName("Summary Co "), .CompanySName = UniqueName("SC")}
        Dim objError As New ErrorObj
        CompanyManagement.AddCompany(objCompany, 1, objError)
        Dim intDepartmentId As Integer = MakeDepartment(UniqueName("sum"))
        For Each arrDay As String() In {({"09:00", "18:00"}), ({"", ""}), ({"10:00", "18:00"})}
            Dim objEmployee As New Employee With {.EmployeeName = UniqueName("Summary "), .EmployeeCode = UniqueName("ds"), .CompanyId = objCompany.CompanyId, .DepartmentId = intDepartmentId, .Status = "Working"}
            objEmployee.DeviceCode = objEmployee.EmployeeCode
            EmployeeManagement.AddEmployee(objEmployee, objError)
            Assert.Equal("", objError.Message)
            MakeAttendanceLog(objEmployee.EmployeeId, #3/5/2024#, arrDay(0), arrDay(1))
        Next
        Dim objClient As SiteClient = OpenReport()

        objClient.PostBack("", "Drp_FromDateDD", "5", "Drp_FromDateMM", "3", "Drp_FromDateYYYY", "2024", "Drp_ToDateDD", "5", "Drp_ToDateMM", "3", "Drp_ToDateYYYY", "2024",
            "Lst_Company", CStr(objCompany.CompanyId), "Lst_Department", CStr(intDepartmentId), "btn_Calculate", "Generate Report")

        Assert.Contains("<h3>Department Summary</h3>", objClient.Html)
        Dim drRow As Dictionary(Of String, String) = ReportRows(objClient.Html, "AttendanceDetails_AttendanceLog").Single()
        Assert.Equal({objCompany.CompanySName, "05-Mar-2024", "2", "1", "1", "3"}, {drRow("Company"), drRow("AttendanceDate"), drRow("Present"), drRow("Absent"), drRow("LateBy"), drRow("Total")})
    End Sub

    <Fact>
    Public Sub Generate_WithoutDays_OrWithBadDates_SaysSo()
        Dim objClient As SiteClient = OpenReport()

        objClient.PostBack("", "Drp_FromDateDD", "1", "Drp_FromDateMM", "1", "Drp_FromDateYYYY", "2001", "Drp_ToDateDD", "1", "Drp_ToDateMM", "1", "Drp_ToDateYYYY", "2001", "btn_Calculate", "Generate Report")
        Assert.Equal("Error:No Record exists .", objClient.Text("lblStatus"))

        objClient.PostBack("", "Drp_FromDateDD", "2", "btn_Calculate", "Generate Report")
        Assert.Equal("Error:To Date  must be Greater than From Date.", objClient.Text("lblStatus"))
    End Sub

    ''' <summary>The administrator opens the report from the main frame's menu.</summary>
    Private Shared Function OpenReport() As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Reports/DepartmentSummary.aspx")
        Assert.EndsWith("/Reports/DepartmentSummary.aspx", objClient.Url.AbsolutePath)
        Return objClient
    End Function

End Class
