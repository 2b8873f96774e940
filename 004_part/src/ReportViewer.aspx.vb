' Checks access, then fills a local RDLC report with three tables taken from a DataSet held in
' session under "DS". Each load checks the referrer and the auth token pair, and sends failures to
' the logout page. It then checks the login user, and binds the report only on the first request.
Imports Microsoft.Reporting.WebForms

Public Partial Class Reports_ReportViewer
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Paths containing "Default" skip the referrer check; other requests without a referrer
        ' are logged out.
        If Not Request.FilePath.Contains("Default") Then
            Dim previousPageName As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                previousPageName = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If previousPageName = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If


        ' The session token must equal the cookie of the same name, and a missing one also logs
        ' out.
        If (Not (Session("AuthToken")) Is Nothing) AndAlso (Not (Request.Cookies("AuthToken")) Is Nothing) Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            ' Sets the parent window's location, which reaches the enclosing page when this page
            ' runs inside a frame.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            If (Not Page.IsPostBack) Then
                Dim ds As New DataSet()
                ' The session DataSet must hold the EmployeeAttendance, ReportDetails and Dates
                ' tables.
                ds = Session("DS")
                Dim ReportDataource1 As New ReportDataSource
                ReportDataource1.Name = "AttendanceDetails_EmployeeAttendance"
                ReportDataource1.Value = ds.Tables("EmployeeAttendance")


                Dim ReportDataource2 As New ReportDataSource
                ReportDataource2.Name = "AttendanceDetails_ReportDetails"
                ReportDataource2.Value = ds.Tables("ReportDetails")

                Dim ReportDataource3 As New ReportDataSource
                ReportDataource3.Name = "AttendanceDetails_Dates"
                ReportDataource3.Value = ds.Tables("Dates")

                'Reset the datasource names and values in ReportDataSource object as required and then add to ReportDataSources collection
                With ReportViewer1.LocalReport
                    ' Each source name must match a dataset name declared in the RDLC file.
                    .DataSources.Clear()
                    .DataSources.Add(ReportDataource1)
                    .DataSources.Add(ReportDataource2)
                    .DataSources.Add(ReportDataource3)
                    .ReportPath = "Reports/MonthlyEmployeeScheduler.rdlc"

                End With
            End If
        End If

    End Sub
End Class
