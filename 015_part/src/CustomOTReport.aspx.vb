' Builds a custom overtime report for a date range and shows it in a local ReportViewer. On the
' first request, Page_Load checks the referrer, auth token, login, licence limits and permission,
' then fills the filter lists, the overtime settings and the default dates. On postback,
' btn_GenerateReport_Click parses and saves the multipliers and transaction codes, checks the
' dates and builds a DataTable-style filter string. It then loads the matching employees, may
' recalculate attendance, and calls Generate_Monthly_Status_Report. That method fills
' ObjSourceDataset, folds each employee's rows into an AttendanceDetails dataset through
' CalculateCustomOTDetails, adds the date and header tables, and binds the four tables and the
' report parameters to MonthlyCustomOTReport.rdlc.
Imports System.Drawing
Imports Microsoft.Reporting.WebForms
Imports System.ComponentModel
Imports System.Data.OleDb
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Manage
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Utilities

Public Class Reports_CustomOTReport
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Code-behind fields bound by ID to server controls in the markup; WithEvents lets the Handles
    ''' clauses below attach to their events.
    ''' </summary>
    Protected WithEvents trHeader As System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents ReportViewer1 As Microsoft.Reporting.WebForms.ReportViewer
    Protected WithEvents ScriptManager1 As System.Web.UI.ScriptManager
    Protected WithEvents tblReport As System.Web.UI.HtmlControls.HtmlTable
    Protected WithEvents Header1 As header
    Protected WithEvents Label3 As System.Web.UI.WebControls.Label
    Protected WithEvents txt_NormalOTValue As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_HolidayOTValue As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_WeeklyOffOTValue As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_WorkDurationCode As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_NormalOTCode As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_HolidayCode As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_WeeklyOffCode As System.Web.UI.WebControls.TextBox
    Protected WithEvents Label2 As System.Web.UI.WebControls.Label
    Protected WithEvents drp_GroupOrder As System.Web.UI.WebControls.DropDownList
    Protected WithEvents tdSelectMonth As System.Web.UI.HtmlControls.HtmlTableCell
    Protected WithEvents Drp_FromDateDD As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_FromDateMM As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_FromDateYYYY As System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_SelectMonth As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Td1 As System.Web.UI.HtmlControls.HtmlTableCell
    Protected WithEvents tdSelectYear As System.Web.UI.HtmlControls.HtmlTableCell
    Protected WithEvents Drp_ToDateDD As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_ToDateMM As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_ToDateYYYY As System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_SelectYrear As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Td2 As System.Web.UI.HtmlControls.HtmlTableCell
    Protected WithEvents Td3 As System.Web.UI.HtmlControls.HtmlTableCell
    Protected WithEvents Td4 As System.Web.UI.HtmlControls.HtmlTableCell
    Protected WithEvents Tr1 As System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents chk_FilterEmployee As System.Web.UI.WebControls.CheckBox
    Protected WithEvents txt_EmployeeCode As System.Web.UI.WebControls.TextBox
    Protected WithEvents chk_Exact As System.Web.UI.WebControls.CheckBox
    Protected WithEvents txt_EmployeeName As System.Web.UI.WebControls.TextBox
    Protected WithEvents drp_EmployeeCategory As System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_EmployeeDesignation As System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_EmployeeLocation As System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_EmployeeType As System.Web.UI.WebControls.DropDownList
    Protected WithEvents chk_FilterCompany As System.Web.UI.WebControls.CheckBox
    Protected WithEvents Lst_FilterCompany As System.Web.UI.WebControls.ListBox
    Protected WithEvents rdo_SelectAllCompany As System.Web.UI.WebControls.RadioButton
    Protected WithEvents rdo_DeselectAllCompany As System.Web.UI.WebControls.RadioButton
    Protected WithEvents chk_FilterDepartment As System.Web.UI.WebControls.CheckBox
    Protected WithEvents Lst_FilterDepartment As System.Web.UI.WebControls.ListBox
    Protected WithEvents rdo_SelectAllDepartment As System.Web.UI.WebControls.RadioButton
    Protected WithEvents rdo_DeselectAllDepartment As System.Web.UI.WebControls.RadioButton
    Protected WithEvents Label1 As System.Web.UI.WebControls.Label
    Protected WithEvents rbtn_FileFormat As System.Web.UI.WebControls.RadioButtonList
    Protected WithEvents trReportFormat As System.Web.UI.HtmlControls.HtmlTableRow
    Protected WithEvents chk_RecalculateAttendance As System.Web.UI.WebControls.CheckBox
    Protected WithEvents chk_ShowCompanyLogo As System.Web.UI.WebControls.CheckBox
    Protected WithEvents btn_GenerateReport As System.Web.UI.WebControls.Button
    Protected WithEvents lblStatus As System.Web.UI.WebControls.Label
    Protected WithEvents ReportProtoType As OboutInc.Window.Window
    Protected WithEvents Lnk_SelectAllDepartment As System.Web.UI.WebControls.LinkButton
    Protected WithEvents Lnk_DeSelectAllDepartment As System.Web.UI.WebControls.LinkButton
    Protected WithEvents Lnk_SelectAllCompany As System.Web.UI.WebControls.LinkButton
    Protected WithEvents Lnk_DeSelectAllCompany As System.Web.UI.WebControls.LinkButton
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Shared by the Load* methods and LoadCutomOTSettings; several of them replace it with a new
    ''' ErrorObj before calling the library, so a message left from an earlier call does not carry
    ''' over.
    ''' </summary>
    Private objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
    ''' <summary>
    ''' A page object is created for each request, so on a postback this is empty until
    ''' Generate_Monthly_Status_Report sets it. GetReportDetails and getAttendanceDates read it to
    ''' choose their branches.
    ''' </summary>
    Private ReportType As String

    ''' <summary>
    ''' Filled by LoadReportData through a ByRef argument. CalculateCustomOTDetails removes rows
    ''' from it as they are matched, and Generate_Monthly_Status_Report clears it and sets it to
    ''' Nothing once the report data is built.
    ''' </summary>
    Dim ObjSourceDataset As New DataSet
    Dim dtDistinctResult As New DataTable
    ''' <summary>
    ''' Shared, so one dictionary is kept for every request in the application domain, not one per
    ''' page.
    ''' </summary>
    Private Shared dictWeekList As New Dictionary(Of String, String)
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Except on paths containing "Default", a request that arrives without a referrer is sent
        ' to the logout page.
        If Not Request.FilePath().Contains("Default") Then
            Dim Pagename As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                Pagename = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If Pagename = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The token must exist both in session and in the cookie, and the two must be equal.
        ' Response.Redirect with a single argument ends the response, so nothing after it runs for
        ' that request.
        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        ' Runs after the token checks. The script moves the parent window, which lets the page
        ' work when it is hosted in a frame. Exit Sub stops all further loading.
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub
        End If

        ' First load only. The licence and permission checks may redirect. The date drop-downs are
        ' filled before their SelectedValue is set, because a value must match an existing item.
        If Page.IsPostBack = False Then
            tblReport.Visible = False
            trReportFormat.Visible = False
            CheckLicenseKeyLimit()
            CheckPermission()
            LoadCutomOTSettings()
            LoadDateInFromDateDrp() ' load Dropdown in YrearDD MmDD mmTm
            LoadDateInToDateDrp() ' load Dropdown in YrearDD MmDD mmTm
            LoadCompany()
            LoadDepartment()
            LoadCategory()
            LoadEmployeeType()
            LoadDesignation()
            LoadLocation()
            LoadMonthYearForReport()
            ' These are set to today's date and then replaced by
            ' SetDateForMonthlyAttendanceReport, which picks the attendance period that contains
            ' the current month.
            Drp_FromDateDD.SelectedValue = Now.Date.Day
            Drp_FromDateMM.SelectedValue = Now.Date.Month
            Drp_FromDateYYYY.SelectedValue = Now.Date.Year
            Drp_ToDateDD.SelectedValue = Now.Date.Day
            Drp_ToDateMM.SelectedValue = Now.Date.Month
            Drp_ToDateYYYY.SelectedValue = Now.Date.Year
            ReportProtoType.Title = "Custom OT Report"
            ReportType = "Custom OT Report"
            SetDateForMonthlyAttendanceReport()
            ' When any ReportName query value is present, the day/month/year pickers are shown
            ' instead of the month and year lists, and the two header cells are relabelled.
            If Not Request.QueryString("ReportName") Is Nothing Then
                Drp_FromDateDD.Visible = True
                Drp_FromDateMM.Visible = True
                Drp_FromDateYYYY.Visible = True
                Drp_ToDateDD.Visible = True
                Drp_ToDateMM.Visible = True
                Drp_ToDateYYYY.Visible = True
                drp_SelectYrear.Visible = False
                drp_SelectMonth.Visible = False
                tdSelectMonth.InnerText = "From Date"
                tdSelectYear.InnerText = "To Date"
            End If

        End If
    End Sub

    ''' <summary>
    ''' Normal and holiday multipliers default to "1"; the weekly-off box gets no default. If the
    ''' settings table has a row, all seven boxes are filled from it. An exception part way through
    ''' leaves the boxes filled before it unchanged and is ignored. Tables(0) must exist after the
    ''' library call.
    ''' </summary>
    Private Sub LoadCutomOTSettings()
        Dim objDataSet As New DataSet
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        eTimeTrackLiteLibrary.Manage.ReportManagement.GetCustomOTSettings(objError, objDataSet)
        txt_NormalOTValue.Text = "1"
        txt_HolidayOTValue.Text = "1"
        If objDataSet.Tables(0).Rows.Count > 0 Then
            Try
                txt_NormalOTValue.Text = objDataSet.Tables(0).Rows(0)!NormalOTMultiplyBy.ToString
                txt_HolidayOTValue.Text = objDataSet.Tables(0).Rows(0)!HolidayOTMultiplyBy.ToString
                txt_WeeklyOffOTValue.Text = objDataSet.Tables(0).Rows(0)!WeekOffOTMultiplyBy.ToString
                txt_WorkDurationCode.Text = objDataSet.Tables(0).Rows(0)!WorkDurationTransactionCode.ToString
                txt_NormalOTCode.Text = objDataSet.Tables(0).Rows(0)!NormalOTTransactionCode.ToString
                txt_HolidayCode.Text = objDataSet.Tables(0).Rows(0)!HolidayOTTransactionCode.ToString
                txt_WeeklyOffCode.Text = objDataSet.Tables(0).Rows(0)!WeeklyOffOTTransactionCode.ToString
            Catch ex As Exception

            End Try

        End If
        objDataSet.Dispose()
        objDataSet = Nothing
    End Sub

    ''' <summary>
    ''' Loads the registered employee and device counts, then applies one of three rules from the
    ''' session's MasterSettings. An unlicensed, non-trial install is refused when it has expired or
    ''' exceeds 5 devices or 200 employees. A trial install is refused only on those two counts. A
    ''' valid licence is checked against LDevices and LEmployees, but only while the device count is
    ''' below 990. Any refusal redirects to the violation page.
    ''' </summary>
    Public Sub CheckLicenseKeyLimit()
        Dim iRegisteredCount As Integer = 0
        Dim iDeviceCount As Integer = 0
        Dim objException As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.getEmployeeAndDeviceCount(iRegisteredCount, iDeviceCount, objException)
        If Not CType(Session("MasterSettings"), MasterSettings).IsValidLicense And Not CType(Session("MasterSettings"), MasterSettings).IsTrialLicense Then
            'Get License Key Info
            Dim dtExpiryDate As Date = CDate(CType(Session("MasterSettings"), MasterSettings).ExpiryDate)
            ' Both dates are formatted as fixed-width yyyy-MM-dd strings, so string order matches
            ' date order. "Or" evaluates every operand.
            If dtExpiryDate.ToString("yyyy-MM-dd") < Now.ToString("yyyy-MM-dd") Or _
            iDeviceCount > 5 Or _
            iRegisteredCount > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf Not CType(Session("MasterSettings"), MasterSettings).IsValidLicense And CType(Session("MasterSettings"), MasterSettings).IsTrialLicense Then
            If iDeviceCount > 5 Or _
            iRegisteredCount > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf iDeviceCount < 990 Then
            If iDeviceCount > CType(Session("MasterSettings"), MasterSettings).LDevices _
            Or iRegisteredCount > CType(Session("MasterSettings"), MasterSettings).LEmployees Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Assumes Session("LoginUser") holds a User; Page_Load has already redirected when it is
    ''' missing.
    ''' </summary>
    Public Sub CheckPermission()
        If Not CType(Session("LoginUser"), User).PermissionNameList.Contains("GenerateReports") Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub

    ''' <summary>
    ''' Monthly AttendanceReport Custom Report  
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Sub btn_GenerateReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_GenerateReport.Click
        ' Each multiplier is parsed with CDbl, which follows the server's current culture. The
        ' first one that fails shows its message and stops before anything is saved.
        Dim NormalOTValue As Double = 1
        Dim HolidayValue As Double = 1
        Dim WEValue As Double = 1
        Try
            NormalOTValue = CDbl(txt_NormalOTValue.Text)
        Catch exAll As Exception
            DisplayMessageBox("Invalid Normal OT Value.")
            Exit Sub
        End Try
        Try
            HolidayValue = CDbl(txt_HolidayOTValue.Text)
        Catch exAll As Exception
            DisplayMessageBox("Invalid Holiday OT Value.")
            Exit Sub
        End Try
        Try
            WEValue = CDbl(txt_WeeklyOffOTValue.Text)
        Catch exAll As Exception
            DisplayMessageBox("Invalid Weekly Off OT Value.")
            Exit Sub
        End Try
        ' The settings are saved before any date check, so they are stored even when the report is
        ' then refused. A multiplier that fails to parse stops the request before anything is saved.
        eTimeTrackLiteLibrary.Manage.ReportManagement.UpdateCustomOTSettings(txt_WorkDurationCode.Text.Trim, txt_NormalOTCode.Text.Trim, txt_HolidayCode.Text.Trim, txt_WeeklyOffCode.Text.Trim, NormalOTValue, HolidayValue, WEValue, objError)
        Dim strFromDate As String = ""
        Dim strToDate As String = ""
        Dim strLoadFromDate As String = ""
        Dim strLoadToDate As String = ""
        Dim FilterExpression As String = ""
        Dim alEmployeeList As System.Collections.ArrayList
        alEmployeeList = New System.Collections.ArrayList
        ' Dates are built only when the window title is the custom OT title set on first load.
        If ReportProtoType.Title = "Custom OT Report" Then
            ' Built from the drop-down values as year-month-day strings, with each part in the
            ' form the drop-downs hold it.
            strLoadFromDate = Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value
            strLoadToDate = Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value
            If CommonFunctions.ValidateTime(strLoadFromDate) = False Then
                DisplayMessageBox("Invalid From Date.")
                Exit Sub
            End If
            If CommonFunctions.ValidateTime(strLoadToDate) = False Then
                DisplayMessageBox("Invalid To Date.")
                Exit Sub
            End If
            ' Equal dates are allowed, giving a one-day report.
            If CDate(strLoadFromDate) > CDate(strLoadToDate) Then
                DisplayMessageBox("To Date  must be Greater than From Date.")
                Exit Sub
            End If
            ' DateDiff counts day boundaries, so the inclusive range can be at most 31 days. Day 1
            ' to day 31 of a month gives 30 and is accepted. Day 1 to day 1 of the next month
            ' after a 31-day month gives 31 and is refused.
            If DateDiff(DateInterval.Day, CDate(strLoadFromDate), CDate(strLoadToDate)) > 30 Then
                DisplayMessageBox("This Report Can be generated only for a max of 31 days.")
                Exit Sub
            End If
            Dim date_from As Date = Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value
            ' The range runs from the start of the first day to the last second of the final day.
            strFromDate = date_from.ToString("yyyy-MM-dd") & " 00:00:00"
            Dim date_To As Date = Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value
            strToDate = date_To.ToString("yyyy-MM-dd") & " 23:59:59"
            ' CDate of today's date string is today at midnight, so any end on or after today is
            ' replaced with today. A range ending today therefore ends at midnight, not at
            ' 23:59:59.
            If CDate(strToDate) > CDate(Now.ToString("yyyy-MM-dd")) Then
                strToDate = CDate(Now.ToString("yyyy-MM-dd"))
            End If

            ' Wrapped in # date-literal delimiters. These strings are passed on unchanged to
            ' calculateAttendance, LoadReportData and the generator, which convert them with
            ' CDate.
            strFromDate = "#" & strFromDate & "#"
            strToDate = "#" & strToDate & "#"
        End If
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' A False result means a message has already been shown; nothing is queried.
        ' FilterExpression is filled ByRef and reused for the employee list, the recalculation and
        ' the attendance query.
        If GetFilterExpressionForEmployeeArrayList(FilterExpression) Then
            ' The employee list is limited to the user's CompanyIdList and AccessInvisible setting
            ' as well as the filter. An empty list stops with "No Record Found".
            eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeDetailsInArraylist(CType(Session("LoginUser"), User).CompanyIdList, CType(Session("LoginUser"), User).AccessInvisible, FilterExpression, alEmployeeList, objError, Nothing)
            If objError.Message = "" Then
                If alEmployeeList.Count <= 0 Then
                    DisplayMessageBox("No Record Found")
                    Exit Sub
                Else
                    ' Recalculation happens before the report data is read, so LoadReportData sees
                    ' the rewritten attendance rows.
                    If chk_RecalculateAttendance.Checked Then
                        calculateAttendance(CDate(strFromDate), CDate(strToDate), FilterExpression)
                    End If
                End If
            Else
                DisplayMessageBox(objError.Message)
                Exit Sub
            End If
        Else
            Exit Sub
        End If
        ' Reached only when the employee list is non-empty and no error was reported.
        Generate_Monthly_Status_Report(FilterExpression, strFromDate, strToDate, alEmployeeList)

    End Sub
    ''' <summary>
    ''' Turns the employee list and attendance rows into report tables, binds them to ReportViewer1,
    ''' and shows the report table only when at least one employee row was produced.
    ''' </summary>
    Private Sub Generate_Monthly_Status_Report(ByVal FilterExpression As String, ByVal FromDate As String, ByVal ToDate As String, ByVal objEmployeeList As ArrayList)

        ' Set before GetReportDetails and getAttendanceDates, which branch on it.
        ReportType = "Custom OT Report"
        Dim ShowCompanyLogo As String = "N"
        If chk_ShowCompanyLogo.Checked = True Then
            ShowCompanyLogo = "Y"
        End If
        Dim ObjTargetDataset As AttendanceDetails
        Dim intNumberOfDays As Integer
        ObjTargetDataset = New AttendanceDetails
        Dim cnt As Integer = 0
        Dim objError As New ErrorObj
        Dim reportName As String = ReportProtoType.Title
        ' Whole days from the start to the end timestamp. Day 1 00:00 to day 31 23:59:59 gives 30,
        ' and CalculateCustomOTDetails loops 0 to 30, covering 31 dates.
        intNumberOfDays = CType(DateDiff(DateInterval.Day, CDate(FromDate), CDate(ToDate)), Integer)
        If objEmployeeList.Count < 1 Then
            DisplayMessageBox(" No Employee Exists.")
            Exit Sub
        End If

        ' Fills the ObjSourceDataset field through the ByRef argument. If the library reports an
        ' error, a message is shown but execution continues to the row check below.
        LoadReportData(FilterExpression, FromDate, ToDate, ObjSourceDataset)

        If ObjSourceDataset.Tables(0).Rows.Count > 0 Then

            ' Employees are processed in list order. Because matched rows are removed from the
            ' source table, each later Select scans a smaller table.
            While cnt < objEmployeeList.Count

                If ReportType = "Custom OT Report" Then
                    CalculateCustomOTDetails(objEmployeeList(cnt), intNumberOfDays, CDate(FromDate), ObjSourceDataset, ObjTargetDataset, ReportType)
                End If

                cnt = cnt + 1
            End While

            ' Must run after the employee loop and before the data sources are built, because rds4
            ' reads the Dates table it fills.
            getAttendanceDates(CDate(FromDate), CDate(ToDate), ObjTargetDataset)
            GetReportDetails(ObjTargetDataset, FromDate, ToDate, ReportProtoType.Title)

            ' Each Name must match a dataset name declared in the rdlc file, or the local report
            ' cannot bind that table.
            Dim rds1 As ReportDataSource = New ReportDataSource()
            rds1.Name = "AttendanceDetails_AttendanceLog"
            rds1.Value = ObjTargetDataset.Tables("AttendanceLog")

            Dim rds2 As ReportDataSource = New ReportDataSource()
            rds2.Name = "AttendanceDetails_ReportDetails"
            rds2.Value = ObjTargetDataset.Tables("ReportDetails")


            Dim rds3 As ReportDataSource = New ReportDataSource()
            rds3.Name = "AttendanceDetails_EmployeeAttendance"
            rds3.Value = ObjTargetDataset.Tables("EmployeeAttendance")


            Dim rds4 As ReportDataSource = New ReportDataSource()
            rds4.Name = "AttendanceDetails_Dates"
            rds4.Value = ObjTargetDataset.Tables("Dates")

            ' Reset discards any report loaded by an earlier request before the new path, data
            ' sources and parameters are applied.
            Me.ReportViewer1.Reset()
            ReportViewer1.ProcessingMode = ProcessingMode.Local
            ReportViewer1.PageCountMode = PageCountMode.Estimate
            ReportViewer1.BackColor = Color.White
            ReportViewer1.LocalReport.EnableExternalImages = True
            ReportViewer1.LocalReport.DataSources.Clear()
            ReportViewer1.LocalReport.DataSources.Add(rds1)
            ReportViewer1.LocalReport.DataSources.Add(rds2)
            ReportViewer1.LocalReport.DataSources.Add(rds3)
            ReportViewer1.LocalReport.DataSources.Add(rds4)

            If ReportType = "Custom OT Report" Then

                ReportViewer1.LocalReport.ReportPath = "Reports/MonthlyCustomOTReport.rdlc"
                Dim RpGroupType As String = drp_GroupOrder.SelectedValue

                Dim reportParameters As New List(Of Microsoft.Reporting.WebForms.ReportParameter)

                Dim rpGroupType1 As New Microsoft.Reporting.WebForms.ReportParameter("RpGroupType", RpGroupType)
                reportParameters.Add(rpGroupType1)
                Dim ShowLogo As New Microsoft.Reporting.WebForms.ReportParameter("ShowLogo", ShowCompanyLogo)
                reportParameters.Add(ShowLogo)
                ' The multipliers are passed as the raw text of the boxes, not as the parsed
                ' doubles, so the report receives them exactly as typed.
                Dim NormalOTValue As New Microsoft.Reporting.WebForms.ReportParameter("NormalOTValue", txt_NormalOTValue.Text)
                reportParameters.Add(NormalOTValue)
                Dim HolidayOTValue As New Microsoft.Reporting.WebForms.ReportParameter("HolidayOTValue", txt_HolidayOTValue.Text)
                reportParameters.Add(HolidayOTValue)
                Dim WeeklyOffOTValue As New Microsoft.Reporting.WebForms.ReportParameter("WeeklyOffOTValue", txt_WeeklyOffOTValue.Text)
                reportParameters.Add(WeeklyOffOTValue)

                ' Codes are trimmed the same way as when they were saved in the click handler.
                Dim RpWorkDurationCode As New Microsoft.Reporting.WebForms.ReportParameter("WorkDurationCode", txt_WorkDurationCode.Text.Trim)
                reportParameters.Add(RpWorkDurationCode)
                Dim RpNormalOTCode As New Microsoft.Reporting.WebForms.ReportParameter("NormalOTCode", txt_NormalOTCode.Text.Trim)
                reportParameters.Add(RpNormalOTCode)
                Dim RpHolidayOTCode As New Microsoft.Reporting.WebForms.ReportParameter("HolidayOTCode", txt_HolidayCode.Text.Trim)
                reportParameters.Add(RpHolidayOTCode)
                Dim RpWeeklyOffOTCode As New Microsoft.Reporting.WebForms.ReportParameter("WeeklyOffOTCode", txt_WeeklyOffCode.Text.Trim)
                reportParameters.Add(RpWeeklyOffOTCode)

                Me.ReportViewer1.LocalReport.SetParameters(reportParameters)

            End If

            ' Clearing the Tables collections detaches the tables from both datasets; the
            ' ReportDataSource objects still hold the tables they were given. The source field is
            ' set to Nothing only on these two paths.
            If ObjTargetDataset.Tables("EmployeeAttendance").Rows.Count > 0 Then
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
                DisplayMessageBox("No Record Exists.")
            End If
        Else
            DisplayMessageBox("No AttendanceLog exists .")
        End If
    End Sub

    ''' <summary>
    ''' Totals one employee's worked minutes and overtime over Days+1 dates, starting at Fromdate,
    ''' and adds one EmployeeAttendance row to dsTarget. Only days with exactly one source row
    ''' count. Overtime goes into a weekly-off, holiday or normal bucket, and each bucket is scaled
    ''' by its multiplier. Each matched row is removed from dsSource.
    ''' </summary>
    Private Sub CalculateCustomOTDetails(ByVal objEmployee As Employee, ByVal Days As Integer, ByVal Fromdate As DateTime, ByVal dsSource As DataSet, ByRef dsTarget As DataSet, ByVal ReportType As String)
        Dim NormalOTValue As Double = 1
        Dim HolidayValue As Double = 1
        Dim WEValue As Double = 1
        ' The multipliers are parsed again from the text boxes on every call. Text that CDbl
        ' cannot read falls back to 1, though the click handler refuses such text before this runs.
        Try
            NormalOTValue = CDbl(txt_NormalOTValue.Text)
        Catch exAll As Exception

        End Try
        Try
            HolidayValue = CDbl(txt_HolidayOTValue.Text)
        Catch exAll As Exception

        End Try
        Try
            WEValue = CDbl(txt_WeeklyOffOTValue.Text)
        Catch exAll As Exception

        End Try
        ' The row is created up front but added to the table only when some total is above zero.
        Dim drNewRow As DataRow = dsTarget.Tables("EmployeeAttendance").NewRow
        drNewRow("EmployeeId") = objEmployee.EmployeeId
        drNewRow("EmployeeCode") = objEmployee.EmployeeCode
        drNewRow("EmployeeName") = objEmployee.EmployeeName
        drNewRow("Department") = objEmployee.DepartmentSName
        drNewRow("Company") = objEmployee.CompanySName
        drNewRow("CompanyLogo") = objEmployee.CompanyLogo
        Dim cnt As Integer = 0
        Dim dtFromDate As DateTime = Fromdate
        Dim NormalOTMin As Double = 0.0
        Dim WeeklyOffOTMin As Double = 0.0
        Dim HolidayOTMin As Double = 0.0
        Dim presentTime As Double = 0
        Dim objDateFormat As New DateFormat
        Dim isPresentDay As Boolean = False
        Dim dr As DataRow()
        Dim presTime, otMinutes As Integer
        Dim NormalOTTime, HolidayOTTime, WeekEndOTTime As String
        For cnt = 0 To Days
            ' The # literal carries no time, so only rows whose AttendanceDate is that date at
            ' midnight match.
            dr = dsSource.Tables(0).Select("EmployeeId=" & objEmployee.EmployeeId & " and AttendanceDate=#" & dtFromDate.ToString("yyyy-MM-dd") & "#")
            ' A day with no row, or with more than one row for this employee, adds nothing.
            If dr.Length = 1 Then
                isPresentDay = True
                presTime = CInt(dr(0)!Duration)
                If presTime <> 0 Then
                    presentTime += presTime
                End If
                otMinutes = CInt(dr(0)!OverTime)
                If otMinutes <> 0 Then
                    ' Weekly off takes precedence over holiday. A row with Present 1, WeeklyOff 1,
                    ' Holiday 1 and OverTime 90 adds 90 to the weekly-off total. With Present 0,
                    ' the same 90 minutes count as normal overtime.
                    If CDbl(dr(0)!Present) > 0 And CInt(dr(0)!WeeklyOff) > 0 Then
                        WeeklyOffOTMin += otMinutes
                    ElseIf CDbl(dr(0)!Present) > 0 And CInt(dr(0)!Holiday) > 0 Then
                        HolidayOTMin += otMinutes
                    Else
                        NormalOTMin += otMinutes
                    End If
                End If
                ' Removing the matched row keeps it from being seen again.
                dsSource.Tables(0).Rows.Remove(dr(0))
            End If
            dtFromDate = DateAdd(DateInterval.Day, 1, dtFromDate)
        Next

        ' Each bucket is multiplied before rounding, and CInt rounds halves to even. 45 normal
        ' minutes at 1.5 gives 67.5, which becomes 68. 90 minutes at 1.5 gives 135.
        If WeeklyOffOTMin > 0 Or HolidayOTMin > 0 Or presentTime > 0 Or NormalOTMin > 0 Then
            'Present Day
            drNewRow("PresentDays") = objDateFormat.ConvertMinuteToProperFormat(CInt(presentTime))
            'NormalOT
            NormalOTTime = objDateFormat.ConvertMinuteToProperFormat(CInt(NormalOTMin * NormalOTValue))
            ' The normal-overtime total goes in the PayDays column, weekly-off overtime in
            ' DaysOnWhichWeekEndWorked and holiday overtime in HolidayPresent. The report reads
            ' these column names.
            drNewRow("PayDays") = NormalOTTime
            'WeekEnd OT Present
            WeekEndOTTime = objDateFormat.ConvertMinuteToProperFormat(CInt(WeeklyOffOTMin * WEValue))
            drNewRow("DaysOnWhichWeekEndWorked") = WeekEndOTTime
            'Holiday OT Present
            HolidayOTTime = objDateFormat.ConvertMinuteToProperFormat(CInt(HolidayOTMin * HolidayValue))
            drNewRow("HolidayPresent") = HolidayOTTime
            If isPresentDay Then
                dsTarget.Tables("EmployeeAttendance").Rows.Add(drNewRow)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Calculate Attendence Status Report
    ''' </summary>
    ''' <param name="FromDate"></param>
    ''' <param name="Todate"></param>
    ''' <remarks></remarks>
    Private Sub calculateAttendance(ByVal FromDate As Date, ByVal Todate As Date, ByVal FilterExpression As String)

        ' Loads the employee IDs for the same filter in ascending order. When the checkbox is set,
        ' it deletes the existing attendance logs for the range, then calculates each employee
        ' over one shared connection and closes it.
        Dim arrayemp As New ArrayList()
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeIdList(arrayemp, CType(Session("LoginUser"), User).CompanyIdList, FilterExpression, " asc")
        Dim cnt As Integer = 0
        Dim dsCalculateAttendance As DataSet = Nothing
        Dim error_obj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        If chk_RecalculateAttendance.Checked Then
            ' A failed delete stops before any employee is calculated.
            eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.DeleteAttendanceLogByFilter(CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, FilterExpression, FromDate, Todate, error_obj)
            If error_obj.Message <> "" Then
                DisplayMessageBox(error_obj.Message)
                Exit Sub
            End If
        End If

        ' One connection is opened for the whole loop and passed to every
        ' CalculateEmployeeAttendance call.
        Dim conEmpAtt As OleDbConnection = eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.OpenCalculateEmployeeAttendanceConnection
        While cnt < arrayemp.Count
            Dim errmsg As String = ""
            ' An error message is shown, and the remaining employees are still calculated.
            errmsg = eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.CalculateEmployeeAttendance(CInt(arrayemp(cnt)), FromDate, Todate, dsCalculateAttendance, FilterExpression, conEmpAtt, chk_RecalculateAttendance.Checked, False)
            If errmsg <> "" Then
                DisplayMessageBox(errmsg)
            End If
            cnt = cnt + 1
        End While
        ' Reached after the loop has gone through every employee.
        eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.CloseCalculateEmployeeAttendanceConnection(conEmpAtt)
        If Not arrayemp Is Nothing Then
            arrayemp.Clear()
        End If
        arrayemp = Nothing
        ' If dsCalculateAttendance is still Nothing, Clear throws a NullReferenceException, which
        ' is caught. Finally clears the reference either way.
        Try
            dsCalculateAttendance.Clear()
            dsCalculateAttendance.Dispose()
        Catch ex As Exception

        Finally
            dsCalculateAttendance = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Appends date-only bounds to the employee filter. A filter ending in " EmployeeId&gt;0"
    ''' becomes " EmployeeId&gt;0 and AttendanceDate &gt;= #...# and AttendanceDate &lt;= #...#".
    ''' The time parts are dropped, so the whole final day is included. An error is shown, but the
    ''' caller still reads Tables(0).
    ''' </summary>
    Private Sub LoadReportData(ByVal FilterExpression As String, ByVal FromDate As String, ByVal ToDate As String, ByRef ObjSourceDataset As DataSet)
        FilterExpression = FilterExpression & " and AttendanceDate >= #" & CDate(FromDate).ToString("yyyy-MM-dd") & "# and AttendanceDate <= #" & CDate(ToDate).ToString("yyyy-MM-dd") & "#"
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        eTimeTrackLiteLibrary.Manage.ReportManagement.LoadReportData(FilterExpression, objError, ObjSourceDataset)
        If objError.Message <> "" Then
            DisplayMessageBox(objError.Message)
        End If
    End Sub

    Private Sub GetReportDetails(ByRef TargetDataset As AttendanceDetails, ByVal FromDate As String, ByVal ToDate As String, ByVal ReportName As String)
        If TargetDataset.Tables("ReportDetails").Columns.Count = 0 Then
            Dim dtReportDetails As New DataTable
            dtReportDetails.Columns.Add("ReportName")
            dtReportDetails.Columns.Add("FromDate")
            dtReportDetails.Columns.Add("ToDate")
            dtReportDetails.Columns.Add("PrintDate")
            dtReportDetails.Columns.Add("UserName")
            dtReportDetails.Columns.Add("UserRole")
            dtReportDetails.Columns.Add("Month")
            dtReportDetails.TableName = "AttendanceDetails_ReportDetails"
            TargetDataset.Tables.Add("ReportDetails")
        End If
        ' Appends one header row for the report, with dates formatted as abbreviated month, day
        ' and year.
        Dim drNewRow As DataRow = TargetDataset.Tables("ReportDetails").NewRow
        drNewRow("FromDate") = CDate(FromDate).ToString("MMM dd yyyy")
        drNewRow("ToDate") = CDate(ToDate).ToString("MMM dd yyyy")
        Dim ReportTypeValue As String
        ' Only the "Monthly Hour Wise Summary" type gets a shorter label; every other type is used
        ' as it stands.
        If ReportType = "Monthly Hour Wise Summary" Then
            ReportTypeValue = "Hour Wise Summary"
        Else
            ReportTypeValue = ReportType
        End If
        ' For the custom OT type, ReportName is the window title alone. For another type, such as
        ' "OT Summary", it would be "title (OT Summary)". For a "Random Check Report" title, the
        ' column is left empty.
        If ReportName <> "Random Check Report" Then
            If ReportType = "" Then
                drNewRow("ReportName") = ReportName
            ElseIf ReportType = "Monthly First In Report" Then
                drNewRow("ReportName") = ReportType
            ElseIf ReportType = "Custom OT Report" Then
                drNewRow("ReportName") = ReportName
            Else
                drNewRow("ReportName") = ReportName & " (" & ReportTypeValue & ")"
            End If
        End If
        ' UserRole is left empty. Month is the full month name of the start date.
        drNewRow("PrintDate") = Now.ToString("MMM dd yyyy HH:mm")
        drNewRow("UserName") = CType(Session("LoginUser"), User).Login
        drNewRow("Month") = CDate(FromDate).ToString("MMMM")
        TargetDataset.Tables("ReportDetails").Rows.Add(drNewRow)
    End Sub

    ''' <summary>
    ''' Fills the year and month lists and selects the current month. The numeric Month converts to
    ''' the matching item value.
    ''' </summary>
    Private Sub LoadMonthYearForReport()
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadYearsDropDown(drp_SelectYrear)
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadMonthsDropDown(drp_SelectMonth)
        drp_SelectMonth.SelectedValue = Now.Date.Month

    End Sub

    ''' <summary>
    ''' Adds 40 fixed keys to the Shared dictionary. Dictionary.Add throws ArgumentException when a
    ''' key is already present, and the entries persist across requests, so a second call in the
    ''' same application domain fails on the first key.
    ''' </summary>
    Public Sub LoadDictionaryValuesForReport()
        dictWeekList.Add("Sun1", "1")
        dictWeekList.Add("Mon1", "2")
        dictWeekList.Add("Tue1", "3")
        dictWeekList.Add("Wed1", "4")
        dictWeekList.Add("Thu1", "5")
        dictWeekList.Add("Fri1", "6")
        dictWeekList.Add("Sat1", "7")
        dictWeekList.Add("Sun2", "8")
        dictWeekList.Add("Mon2", "9")
        dictWeekList.Add("Tue2", "10")
        dictWeekList.Add("Wed2", "11")
        dictWeekList.Add("Thu2", "12")
        dictWeekList.Add("Fri2", "13")
        dictWeekList.Add("Sat2", "14")
        dictWeekList.Add("Sun3", "15")
        dictWeekList.Add("Mon3", "16")
        dictWeekList.Add("Tue3", "17")
        dictWeekList.Add("Wed3", "18")
        dictWeekList.Add("Thu3", "19")
        dictWeekList.Add("Fri3", "20")
        dictWeekList.Add("Sat3", "21")
        dictWeekList.Add("Sun4", "22")
        dictWeekList.Add("Mon4", "23")
        dictWeekList.Add("Tue4", "24")
        dictWeekList.Add("Wed4", "25")
        dictWeekList.Add("Thu4", "26")
        dictWeekList.Add("Fri4", "27")
        dictWeekList.Add("Sat4", "28")
        dictWeekList.Add("Sun5", "29")
        dictWeekList.Add("Mon5", "30")
        dictWeekList.Add("Tue5", "31")
        dictWeekList.Add("Wed5", "6d1")
        dictWeekList.Add("Thu5", "7d1")
        dictWeekList.Add("Fri5", "8d1")
        dictWeekList.Add("Sat5", "9d1")
        dictWeekList.Add("week1", "1d1")
        dictWeekList.Add("week2", "2d1")
        dictWeekList.Add("week3", "3d1")
        dictWeekList.Add("week4", "4d1")
        dictWeekList.Add("week5", "5d1")
    End Sub
    ''' <summary>
    ''' Formats minutes as hours:minutes with unpadded hours and two-digit minutes. 135 gives
    ''' "2:15", 60 gives "1:00", 45 gives "00:45" and 5 gives "00:05".
    ''' </summary>
    Public Function ConvertMinuteToProperFormat(ByVal minute As Integer) As String
        If minute >= 60 Then
            Return CStr(minute \ 60) & ":" & Format(minute - (minute \ 60 * 60), "00")
        ElseIf minute < 10 Then
            Return "00:0" & minute.ToString
        Else
            Return "00:" & minute.ToString
        End If
    End Function

    ''' <summary>
    ''' Builds one row of column headers for the report, one column per day, named "1" up to the day
    ''' count plus one. A range that starts on Monday the 1st fills column "1" with "1 M" and column
    ''' "2" with "2 T".
    ''' </summary>
    Private Sub getAttendanceDates(ByVal fromdate As DateTime, ByVal Todate As DateTime, ByRef dsTarget As DataSet)
        Dim dr As DataRow
        Dim dt As New DataTable
        Dim dateCnt As Integer
        dt.TableName = "AttendanceDetails_Dates"
        dsTarget.Tables.Add(dt)
        ' Same day-boundary count as in the generator, so the loop covers the same dates as
        ' CalculateCustomOTDetails.
        dateCnt = CType(DateDiff(DateInterval.Day, fromdate, Todate), Integer)
        Dim weekcnt As Integer = 0
        Dim nextDate As DateTime = fromdate
        While weekcnt <= dateCnt

            ' Columns are added only when missing, so a Dates table that already has them keeps
            ' them.
            If dsTarget.Tables("Dates").Columns(CStr(weekcnt + 1)) Is Nothing Then
                dsTarget.Tables("Dates").Columns.Add(CStr(weekcnt + 1))
            End If

            ' The table always holds a single row: it is created on the first pass, and later
            ' passes write into row 0.
            If dsTarget.Tables("Dates").Rows.Count <> 0 Then
                dr = dsTarget.Tables("Dates").Rows(0)
                dr(CStr(weekcnt + 1)) = nextDate.Day & " " & GetDayOfTheWeek(nextDate.DayOfWeek)
                ' The first-in report uses full yyyy-MM-dd dates instead of day and letter.
                If ReportType = "Monthly First In Report" Then
                    dr(CStr(weekcnt + 1)) = nextDate.ToString("yyyy-MM-dd")
                End If
                dr.AcceptChanges()
            Else
                dr = dsTarget.Tables("Dates").NewRow()
                dr(CStr(weekcnt + 1)) = nextDate.Day & " " & GetDayOfTheWeek(nextDate.DayOfWeek)
                If ReportType = "Monthly First In Report" Then
                    dr(CStr(weekcnt + 1)) = nextDate.ToString("yyyy-MM-dd")
                End If
                dsTarget.Tables("Dates").Rows.Add(dr)
            End If

            nextDate = DateAdd(DateInterval.Day, 1, nextDate)
            weekcnt = weekcnt + 1
        End While
        dt.Dispose()
        dt = Nothing
    End Sub

    ''' <summary>
    ''' Expects DayOfWeek values, where 0 is Sunday. Thursday and Saturday get two letters so they
    ''' differ from Tuesday and Sunday. Any value outside 0 to 6 gives an empty string.
    ''' </summary>
    Public Function GetDayOfTheWeek(ByVal Day As Integer) As String
        Select Case Day
            Case 0
                Return "S"
            Case 1
                Return "M"
            Case 2
                Return "T"
            Case 3
                Return "W"
            Case 4
                Return "Th"
            Case 5
                Return "F"
            Case 6
                Return "St"
            Case Else
                Return ""
        End Select
    End Function
    ''' <summary>
    ''' Generate Filter Expression for Employee ArrayList Method
    ''' </summary>
    ''' <param name="FilterExpression"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetFilterExpressionForEmployeeArrayList(ByRef FilterExpression As String) As Boolean
        ' Each clause ends with " and ", and the final " EmployeeId>0" closes the chain, so the
        ' result is a valid expression even when no filter is set. Exact matching on code "A'1"
        ' gives " EmployeeCode='A''1' and  EmployeeId>0"; single quotes are doubled inside every
        ' literal.
        FilterExpression = ""
        If chk_FilterEmployee.Checked = True Then
            If chk_Exact.Checked = True Then
                If txt_EmployeeCode.Text <> "" Then
                    FilterExpression = FilterExpression & " EmployeeCode='" & txt_EmployeeCode.Text.Replace("'", "''") & "' and "
                End If
                If txt_EmployeeName.Text <> "" Then
                    FilterExpression = FilterExpression & " EmployeeName='" & txt_EmployeeName.Text.Replace("'", "''") & "' and "
                End If
            Else
                If txt_EmployeeCode.Text <> "" Then
                    FilterExpression = FilterExpression & " EmployeeCode Like '%" & txt_EmployeeCode.Text.Replace("'", "''") & "%' and "
                End If
                If txt_EmployeeName.Text <> "" Then
                    FilterExpression = FilterExpression & " EmployeeName Like '%" & txt_EmployeeName.Text.Replace("'", "''") & "%' and "
                End If
            End If

            ' "All" is the first item that LoadDesignation, LoadLocation and LoadEmployeeType add,
            ' so any other selection adds a Like clause on the selected text.
            If drp_EmployeeDesignation.SelectedValue <> "All" Then
                FilterExpression = FilterExpression & " Designation Like '%" & drp_EmployeeDesignation.Text.Replace("'", "''") & "%' and "
            End If
            If drp_EmployeeLocation.SelectedValue <> "All" Then
                FilterExpression = FilterExpression & " Location Like '%" & drp_EmployeeLocation.Text.Replace("'", "''") & "%' and "
            End If
            If drp_EmployeeType.SelectedValue <> "All" Then
                FilterExpression = FilterExpression & " EmployementType Like '%" & drp_EmployeeType.Text.Replace("'", "''") & "%' and "
            End If
            ' "0" is the Id of the "All" entry that LoadCategory adds. Any other value must parse
            ' as a Long, or the request stops with a message.
            If drp_EmployeeCategory.SelectedValue <> "0" Then
                Dim lCategoryId As Long
                If Not Long.TryParse(drp_EmployeeCategory.SelectedValue, lCategoryId) Then
                    DisplayMessageBox("Invalid Category.")
                    Return False
                End If
                FilterExpression = FilterExpression & " CategoryId=" & lCategoryId.ToString() & " and "
            End If
        End If

        If chk_FilterDepartment.Checked = True Then
            If Lst_FilterDepartment.Rows <> 0 Then
                Dim strCtrl As String = ""
                For Each li As ListItem In Lst_FilterDepartment.Items
                    Dim lDepartmentId As Long
                    ' Only selected items with integer values are kept. Selecting IDs 3 and 7
                    ' gives " DepartmentId In(3,7) and ".
                    If li.Selected = True AndAlso Long.TryParse(li.Value, lDepartmentId) Then
                        strCtrl = strCtrl & lDepartmentId.ToString() & ","
                    End If

                Next
                ' With the select-all radio checked, no department clause is added, so employees
                ' of every department pass.
                If rdo_SelectAllDepartment.Checked = False Then
                    If strCtrl <> "" Then
                        strCtrl = strCtrl.Substring(0, strCtrl.Length - 1)
                        FilterExpression = FilterExpression & " DepartmentId In(" & strCtrl & ") and "
                    Else
                        DisplayMessageBox("Please select Atleast One Department.")
                        Return False
                    End If
                End If
            End If
        End If

        ' Same pattern as departments. A list with no rows, or no valid selection while select-all
        ' is off, stops the request.
        If chk_FilterCompany.Checked = True Then
            If Lst_FilterCompany.Rows <> 0 Then
                Dim strCtrl As String = ""
                For Each li As ListItem In Lst_FilterCompany.Items
                    Dim lCompanyId As Long
                    If li.Selected = True AndAlso Long.TryParse(li.Value, lCompanyId) Then
                        strCtrl = strCtrl & lCompanyId.ToString() & ","
                    End If
                Next
                If rdo_SelectAllCompany.Checked = False Then
                    If strCtrl <> "" Then
                        strCtrl = strCtrl.Substring(0, strCtrl.Length - 1)
                        FilterExpression = FilterExpression & " CompanyId In(" & strCtrl & ") and "
                    Else
                        DisplayMessageBox("Please select Atleast One Company.")
                        Return False
                    End If
                End If
            Else
                DisplayMessageBox("Please select Atleast One Company.")
                Return False
            End If
        End If

        FilterExpression = FilterExpression & " EmployeeId>0"
        Return True
    End Function

    ''' <summary>
    ''' Datewise SQL Where Condition Generate Method
    ''' </summary>
    ''' <param name="FilterExpression"></param>
    ''' <param name="FromDate"></param>
    ''' <param name="ToDate"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DatewiseFilterExpressionwithFromDateAndTodate(ByVal FilterExpression As String, ByVal FromDate As DateTime, ByVal ToDate As DateTime) As String
        ' Fixed-width date strings compare in date order. The message is shown, but the expression
        ' is still built and returned.
        If FromDate.ToString("yyyy-MM-dd") > ToDate.ToString("yyyy-MM-dd") Then
            DisplayMessageBox("FromDate should Be less than ToDate")
        End If

        FilterExpression = FilterExpression & " and ((FromDate >= #" & FromDate.ToString("yyyy-MM-dd") & "#" & " and "
        FilterExpression = FilterExpression & " FromDate <= #" & ToDate.ToString("yyyy-MM-dd") & "#)" & " or "

        FilterExpression = FilterExpression & " (ToDate >= #" & FromDate.ToString("yyyy-MM-dd") & "#" & " and "
        FilterExpression = FilterExpression & " ToDate <= #" & ToDate.ToString("yyyy-MM-dd") & "#" & " ) or "

        FilterExpression = FilterExpression & " (FromDate <= #" & FromDate.ToString("yyyy-MM-dd") & "#" & " and "
        FilterExpression = FilterExpression & " ToDate >= #" & ToDate.ToString("yyyy-MM-dd") & "#" & " ))"
        Return FilterExpression
    End Function

    ''' <summary>
    ''' Sets the pickers to the attendance period that contains the current month. It starts on the
    ''' AttendanceYearStartDate day of this month and ends one month later minus a day. A start day
    ''' of 1 gives the 1st to the last day of the month; a start day of 26 gives the 26th to the
    ''' 25th of the next month.
    ''' </summary>
    Public Sub SetDateForMonthlyAttendanceReport()
        Dim strDate As String
        Dim strAttendanceYearStartDate As String = CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).AttendanceYearStartDate
        Dim Month As String = Now.Month
        Dim Year As String = Now.Year
        strDate = Year & "-" & Month & "-" & strAttendanceYearStartDate
        Dim dtTodate As DateTime = CDate(strDate)
        dtTodate = DateAdd(DateInterval.Month, 1, dtTodate)
        dtTodate = DateAdd(DateInterval.Day, -1, dtTodate)

        ' Each value must match an item already loaded by LoadCalender, which is why Page_Load
        ' fills the pickers before calling this.
        Drp_FromDateDD.SelectedValue = strAttendanceYearStartDate
        Drp_FromDateMM.SelectedValue = Month
        Drp_FromDateYYYY.SelectedValue = Year

        Dim strToDD As String = dtTodate.Day
        Dim strToMM As String = dtTodate.Month
        Dim strToYYYY As String = dtTodate.Year
        Drp_ToDateDD.SelectedValue = strToDD
        Drp_ToDateMM.SelectedValue = strToMM
        Drp_ToDateYYYY.SelectedValue = strToYYYY
    End Sub

    ''' <summary>
    ''' Same period rule, from the selected year and month. On any exception, the ByRef dates are
    ''' left as they were passed in.
    ''' </summary>
    Private Sub LoadMothlyStatusFromAndToDate(ByRef FromDate As DateTime, ByRef Todate As DateTime)
        Try
            FromDate = CDate(Drp_FromDateYYYY.SelectedValue & "-" & Drp_FromDateMM.SelectedValue & "-" & CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).AttendanceYearStartDate)
            Todate = DateAdd(DateInterval.Month, 1, FromDate)
            Todate = DateAdd(DateInterval.Day, -1, Todate)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Every call replaces the label text, so when several messages occur in one request, as in
    ''' calculateAttendance, only the last one stays. An empty message clears the label.
    ''' </summary>
    Public Sub DisplayMessageBox(ByVal message As String)
        If message <> "" Then
            lblStatus.Text = "<b>Error:</b>" & message
        Else
            lblStatus.Text = message.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Only changes visibility: it shows the report table and viewer and sets the window's
    ''' VisibleOnLoad to False.
    ''' </summary>
    Private Sub GeneratePDFReport()
        tblReport.Visible = True
        ReportProtoType.VisibleOnLoad = False
        ReportViewer1.Visible = True
    End Sub

    ''' <summary>
    ''' Load Date in DropDown to DD MM YYYY
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadDateInToDateDrp()
        ' Fills the year, month and day lists of the To date; LoadDateInFromDateDrp does the same
        ' for the From date.
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(Drp_ToDateYYYY, Drp_ToDateMM, Drp_ToDateDD)
    End Sub

    ''' <summary>
    ''' "Form13 Report" is added only when the ReportName query value equals it. A missing
    ''' ReportName makes ToString throw, and the catch falls back to the list without it.
    ''' </summary>
    Private Sub LoadReportType(ByVal objDrp As DropDownList)
        Dim strDrpVales() As String
        Try
            If Request.QueryString("ReportName").ToString <> "Form13 Report" Then
                strDrpVales = New String() {"Basic Report", "Summary Report", "Basic Work Duration", "Detailed Work Duration", "Periodwise Report", "OT Summary", "CSV Export", "Custom Monthly Status Report", "Monthly Late Arrival Early Departure Report", "Monthly Hour Wise Summary", "Monthly Sheet Designation", "Monthly First In Report", "Late+Early Muster Detail"}
            Else
                strDrpVales = New String() {"Basic Report", "Summary Report", "Basic Work Duration", "Detailed Work Duration", "Periodwise Report", "OT Summary", "CSV Export", "Custom Monthly Status Report", "Monthly Late Arrival Early Departure Report", "Monthly Hour Wise Summary", "Monthly Sheet Designation", "Monthly First In Report", "Late+Early Muster Detail", "Form13 Report"}
            End If

        Catch ex As Exception
            strDrpVales = New String() {"Basic Report", "Summary Report", "Basic Work Duration", "Detailed Work Duration", "Periodwise Report", "OT Summary", "CSV Export", "Custom Monthly Status Report", "Monthly Late Arrival Early Departure Report", "Monthly Hour Wise Summary", "Monthly Sheet Designation", "Monthly First In Report", "Late+Early Muster Detail"}
        End Try

        objDrp.DataSource = strDrpVales
        objDrp.DataBind()

    End Sub
    ''' <summary>
    ''' Binds departments by Id and Name. An error, or an empty list, leaves the list box without
    ''' items and shows no message.
    ''' </summary>
    Private Sub LoadDepartment()
        Dim objDTDepartment As New ArrayList
        DepartmentManagement.GetDepartmentNamesList(objDTDepartment, objError)
        If objError.Message <> "" Then
        Else
            If objDTDepartment.Count > 0 Then
                Lst_FilterDepartment.DataSource = objDTDepartment
                Lst_FilterDepartment.DataValueField = "Id"
                Lst_FilterDepartment.DataTextField = "Name"
                Lst_FilterDepartment.DataBind()
            End If
        End If
        objDTDepartment.Clear()
        objDTDepartment = Nothing
    End Sub
    Private Sub LoadCompany()

        Dim arlCompany As New ArrayList
        ' Only companies within the user's CompanyIdList and AccessInvisible setting are listed.
        eTimeTrackLiteLibrary.Manage.CompanyManagement.GetCompanyNamesList(arlCompany, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, objError)
        If objError.Message <> "" Then
        Else
            If arlCompany.Count > 0 Then
                Lst_FilterCompany.DataSource = arlCompany
                Lst_FilterCompany.DataValueField = "Id"
                Lst_FilterCompany.DataTextField = "Name"
                Lst_FilterCompany.DataBind()

            End If

        End If
        arlCompany.Clear()
        arlCompany = Nothing
    End Sub

    ''' <summary>
    ''' Items are added by hand, with "All" first and then each designation, so each item's value
    ''' equals its text. Nothing is added when the library reports an error or returns no names.
    ''' </summary>
    Private Sub LoadDesignation()
        Dim objError As New ErrorObj
        Dim arlDesignation As New ArrayList
        Dim eachItem As String
        EmployeeManagement.GetDesignationFromEmployee(arlDesignation, objError)
        If objError.Message = "" Then
            If arlDesignation.Count > 0 Then
                drp_EmployeeDesignation.DataSource = arlDesignation
                drp_EmployeeDesignation.Items.Add("All")
                For Each eachItem In arlDesignation
                    drp_EmployeeDesignation.Items.Add(eachItem)
                Next
            End If
        End If
        arlDesignation.Clear()
        arlDesignation = Nothing
    End Sub

    Private Sub LoadLocation()
        objError = New ErrorObj
        Dim arlLocation As New ArrayList
        Dim eachItem As String
        EmployeeManagement.GetLocationFromEmployee(arlLocation, objError)
        If objError.Message <> "" Then
        Else
            If arlLocation.Count > 0 Then

                drp_EmployeeLocation.DataSource = arlLocation
                drp_EmployeeLocation.Items.Add("All")
                For Each eachItem In arlLocation
                    drp_EmployeeLocation.Items.Add(eachItem)
                Next

            End If
        End If
        arlLocation.Clear()
        arlLocation = Nothing
    End Sub

    Private Sub LoadCategory()
        objError = New ErrorObj
        Dim arlCategory As New ArrayList
        ' The "All" entry with Id 0 is put in the list before the library call, so it is bound
        ' with the categories. Its value "0" is what GetFilterExpressionForEmployeeArrayList
        ' treats as no category filter.
        Dim objtest As New RecordList
        objtest.Id = 0 'category Id
        objtest.Name = "All"
        arlCategory.Add(objtest)
        CategoryManagement.GetCategoryNamesList(arlCategory, objError)
        If objError.Message <> "" Then
        Else
            If arlCategory.Count > 0 Then

                drp_EmployeeCategory.DataSource = arlCategory
                drp_EmployeeCategory.DataValueField = "Id"
                drp_EmployeeCategory.DataTextField = "Name"
                drp_EmployeeCategory.DataBind()
            End If
        End If
        arlCategory.Clear()
        arlCategory = Nothing
        objtest = Nothing
    End Sub

    Private Sub LoadEmployeeType()
        Dim objError As New ErrorObj
        Dim arlEmployeeType As New ArrayList
        Dim eachItem As String
        ' Same pattern as LoadDesignation: "All" first, then each employment type as both text and
        ' value.
        EmployeeManagement.GetEmployeementTypeFromEmployee(arlEmployeeType, objError)
        If objError.Message = "" Then
            If arlEmployeeType.Count > 0 Then
                drp_EmployeeType.DataSource = arlEmployeeType
                drp_EmployeeType.Items.Add("All")
                For Each eachItem In arlEmployeeType
                    drp_EmployeeType.Items.Add(eachItem)
                Next
            End If
        End If
        arlEmployeeType.Clear()
        arlEmployeeType = Nothing
    End Sub

    ''' <summary>
    ''' Load Date in DropDown from DD MM YYYY
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadDateInFromDateDrp()
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(Drp_FromDateYYYY, Drp_FromDateMM, Drp_FromDateDD)
    End Sub

    ''' <summary>
    ''' Disposes the page and the report viewer when the page unloads; any exception raised here is
    ''' ignored.
    ''' </summary>
    Protected Sub Page_Unload(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Unload
        Try
            MyBase.Dispose()
            ReportViewer1.Dispose()
            MyBase.Dispose()
        Catch ex As Exception

        End Try


    End Sub

End Class
