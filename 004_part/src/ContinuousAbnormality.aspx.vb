' Serves a report page that lists employees who were absent, came in late or left early on a
' chosen number of consecutive days within a date range. On every request, Page_Load checks the
' referrer, the auth token cookie and the login. On the first request it also checks license
' limits and the GenerateReports permission, then fills the filter controls and sets their
' defaults. When the Generate button is clicked, btn_GenerateReport_Click validates and widens the
' dates, builds a filter string through GetFilterExpression, fetches the matching employees, can
' recalculate attendance, and adds the abnormality condition. Generate_Continous_Abnormally_Report
' then loads the attendance rows once, counts runs for each employee through
' CalculateContinousAbnormallyReport, and binds the result and a header row to a local RDLC report
' in ReportViewer1.
Imports System.Collections.Generic
Imports System.Web
Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary.Tool
Imports eTimeTrackLiteLibrary
Imports System.Data.OleDb
Imports Microsoft.Reporting.WebForms
Imports eTimeTrackLiteLibrary.Data.Admin

Partial Class Reports_ContinuousAbnormality
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared error holder that LoadDepartment, LoadCompany, LoadLocation, LoadCategory and the
    ''' click handler replace before their library calls; LoadDesignation, LoadEmployeeType and
    ''' LoadReportData declare their own local instead.
    ''' </summary>
    Private objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
    ''' <summary>
    ''' Set only by btn_GenerateReport_Click, and only when the report title matches; otherwise it
    ''' stays Nothing, which VB's = operator treats as equal to "" in GetReportDetails.
    ''' </summary>
    Private ReportType As String
    Private ReportName As String = ""
    ''' <summary>
    ''' Created with each page instance, filled by LoadReportData, consumed row by row in
    ''' CalculateContinousAbnormallyReport, and cleared, disposed and set to Nothing at the end of
    ''' Generate_Continous_Abnormally_Report.
    ''' </summary>
    Private ObjSourceDataset As New DataSet
