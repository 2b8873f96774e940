''' <summary>
''' The leftovers of the report pages: ReportFilter1 (004 Reports/ReportFilter1.aspx), the vendor's
''' slide menu sample, and ReportViewer (Reports/ReportViewer.aspx), which shows the monthly employee
''' scheduler of Session("DS"), which no page sets.
''' </summary>
Public Class ReportLeftoverPagesTests

    <Fact>
    Public Sub ReportFilter_ShowsTheSampleSlideMenu()
        Dim objClient As New SiteClient
        AdminMain(objClient)

        objClient.Get("/Reports/ReportFilter1.aspx")

        For Each strItem As String In {"System Tasks", "View system information", "Add or remove programs", "My Documents", "Control Panel", "Make a new folder", "Share this folder"}
            Assert.Contains(strItem, objClient.Html)
        Next
    End Sub

    <Fact>
    Public Sub ReportViewer_WithoutTheSessionsDataSet_Fails()
        Dim objClient As New SiteClient
        AdminMain(objClient)

        objClient.Get("/Reports/ReportViewer.aspx")

        Assert.Contains("NullReferenceException", objClient.Html)
        Assert.DoesNotContain("Monthly Employee Scheduler", objClient.Html)
    End Sub

End Class
