' Adds a header row to a payroll report dataset, built from the page's year and month selections,
' the report name and type, the current time and the logged-in user held in session. When the page
' unloads, it disposes of the report viewer.
Imports eTimeTrackLiteLibrary.Reports
Imports eTimeTrackLiteWeb.reports_datasets
Imports eTimeTrackLiteLibrary.DataAccess
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Admin
Imports Microsoft.Reporting.WebForms

Partial Public Class Reports_SummaryReport
    Inherits System.Web.UI.Page

    Sub GetReportDetails(ByRef TargetDataset As PayrollDetails)

        Dim ReportDetailsDataRow As System.Data.DataRow
        Dim FullMonth As String

        If TargetDataset.Tables("ReportDetails").Columns.Count = 0 Then
            Dim ReportsDetailsDatatable As New System.Data.DataTable
            ReportsDetailsDatatable.Columns.Add("ReportName")
            ReportsDetailsDatatable.Columns.Add("FromDate")
            ReportsDetailsDatatable.Columns.Add("ToDate")
            ReportsDetailsDatatable.Columns.Add("PrintDate")
            ReportsDetailsDatatable.Columns.Add("UserName")
            ReportsDetailsDatatable.Columns.Add("UserRole")
            ReportsDetailsDatatable.TableName = "AttendanceDetails_ReportDetails"
            TargetDataset.Tables.Add("ReportDetails")
        End If

        ReportDetailsDataRow = TargetDataset.Tables("ReportDetails").NewRow

        ' The start date is always the first of the chosen month: year "2024" and month "03" give
        ' "2024-03-01", which CDate parses and prints as "Mar 01 2024".
        FullMonth = drp_SelectYrear.SelectedValue + "-" + drp_SelectMonth.SelectedValue + "-01"
        ReportDetailsDataRow("FromDate") = CDate(FullMonth).ToString("MMM dd yyyy")
        ' An empty ReportType leaves the plain name; otherwise "Payroll" with "Monthly" becomes
        ' "Payroll (Monthly)".
        If ReportType = "" Then
            ReportDetailsDataRow("ReportName") = ReportName
        Else
            ReportDetailsDataRow("ReportName") = ReportName + " (" + ReportType + ")"
        End If

        ReportDetailsDataRow("PrintDate") = Now.ToString("MMM dd yyyy HH:mm")

        ' This needs a User object in Session("LoginUser"); if it is Nothing, reading Login
        ' throws.
        ReportDetailsDataRow("UserName") = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
        ReportDetailsDataRow("UserRole") = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).RoleName

        TargetDataset.Tables("ReportDetails").Rows.Add(ReportDetailsDataRow)


    End Sub
    Protected Sub Page_Unload(sender As Object, e As System.EventArgs) Handles Me.Unload
        ' Any exception raised while disposing is caught and dropped, so unloading the page never
        ' fails because of it.
        Try
            MyBase.Dispose()
            ReportViewer1.Dispose()
            MyBase.Dispose()
        Catch ex As Exception

        End Try
    End Sub
End Class