#Region "Page_Load"
    ''' <summary>
    ''' The access checks run on every request, including postbacks; each failing check redirects,
    ''' and Response.Redirect(url) ends the response, so the later steps don't run.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim PreviousURL As String = ""

        ' Pages other than Default must be reached from another page: if there is no referrer, its
        ' last URL segment stays empty and the user is logged out.
        If Request.FilePath.Contains("Default") = False Then
            If Not (Request.UrlReferrer Is Nothing) Then
                PreviousURL = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If PreviousURL = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The token kept in session must exist and equal the AuthToken cookie; a missing value on
        ' either side, or any mismatch, logs the user out.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not (Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value)) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        ' Response.Write does not end the response here, so the page still renders and only the
        ' injected script moves the parent window to the login page.
        If IsNothing(Session("LoginUser")) Then 'if user is not logged in 
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")

        Else
            ' Controls are filled only on the first request, so the selections the user made
            ' survive postbacks through view state.
            If Not IsPostBack Then
                tblReport.Visible = False
                trReportFormat.Visible = False
                CheckLicenseKeyLimit()
                CheckPermission()
                LoadDateInFromDateDrp()
                LoadDateInToDateDrp()
                LoadCompany()
                LoadDepartment()
                LoadCategory()
                LoadEmployeeType()
                LoadDesignation()
                LoadLocation()
                LoadReportType()
                ' Overrides the last-added item ("Early Going") that LoadReportType leaves
                ' selected.
                drp_ReportType.Text = "Absent"
                LoadContinuousDays()
                ' Overrides the "5" that LoadContinuousDays leaves selected, so a run length of
                ' three days is the default.
                drp_NoOfdays.Text = "3"
                Drp_FromDateDD.SelectedValue = Now.Date.Day
                Drp_FromDateMM.SelectedValue = Now.Date.Month
                Drp_FromDateYYYY.SelectedValue = Now.Date.Year
                Drp_ToDateDD.SelectedValue = Now.Date.Day
                Drp_ToDateMM.SelectedValue = Now.Date.Month
                Drp_ToDateYYYY.SelectedValue = Now.Date.Year
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sends the user to the license violation page when the employee or device counts break the
    ''' limits for the current license state, which is read from the MasterSettings session object.
    ''' </summary>
    Public Sub CheckLicenseKeyLimit()
        Dim ECount As Integer = 0, DCount As Integer = 0
        Dim EDError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.getEmployeeAndDeviceCount(ECount, DCount, EDError)
        ' First branch is for a license that is neither valid nor trial: it fails when it has
        ' expired or when there are more than 5 devices or more than 200 employees.
        If (CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense = False And CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense = False) Then
            Dim ExpiryDate As Date = CDate(CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).ExpiryDate)
            ' Both dates are formatted as yyyy-MM-dd, so comparing the strings orders them the
            ' same way as comparing the dates; an expiry date of today still passes.
            If Not (ExpiryDate.ToString("yyyy-MM-dd") >= Now.ToString("yyyy-MM-dd")) Or DCount > 5 Or ECount > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf (CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense = False And CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense = True) Then
            If Not (DCount > 5 Or ECount > 200) Then
            Else
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        Else
            ' A valid license fails when either count exceeds its licensed limit, but only while
            ' the device count is below 990; at 990 or more no redirect happens.
            If DCount < 990 AndAlso (DCount > CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LDevices Or ECount > CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LEmployees) Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Any user whose permission list lacks the "GenerateReports" entry is redirected before the
    ''' filter controls are filled.
    ''' </summary>
    Public Sub CheckPermission()
        Dim LoginUser As eTimeTrackLiteLibrary.Data.Admin.User = Session("LoginUser")
        If (LoginUser.PermissionNameList.Contains("GenerateReports")) Then
        Else
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub
    ''' <summary>
    ''' Reveals the report area and viewer that Generate_Continous_Abnormally_Report has already
    ''' configured and bound.
    ''' </summary>
    Private Sub GeneratePDFReport()

        tblReport.Visible = True
        ReportProtoType.VisibleOnLoad = False
        ReportViewer1.Visible = True

    End Sub
#End Region

#Region " Other Functions "


    ''' <summary>
    ''' Both date pickers are filled by the same shared helper, one call per set of year, month and
    ''' day lists.
    ''' </summary>
    Private Sub LoadDateInToDateDrp()
        CommonFunctions.LoadCalender(Drp_ToDateYYYY, Drp_ToDateMM, Drp_ToDateDD)
    End Sub

    Private Sub LoadDateInFromDateDrp()
        CommonFunctions.LoadCalender(Drp_FromDateYYYY, Drp_FromDateMM, Drp_FromDateDD)
    End Sub

    ''' <summary>
    ''' Binds department Id and Name to the multi-select list that GetFilterExpression reads through
    ''' each item's Value.
    ''' </summary>
    Private Sub LoadDepartment()


        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim AlDept As New ArrayList


        DepartmentManagement.GetDepartmentNamesList(AlDept, objError)

        ' When the call fails, or when it returns no departments, the list is left empty and no
        ' message is shown.
        If objError.Message <> "" Then

        Else
            If AlDept.Count > 0 Then
                Lst_FilterDepartment.DataSource = AlDept
                Lst_FilterDepartment.DataValueField = "Id"
                Lst_FilterDepartment.DataTextField = "Name"
                Lst_FilterDepartment.DataBind()

            End If
        End If

        AlDept.Clear()
        AlDept = Nothing

    End Sub

    ''' <summary>
    ''' Binds company Id and Name; the library call is given the logged-in user's AccessInvisible
    ''' flag and CompanyIdList.
    ''' </summary>
    Private Sub LoadCompany()


        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim AlCompany As New ArrayList


        CompanyManagement.GetCompanyNamesList(AlCompany, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, objError)

        If objError.Message <> "" Then

        Else
            If AlCompany.Count > 0 Then
                Lst_FilterCompany.DataSource = AlCompany
                Lst_FilterCompany.DataValueField = "Id"
                Lst_FilterCompany.DataTextField = "Name"
                Lst_FilterCompany.DataBind()

            End If
        End If

        AlCompany.Clear()
        AlCompany = Nothing

    End Sub

    ''' <summary>
    ''' Adds "All" first and then each designation string as its own item, so an item's text and
    ''' value are the same.
    ''' </summary>
    Private Sub LoadDesignation()
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim AlDesignation As New ArrayList
        Dim strDesignation As String
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetDesignationFromEmployee(AlDesignation, objError)
        If objError.Message = "" Then
            If AlDesignation.Count > 0 Then
                drp_EmployeeDesignation.DataSource = AlDesignation
                ' GetFilterExpression reads "All" as no designation filter; when the library
                ' returns nothing, not even "All" is added.
                drp_EmployeeDesignation.Items.Add("All")
                For Each strDesignation In AlDesignation
                    drp_EmployeeDesignation.Items.Add(strDesignation)
                Next
            End If
        End If
        AlDesignation.Clear()
        AlDesignation = Nothing
    End Sub

    ''' <summary>
    ''' Same pattern as LoadDesignation, but it uses the shared objError field, and a failure leaves
    ''' the list empty.
    ''' </summary>
    Private Sub LoadLocation()
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim AlLocation As New ArrayList
        Dim strLocation As String
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetLocationFromEmployee(AlLocation, objError)
        If objError.Message <> "" Then

        Else
            If AlLocation.Count > 0 Then
                drp_EmployeeLocation.DataSource = AlLocation
                drp_EmployeeLocation.Items.Add("All")
                For Each strLocation In AlLocation
                    drp_EmployeeLocation.Items.Add(strLocation)
                Next
            End If
        End If
        AlLocation.Clear()
        AlLocation = Nothing
    End Sub

    ''' <summary>
    ''' The list is bound by Id and Name, and GetFilterExpression reads a selected value of "0" as
    ''' no category filter.
    ''' </summary>
    Private Sub LoadCategory()
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim AlCategories As New ArrayList
        Dim ObjCategory As eTimeTrackLiteLibrary.Data.Common.RecordList

        ' The "All" record with Id 0 is put into the list before the library call adds the
        ' categories.
        ObjCategory = New eTimeTrackLiteLibrary.Data.Common.RecordList
        ObjCategory.Id = 0
        ObjCategory.Name = "All"
        AlCategories.Add(ObjCategory)

        CategoryManagement.GetCategoryNamesList(AlCategories, objError)

        If objError.Message <> "" Then

        Else
            If AlCategories.Count > 0 Then


                drp_EmployeeCategory.DataSource = AlCategories
                drp_EmployeeCategory.DataValueField = "Id"
                drp_EmployeeCategory.DataTextField = "Name"
                drp_EmployeeCategory.DataBind()



            End If
        End If
        AlCategories.Clear()
        AlCategories = Nothing
        ObjCategory = Nothing

    End Sub

    ''' <summary>
    ''' Same pattern as LoadDesignation: "All" followed by each employment type string, with text
    ''' and value the same.
    ''' </summary>
    Private Sub LoadEmployeeType()
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim AlEmployeement As New ArrayList
        Dim strEmployeement As String
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeementTypeFromEmployee(AlEmployeement, objError)
        If objError.Message = "" Then
            If AlEmployeement.Count > 0 Then
                drp_EmployeeType.DataSource = AlEmployeement
                drp_EmployeeType.Items.Add("All")
                For Each strEmployeement In AlEmployeement
                    drp_EmployeeType.Items.Add(strEmployeement)
                Next
            End If
        End If
        AlEmployeement.Clear()
        AlEmployeement = Nothing
    End Sub
    ''' <summary>
    ''' Fills the three abnormality types; their exact texts are matched in
    ''' drp_ReportType_SelectedIndexChanged and btn_GenerateReport_Click.
    ''' </summary>
    Private Sub LoadReportType()
        Dim j As Integer = 0
        Dim Report_Types As String()
        Report_Types = New String() {"Absent", "Late Coming", "Early Going"}
        ' Each pass also selects the item it just added, so after the loop the last one is
        ' selected until Page_Load overrides it.
        For j = 0 To Report_Types.Length - 1
            drp_ReportType.Items.Add(Report_Types(j))
            drp_ReportType.Text = Report_Types(j)
            drp_ReportType.SelectedValue = Report_Types(j)

        Next
        drp_ReportType.DataSource = Report_Types

    End Sub
    Private Sub LoadContinuousDays()
        Dim j As Integer = 0
        Dim Days As String()
        ' The selected value is used as the run length, and one less than it as the number of
        ' days the scan starts before From Date.
        Days = New String() {"1", "2", "3", "4", "5"}
        ' As in LoadReportType, the loop leaves the last value ("5") selected.
        For j = 0 To Days.Length - 1
            drp_NoOfdays.Items.Add(Days(j))
            drp_NoOfdays.Text = Days(j)
            drp_NoOfdays.SelectedValue = Days(j)

        Next
        drp_NoOfdays.DataSource = Days

    End Sub

    ''' <summary>
    ''' Shows a non-empty message with a bold "Error:" prefix in lblStatus; an empty message clears
    ''' the label. Each call replaces the text, so only the latest message is visible.
    ''' </summary>
    Public Sub DisplayMessageBox(ByVal message As String)
        If (message <> "") Then
            lblStatus.Text = "<b>Error:</b>" & message
        Else
            lblStatus.Text = message.ToString()
        End If
    End Sub

#End Region

#Region " Attendance Sheet Report "
    ''' <summary>
    ''' Resets the viewer so a report for the previous type is not left on screen, then relabels the
    ''' days picker; any text other than the first two types gets the Early Going label.
    ''' </summary>
    Protected Sub drp_ReportType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_ReportType.SelectedIndexChanged
        ReportViewer1.Reset()
        If (drp_ReportType.Text = "Absent") Then
            lbl_Noofdays.Text = "No of Continuous Absent Days"
        ElseIf (drp_ReportType.Text = "Late Coming") Then
            lbl_Noofdays.Text = "No of Continuous Late Coming Days"
        Else
            lbl_Noofdays.Text = "No of Continuous Early Going Days"
        End If
    End Sub
    ''' <summary>
    ''' Appends one header row (report name, date range, print time, user login and role) to the
    ''' ReportDetails table, which is bound to the report as its second data source.
    ''' </summary>
    Private Sub GetReportDetails(ByRef TargetDataset As AttendanceDetails, ByVal FromDate As String, ByVal ToDate As String, ByVal ReportName As String)
        Dim dtReportDetails As DataTable
        Dim drReportDetails As DataRow

        ' The column setup only runs when the ReportDetails table has no columns.
        If (TargetDataset.Tables("ReportDetails").Columns.Count = 0) Then
            dtReportDetails = New DataTable
            dtReportDetails.Columns.Add("ReportName")
            dtReportDetails.Columns.Add("FromDate")
            dtReportDetails.Columns.Add("ToDate")
            dtReportDetails.Columns.Add("PrintDate")
            dtReportDetails.Columns.Add("UserName")
            dtReportDetails.Columns.Add("UserRole")
            dtReportDetails.TableName = "AttendanceDetails_ReportDetails"
            TargetDataset.Tables.Add("ReportDetails")
            dtReportDetails.Dispose()
            dtReportDetails = Nothing
        End If

        drReportDetails = TargetDataset.Tables("ReportDetails").NewRow

        ' Both dates are printed in "MMM dd yyyy" form, for example "Mar 08 2024"; the From date
        ' is the widened start date that btn_GenerateReport_Click computed.
        drReportDetails.Item("FromDate") = CDate(FromDate).ToString("MMM dd yyyy")
        drReportDetails.Item("ToDate") = CDate(ToDate).ToString("MMM dd yyyy")
        ' For "Random Check Report" the ReportName column is left unset; otherwise a set
        ' ReportType is added in brackets, for example "Continuous Abnormality  Report (Absent)".
        If ReportName = "Random Check Report" Then
        ElseIf (ReportType = "") Then
            drReportDetails.Item("ReportName") = ReportName
        Else
            drReportDetails.Item("ReportName") = ReportName + " (" + ReportType + ")"
        End If
        drReportDetails.Item("PrintDate") = Now.ToString("MMM dd yyyy HH:mm")
        ' Both user fields come from the User object in session, which Page_Load has required to
        ' exist.
        drReportDetails.Item("UserName") = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
        drReportDetails.Item("UserRole") = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).RoleName

        TargetDataset.Tables("ReportDetails").Rows.Add(drReportDetails)

    End Sub
    ''' <summary>
    ''' Loads every attendance row that matches the filter and falls inside the date range into
    ''' ObjSourceDataset in a single library call; a failure is shown in the status label and leaves
    ''' whatever the dataset holds.
    ''' </summary>
    Private Sub LoadReportData(ByVal FilterExpression As String, ByVal FromDate As String, ByVal ToDate As String, ByRef ObjSourceDataset As DataSet)
        ' The date terms are added with a leading " and ", so the incoming filter must already end
        ' in a complete condition, as the one built in btn_GenerateReport_Click does.
        FilterExpression += " and AttendanceDate >= #" + CDate(FromDate).ToString("yyyy-MM-dd") + "# and AttendanceDate <= #" + CDate(ToDate).ToString("yyyy-MM-dd") + "#"
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
        eTimeTrackLiteLibrary.Manage.ReportManagement.LoadReportData(FilterExpression, objError, ObjSourceDataset)
        If (objError.Message <> "") Then
            DisplayMessageBox(objError.Message)
        End If

    End Sub
    ''' <summary>
    ''' FromDate and ToDate arrive as the '#'-wrapped strings built in btn_GenerateReport_Click, and
    ''' the filter already carries the abnormality condition, so every source row it loads is an
    ''' abnormal day.
    ''' </summary>
    Public Sub Generate_Continous_Abnormally_Report(ByVal FromDate As String, ByVal ToDate As String, ByVal FilterExpression As String, ByVal objEmployeeList As ArrayList)
        Dim strShowLogo As String = "N"
        If chk_ShowCompanyLogo.Checked = True Then
            strShowLogo = "Y"
        End If
        Dim Count As Integer = 0

        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ObjTargetDataset As New AttendanceDetails
        Dim NumDaysLeft As Integer = 0
        ReportName = ReportProtoType.Title

        ' The selected text ("1" to "5") is converted implicitly to the run length.
        NumDaysLeft = drp_NoOfdays.Text
        ' Source rows are loaded once for all employees, instead of once per employee, and the
        ' per-employee loop then selects from that shared table.
        LoadReportData(FilterExpression, FromDate, ToDate, ObjSourceDataset)
        ' Each call adds at most one row to the AttendanceLog table of ObjTargetDataset, and only
        ' for an employee who has at least one complete run.
        For Count = 0 To objEmployeeList.Count - 1
            CalculateContinousAbnormallyReport(objEmployeeList(Count), FromDate, ToDate, NumDaysLeft, ObjSourceDataset, ObjTargetDataset)
        Next


        GetReportDetails(ObjTargetDataset, FromDate, ToDate, ReportName)

        Dim rdsBinding As ReportDataSource = New ReportDataSource()
        ' These data source names must match the dataset names defined in the RDLC file, or the
        ' local report cannot bind its data.
        rdsBinding.Name = "AttendanceDetails_AttendanceLog"
        rdsBinding.Value = ObjTargetDataset.Tables("AttendanceLog")

        Dim rdsBinding1 As ReportDataSource = New ReportDataSource()
        rdsBinding1.Name = "AttendanceDetails_ReportDetails"
        rdsBinding1.Value = ObjTargetDataset.Tables("ReportDetails")

        ' Reset clears any earlier report definition and data sources before the new ones are set.
        ReportViewer1.Reset()
        ReportViewer1.ProcessingMode = ProcessingMode.Local
        ReportViewer1.PageCountMode = PageCountMode.Estimate
        ReportViewer1.BackColor = Drawing.Color.White
        ReportViewer1.LocalReport.EnableExternalImages = True
        ReportViewer1.LocalReport.DataSources.Clear()
        ReportViewer1.LocalReport.DataSources.Add(rdsBinding)
        ReportViewer1.LocalReport.DataSources.Add(rdsBinding1)

        Dim arparam As New List(Of ReportParameter)()

        Dim ShowLogo As New ReportParameter("ShowLogo", strShowLogo)

        arparam.Add(ShowLogo)
        ' ReportPath is set before SetParameters because the parameters are checked against the
        ' loaded report definition; ShowLogo is "Y" or "N" from the logo checkbox.
        ReportViewer1.LocalReport.ReportPath = "Reports/ContinousAbnormalityReport.rdlc"
        ReportViewer1.LocalReport.SetParameters(arparam)

        ' The row count is read before the tables are cleared; when no employee had a complete
        ' run, a message is shown and the viewer stays hidden.
        If (ObjTargetDataset.Tables("AttendanceLog").Rows.Count > 0) Then
            ' Clearing the collections only detaches the tables from their datasets; the report
            ' data sources still hold the AttendanceLog and ReportDetails DataTable objects.
            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing
            ObjTargetDataset.Tables.Clear()
            ObjTargetDataset.Dispose()
            ObjTargetDataset = Nothing
            GeneratePDFReport()
        Else
            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing
            ObjTargetDataset.Tables.Clear()
            ObjTargetDataset.Dispose()
            ObjTargetDataset = Nothing
            DisplayMessageBox("No Record exists .")
        End If

    End Sub
    ''' <summary>
    ''' Walks the range one day at a time and counts non-overlapping runs of CountDays consecutive
    ''' days that each have exactly one source row for this employee. Matched rows are removed from
    ''' the shared source table as they are used.
    ''' </summary>
    Public Sub CalculateContinousAbnormallyReport(ByVal objEmployee As eTimeTrackLiteLibrary.Data.Master.Employee, ByVal FromDate As Date, ByVal ToDate As Date, ByVal CountDays As Integer, ByVal ObjSourceDataset As DataSet, ByRef objTargetDataSet As AttendanceDetails)

        Dim SourceRows As DataRow()
        Dim TargetRow As DataRow
        ' The row is filled with the employee fields up front but is added to the target table
        ' only at the end, and only when Total is non-zero.
        TargetRow = objTargetDataSet.Tables("AttendanceLog").NewRow
        TargetRow.Item("EmployeeCode") = objEmployee.EmployeeCode
        TargetRow.Item("EmployeeName") = objEmployee.EmployeeName
        TargetRow.Item("Department") = objEmployee.DepartmentSName
        TargetRow.Item("Designation") = objEmployee.Designation
        TargetRow.Item("Category") = objEmployee.CategorySName
        TargetRow.Item("EmployementType") = objEmployee.EmployementType
        TargetRow.Item("Company") = objEmployee.CompanySName
        TargetRow.Item("CompanyLogo") = objEmployee.CompanyLogo


        Dim Total As Integer = 0
        Dim tempDate As Date = FromDate
        Dim count As Integer = 0
        Dim temp As String = ""
        Dim str As String = ""
        Dim Chkin As String = ""
        ' The range is inclusive at both ends; the time part of the widened FromDate is midnight,
        ' so its first day is included.
        While (tempDate <= ToDate)
            ' Days dropped by the filter, such as weekly offs, holidays or leave days when that
            ' clause is added, have no row here and therefore end a run.
            SourceRows = ObjSourceDataset.Tables(0).Select(" EmployeeId=" & objEmployee.EmployeeId & " and AttendanceDate=#" & tempDate.ToString("yyyy-MM-dd") & "#")
            ' Only a single matching row counts; zero rows, or more than one, reset the run.
            If (SourceRows.Length = 1) Then
                Dim Intime As DateTime = CDate(SourceRows(0).Item("Intime"))
                Chkin = ""
                ' An in-time in the year 1900 is treated as no punch, so that day is listed
                ' without a time.
                If (Intime.Year <> 1900) Then
                    Chkin = CDate(SourceRows(0).Item("Intime")).ToString("HH:mm")
                End If
                temp += Format(tempDate, "dd-MMM-yyyy") + " " + Chkin + "; "
                count += 1
                ' A complete run moves its text into str and starts counting again from zero. For
                ' example, with CountDays 3 and seven abnormal days in a row, days 1-3 and 4-6
                ' give Total 2, and day 7 is dropped when the streak or the range ends.
                If (count = CountDays) Then
                    str += temp
                    temp = ""
                    Total += 1
                    count = 0
                End If
                ' Removing the used row shrinks the shared table for the later Select calls; each
                ' employee and date is visited once, so no row is needed again.
                ObjSourceDataset.Tables(0).Rows.Remove(SourceRows(0))

            Else
                count = 0
                temp = ""
            End If
            SourceRows = Nothing
            tempDate = DateAdd(DateInterval.Day, 1, tempDate)
        End While
        ' Produces text such as "2 ( 08-Mar-2024 09:40; 09-Mar-2024 ; ... )", with the run count
        ' first and then each counted day with its in-time.
        TargetRow.Item("Total") = Total & " ( " + str + ")"
        TargetRow.Item("DayStatus") = CountDays & ""

        If Total <> 0 Then
            objTargetDataSet.Tables("AttendanceLog").Rows.Add(TargetRow)
        End If

    End Sub
    ''' <summary>
    ''' Handles the Generate click: it validates the dates, builds the filter, fetches employees,
    ''' can recalculate attendance, adds the abnormality condition and then builds the report. Any
    ''' failure shows a message and stops before the report is built.
    ''' </summary>
    Protected Sub btn_GenerateReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_GenerateReport.Click
        ReportName = ReportProtoType.Title
        Dim FilterExpression As String = ""
        Dim Criteria As String = ""
        Dim FromDateStr As String
        Dim AlEmployeeList As New ArrayList
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' Each date is composed from its three dropdown values as year-month-day and rejected
        ' before any data access if it is not a valid date.
        If (CommonFunctions.ValidateTime(Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value) = False) Then
            DisplayMessageBox("Invalid From Date.")
            Return
        End If
        Dim ToDateStr As String

        If (CommonFunctions.ValidateTime(Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value) = False) Then
            DisplayMessageBox("Invalid To Date.")
            Return
        End If
        ' Only a From date later than the To date is rejected; equal dates give a single-day
        ' range.
        If (CDate(Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value) > CDate(Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value)) Then
            DisplayMessageBox("To Date  must be Greater than From Date.")
            Return
        End If

        ' The From date starts at 00:00:00 and the To date ends at 23:59:59, so both whole days
        ' are covered.
        FromDateStr = CDate(Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value).ToString("yyyy-MM-dd") & " 00:00:00"
        ToDateStr = CDate(Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value).ToString("yyyy-MM-dd") & " 23:59:59"
        ' From Date is moved back by one day fewer than the chosen number of days, so a streak that
        ' began just before the range and continues into it is still found. For example, From 10th
        ' with 3 days starts the scan on the 8th.
        FromDateStr = DateAdd(DateInterval.Day, -(CInt(drp_NoOfdays.SelectedValue) - 1), CDate(FromDateStr))
        ' A To date later than today's midnight is replaced with today's date and no time; this
        ' also applies when the chosen To date is today.
        Dim cdatetime As DateTime = CDate(ToDateStr)
        If cdatetime > CDate(Now.ToString("yyyy-MM-dd")) Then
            ToDateStr = CDate(Now.ToString("yyyy-MM-dd"))
        End If


        ' The dates are wrapped in '#' delimiters and passed on as strings to the recalculation
        ' and report methods.
        FromDateStr = "#" + FromDateStr + "#"
        ToDateStr = "#" + ToDateStr + "#"
        ' GetFilterExpression has already shown its own message when it returns False.
        If GetFilterExpression(FilterExpression) Then

        Else
            Exit Sub
        End If
        ' The employee list comes from the same filter, before the abnormality terms are added, so
        ' employee and attendance selection use the same restrictions.
        EmployeeManagement.GetEmployeeDetailsInArraylist(CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, FilterExpression, AlEmployeeList, objError, Nothing)
        If objError.Message = "" Then
            If AlEmployeeList.Count <= 0 Then
                DisplayMessageBox("No Record Found")
                Exit Sub
            End If
        Else
            DisplayMessageBox(objError.Message)
            Exit Sub
        End If
        ' Recalculation runs before the report data is loaded, so the report reads the freshly
        ' rebuilt attendance logs.
        If (chk_RecalculateAttendance.Checked = True) Then
            calculateAttendance(FromDateStr, ToDateStr, FilterExpression)
        End If

        ' The title is compared with its exact text, including the two spaces; any other title
        ' leaves ReportType unset and adds no abnormality condition.
        If (ReportName = "Continuous Abnormality  Report") Then
            ReportType = drp_ReportType.Text
            If (FilterExpression <> "") Then
                ' Weekly offs, holidays, leave and special offs are excluded for every type, and
                ' the chosen type then adds its own condition.
                FilterExpression += " and WeeklyOff=0 and Holiday=0 and IsOnLeave=0 and IsonSpecialOff=0 and "
            Else
                FilterExpression += "  WeeklyOff=0 and Holiday=0 and IsOnLeave=0 and IsonSpecialOff=0 and "
            End If
            If (ReportType = "Absent") Then
                FilterExpression += " Absent > 0"
            ElseIf (ReportType = "Late Coming") Then
                FilterExpression += " LateBy > 0 "
            ElseIf (ReportType = "Early Going") Then
                FilterExpression += " EarlyBy >0 "
            End If
        End If
        Generate_Continous_Abnormally_Report(FromDateStr, ToDateStr, FilterExpression, AlEmployeeList)
    End Sub
    ''' <summary>
    ''' Deletes and then recalculates the attendance logs for every employee that matches the filter
    ''' over the given range, using one OleDb connection for all of them.
    ''' </summary>
    Private Sub calculateAttendance(ByVal FromDate As Date, ByVal Todate As Date, ByVal FilterExpression As String)
        Dim EmployeeList As New ArrayList

        EmployeeManagement.GetEmployeeIdList(EmployeeList, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, FilterExpression, " asc")

        Dim i As Integer = 0
        Dim ObjTargetDataset As DataSet = Nothing
        Dim dterror As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        ' This block runs only when the checkbox is checked, which the single caller has already
        ' required. Logs are deleted before they are recalculated, and a delete error stops here,
        ' before the connection is opened.
        If (chk_RecalculateAttendance.Checked = True) Then
            eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.DeleteAttendanceLogByFilter(CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, FilterExpression, FromDate, Todate, dterror)
            If dterror.Message <> "" Then
                DisplayMessageBox(dterror.Message)

                Exit Sub
            End If
        End If

        Dim Conn As OleDbConnection
        ' The connection is opened once and passed into every employee calculation, then closed
        ' after the loop.
        Conn = eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.OpenCalculateEmployeeAttendanceConnection()

        While (i < EmployeeList.Count)
            Dim ErrorMsg As String = ""



            ' "Random Check Report" always passes True for both flags; the other reports calculate
            ' only while the checkbox is checked and pass False as the last argument.
            If ReportName = "Random Check Report" Then
                ErrorMsg = eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.CalculateEmployeeAttendance(CInt(EmployeeList(i)), FromDate, Todate, ObjTargetDataset, FilterExpression, Conn, True, True)
            Else
                If (chk_RecalculateAttendance.Checked = True) Then
                    ErrorMsg = eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.CalculateEmployeeAttendance(CInt(EmployeeList(i)), FromDate, Todate, ObjTargetDataset, FilterExpression, Conn, chk_RecalculateAttendance.Checked, False)
                End If
            End If
            ' An employee that fails is reported, and the remaining employees are still
            ' recalculated.
            If (ErrorMsg <> "") Then
                ' The label ends up as "<b>Error:</b>Error: ..." because DisplayMessageBox adds
                ' its own prefix.
                DisplayMessageBox("Error: " + ErrorMsg)
            End If

            i += 1
        End While
        eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.CloseCalculateEmployeeAttendanceConnection(Conn)

        EmployeeList.Clear()
        EmployeeList = Nothing
        ' The Catch ignores any exception from the cleanup, for example when ObjTargetDataset is
        ' still Nothing.
        Try
            ObjTargetDataset.Clear()
            ObjTargetDataset.Dispose()
            ObjTargetDataset = Nothing
        Catch ex As Exception
        Finally
            ObjTargetDataset = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Appends clauses to the ByRef filter, each ending in "and", and finishes with
    ''' "EmployeeId&gt;0" so the chain always ends in a complete condition. It returns False after
    ''' showing a message when a checked department or company filter has nothing selected.
    ''' </summary>
    Private Function GetFilterExpression(ByRef FilterExpression As String) As Boolean

        If chk_FilterEmployee.Checked Then

            If chk_Exact.Checked Then
                If txt_EmployeeCode.Text <> "" Then
                    ' Single quotes are doubled, so a code such as A'1 becomes "
                    ' EmployeeCode='A''1' and ".
                    FilterExpression += " EmployeeCode='" & txt_EmployeeCode.Text.Replace("'", "''") & "' and "
                End If
                If txt_EmployeeName.Text <> "" Then
                    FilterExpression += " EmployeeName='" & txt_EmployeeName.Text.Replace("'", "''") & "' and "
                End If
            Else
                If txt_EmployeeCode.Text <> "" Then
                    FilterExpression += " EmployeeCode Like '%" & txt_EmployeeCode.Text.Replace("'", "''") & "%' and "
                End If
                If txt_EmployeeName.Text <> "" Then
                    FilterExpression += " EmployeeName Like '%" & txt_EmployeeName.Text.Replace("'", "''") & "%' and "
                End If
            End If

            ' Dropdown choices are still matched with Like '%...%', so a picked value also matches
            ' any entry that contains it.
            If drp_EmployeeDesignation.SelectedValue <> "All" Then
                FilterExpression += " Designation Like '%" & drp_EmployeeDesignation.Text.Replace("'", "''") & "%' and "
            End If

            If drp_EmployeeLocation.SelectedValue <> "All" Then
                FilterExpression += " Location Like '%" & drp_EmployeeLocation.Text.Replace("'", "''") & "%' and "
            End If

            If (drp_EmployeeType.SelectedValue) <> "All" Then
                FilterExpression += " EmployementType Like '%" & drp_EmployeeType.Text.Replace("'", "''") & "%' and "
            End If

            ' Category is matched by numeric Id; "0" is the "All" entry added in LoadCategory.
            If Not drp_EmployeeCategory.SelectedValue = "0" Then
                FilterExpression += " CategoryId=" & drp_EmployeeCategory.SelectedValue & " and "
            End If

        End If


        ' The department clause is considered only when the department filter is checked and the
        ' list box's Rows property isn't 0.
        If chk_FilterDepartment.Checked AndAlso Lst_FilterDepartment.Rows <> 0 Then
            Dim SelDepts As String = ""

            For Each item As ListItem In Lst_FilterDepartment.Items
                If item.Selected Then
                    SelDepts += item.Value & ","
                End If
            Next

            If Not rdo_SelectAllDepartment.Checked Then
                If SelDepts <> "" Then
                    ' The trailing comma is removed, so selected Ids 3 and 7 become " DepartmentId
                    ' In(3,7) and ".
                    SelDepts = SelDepts.Substring(0, SelDepts.Length - 1)
                    FilterExpression += " DepartmentId In(" & SelDepts & ") and "
                Else
                    DisplayMessageBox("Please select Atleast One Department.")
                    Return False
                End If
            End If
        End If
        ' With the company filter on and "select all" chosen, no company clause is added.
        If chk_FilterCompany.Checked Then
            If Lst_FilterCompany.Rows = 0 Then
                DisplayMessageBox("Please select Atleast One Company.")
                Return False
            End If
            Dim SelCompanys As String = ""
            Dim Count As Integer = 0

            For Each item As ListItem In Lst_FilterCompany.Items
                If item.Selected Then
                    SelCompanys += item.Value & ","
                End If
            Next

            If Not rdo_SelectAllCompany.Checked Then
                If SelCompanys <> "" Then
                    SelCompanys = SelCompanys.Substring(0, SelCompanys.Length - 1)
                    ' This clause ends in "and" with no trailing space; the final term begins with
                    ' a space, so the expression stays valid.
                    FilterExpression += " CompanyId In(" & SelCompanys & ") and"
                Else
                    DisplayMessageBox("Please select Atleast One Company.")
                    Return False
                End If
            End If
        Else
            ' Without the company filter, employees are limited to the companies in the logged-in
            ' user's CompanyIdList.
            FilterExpression += " CompanyId In(" & CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList & ") and "
        End If
        FilterExpression += " EmployeeId>0"
        Return True
    End Function
#End Region
End Class
