' Checks access and builds the request for a monthly attendance report. Page_Load first requires a
' referrer and a session auth token equal to the AuthToken cookie. On the first load it then
' checks license limits and the GenerateReports permission, fills the filter lists, sets both
' dates to today and changes the controls to match the ReportName query string. The value of
' ReportProtoType.Title set at load decides how btn_GenerateReport_Click reads its date range. The
' click handler then turns the filters into employee IDs, may recalculate attendance, and passes
' everything to Generate_Monthly_Status_Report.
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports System.Drawing
Imports eTimeTrackLiteLibrary
Imports System.Web

Partial Class Reports_MonthlyAttendanceReport
    Inherits System.Web.UI.Page

#Region "Controls"
#End Region

#Region "Variable Declaration"
    'Create Object for Common 

#End Region

#Region "DropDown Week Number Here"
    ''' <summary>
    ''' Because it is Shared, one dictionary is kept for the whole application domain, so every
    ''' request and every user of this page sees the same contents.
    ''' </summary>
    Private Shared dictWeekList As New Dictionary(Of String, String)

#End Region

#Region "Page Load"
    '****************************************************************************************** 
    ' Handles Page Load event.
    '****************************************************************************************** 
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' For any path without "Default", a request with no referrer leaves strPrevious empty and
        ' is sent to LogOut.
        If Not Request.FilePath.Contains("Default") Then
            Dim strPrevious As String = ""
            If (Request.UrlReferrer IsNot Nothing) Then
                ' Takes the last path segment of the referring URL, such as "Menu.aspx" from
                ' ".../Reports/Menu.aspx".
                strPrevious = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If strPrevious = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' The session token and the AuthToken cookie must both exist and be equal.
        ' Response.Redirect ends the response by default, so a failed check stops all later
        ' processing.
        If Not Session("AuthToken") Is Nothing Then
            If Not Request.Cookies("AuthToken") Is Nothing Then
                If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            Else
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If (Session("LoginUser") Is Nothing) Then
            ' Uses script instead of a server redirect so that the parent window, not only this
            ' framed page, goes to Default.aspx. The setup below is skipped.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            ' Runs only on the first request. Postbacks keep the selections and visibility
            ' restored from view state.
            If Not IsPostBack Then
                tblReport.Visible = False
                trReportFormatType.Visible = False
                NumberOfWeeksinMonth = 0
                trCustomCSV.Visible = False
                lblLateEarlyGraceValue.Visible = False
                txt_LateEarlyGraceValue.Visible = False
                lbl_LateEarlyDescription.Visible = False

                ' The license and permission checks run before any list is filled, because either
                ' check may redirect away.
                CheckLicenseKeyLimit()
                CheckPermission()
                LoadDateInFromDateDrp()
                LoadDateInToDateDrp()
                LoadReportType(drp_ReportType)
                ' Setting Text selects the list item whose value is "Basic Report", so
                ' LoadReportType must already have added that item.
                drp_ReportType.Text = "Basic Report"
                LoadCompany()
                LoadDepartment()
                LoadCategory()
                LoadEmployeeType()
                LoadDesignation()
                LoadLocation()
                LoadNoOfDigit()
                LoadMonthYearForReport()
                LoadSubDepartment()
                LoadDivision()
                ' The day, month and year lists are assumed to hold plain numeric values, so
                ' today's parts match items such as "5" and "3".
                Drp_FromDateDD.SelectedValue = Now.Date.Day()
                Drp_FromDateMM.SelectedValue = Now.Date.Month()
                Drp_FromDateYYYY.SelectedValue = Now.Date.Year()
                Drp_ToDateDD.SelectedValue = Now.Date.Day()
                Drp_ToDateMM.SelectedValue = Now.Date.Month()
                Drp_ToDateYYYY.SelectedValue = Now.Date.Year()
                drp_NoofDigit.Text = "0"
                ' This title is the key that btn_GenerateReport_Click uses to pick its date
                ' branch. The query string handling below may replace it.
                ReportProtoType.Title = "Monthly Status Report"
                SetDateForMonthlyAttendanceReport()

                hiddenCustomReport.Value = ""

                ' A ReportName switches the labels and dropdowns to a From/To date range. Form13
                ' switches them back to month and year.
                If Request.QueryString("ReportName") IsNot Nothing Then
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

                    If Request.QueryString("ReportName").ToString() = "LateEarly Muster Detail" Then
                        ' The query value "LateEarly Muster Detail" maps to the list value
                        ' "Late+Early Muster Detail".
                        drp_ReportType.Text = "Late+Early Muster Detail"
                    ElseIf Request.QueryString("ReportName").ToString() = "Form13 Report" Then
                        drp_ReportType.Text = "Form13 Report"
                        ReportProtoType.Title = "Monthly Form 13 Status Report"
                        Drp_FromDateDD.Visible = False
                        Drp_FromDateMM.Visible = False
                        Drp_FromDateYYYY.Visible = False
                        Drp_ToDateDD.Visible = False
                        Drp_ToDateMM.Visible = False
                        Drp_ToDateYYYY.Visible = False

                        drp_SelectYrear.Visible = True
                        drp_SelectMonth.Visible = True

                        tdSelectMonth.InnerText = "Select Month"
                        tdSelectYear.InnerText = "SelectYear"

                    ElseIf Request.QueryString("ReportName").ToString() = "Monthly CSV Export" Then
                        ' Locks the page to CSV export. The title still matches the date-range
                        ' branch of the click handler, and ReportType is set here as well as
                        ' there.
                        trReportFormatType.Disabled = True
                        ReportProtoType.Title = "Monthly CSV Export"
                        drp_ReportType.Text = "Custom CSV Export"
                        drp_ReportType.Enabled = False
                        hiddenCustomReport.Value = "CustomCSVExport"
                        ReportType = "Monthly CSV Export"
                        trCustomCSV.Visible = True
                    Else
                        ' Any other report name is used directly as the list value.
                        drp_ReportType.Text = Request.QueryString("ReportName").ToString()
                    End If
                End If

                ' These checks follow the query string handling, so the hidden controls match the
                ' final report type.
                If drp_ReportType.Text = "Monthly Sheet Designation" Then
                    Label2.Visible = False
                    chk_ShowCompanyLogo.Visible = False
                End If
                If drp_ReportType.Text = "CSV Export" Then
                    chk_ShowCompanyLogo.Visible = False
                End If

                If drp_ReportType.Text = "Monthly Late Arrival Early Departure Report" Then
                    lblLateEarlyGraceValue.Visible = True
                    txt_LateEarlyGraceValue.Visible = True
                    lbl_LateEarlyDescription.Visible = True
                End If

            End If

        End If
    End Sub
#End Region

#Region "Check License Key Limit"
    '****************************************************************************************** 
    ' This procedure checks the license of the client against the employee and device counts
    ' and redirects the user if the license limits are exceeded or the license has expired
    '****************************************************************************************** 
    Sub CheckLicenseKeyLimit()
        ' Both counts start at zero and are filled by reference from getEmployeeAndDeviceCount.
        Dim TotNumOfEmp As Integer = 0
        Dim TotNumOfDev As Integer = 0
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.getEmployeeAndDeviceCount(TotNumOfEmp, TotNumOfDev, objError)
        Dim ExpireDate As Date
        ' Three cases. An unlicensed copy that is not a trial fails if it is expired or over 5
        ' devices or 200 employees. The dates are compared as fixed-width yyyy-MM-dd strings,
        ' which sort the same way as dates. An expiry on today's date is still allowed.
        If ((CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense = False) And (CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense = False)) Then
            ExpireDate = CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).ExpiryDate
            If ((ExpireDate.ToString("yyyy-MM-dd") < Now.ToString("yyyy-MM-dd")) Or (TotNumOfDev > 5) Or (TotNumOfEmp > 200)) Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf ((CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense = False) And (CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense = True)) Then
            If ((TotNumOfDev > 5) Or (TotNumOfEmp > 200)) Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf ((TotNumOfDev < 990) AndAlso ((TotNumOfDev > CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LDevices) Or (TotNumOfEmp > CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LEmployees))) Then
            Response.Redirect("~/LicenseKeyViolation.aspx")
        End If
    End Sub

#End Region

#Region "Check Permission"
    Sub CheckPermission()
        ' The Then branch is empty. Only users without GenerateReports are redirected.
        If CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("GenerateReports") Then
        Else
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub
#End Region

#Region "Generate Report"
    '******************************************************************************************
    ' Handles Click event of btn_GenerateReport control.
    '******************************************************************************************
    Protected Sub btn_GenerateReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_GenerateReport.Click
        Dim strFromDate As String = ""
        Dim strToDate As String = ""
        Dim strArraylistEmployeeIDs As New ArrayList
        Dim FromDate As String = ""
        Dim ToDate As String = ""
        Dim strEmployeeIdList As String = ""

        ' The title set at load picks the input. Date dropdowns are used for the status and CSV
        ' reports, and month and year for Form13.
        If ReportProtoType.Title = "Monthly Status Report" Or ReportProtoType.Title = "Monthly CSV Export" Then
            ' Builds strings such as "year-3-5" from the list values.
            FromDate = Drp_FromDateYYYY.SelectedItem.Value & "-" + Drp_FromDateMM.SelectedItem.Value & "-" + Drp_FromDateDD.SelectedItem.Value
            ToDate = Drp_ToDateYYYY.SelectedItem.Value & "-" + Drp_ToDateMM.SelectedItem.Value & "-" + Drp_ToDateDD.SelectedItem.Value
            ' Both strings are checked before the CType calls below, which would throw
            ' InvalidCastException on text that does not parse as a date.
            If eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(FromDate) = False Then
                DisplayMessageBox("Invalid From Date.")
                Exit Sub
            ElseIf eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(ToDate) = False Then
                DisplayMessageBox("Invalid To Date.")
                Exit Sub
            ElseIf CType(FromDate, Date) > CType(ToDate, Date) Then
                DisplayMessageBox("To Date  must be Greater than From Date.")
                Exit Sub
            ElseIf DateDiff(DateInterval.Day, CType(FromDate, Date), CType(ToDate, Date)) > 30 Then
                DisplayMessageBox("This Report Can be generated only for a max of 31 days.")
                Exit Sub
            End If

            ' Padding the times to 00:00:00 and 23:59:59 makes the range cover both end days
            ' completely.
            strFromDate = CType(Drp_FromDateYYYY.SelectedItem.Value & "-" + Drp_FromDateMM.SelectedItem.Value & "-" + Drp_FromDateDD.SelectedItem.Value, Date).ToString("yyyy-MM-dd") & " 00:00:00"
            strToDate = CType(Drp_ToDateYYYY.SelectedItem.Value & "-" + Drp_ToDateMM.SelectedItem.Value & "-" + Drp_ToDateDD.SelectedItem.Value, Date).ToString("yyyy-MM-dd") & " 23:59:59"

            ' A To date in the future is cut back to the end of today.
            If CType(strToDate, Date) > CType(Now.ToString("yyyy-MM-dd"), Date) Then
                strToDate = Now.ToString("yyyy-MM-dd") & " 23:59:59"
            End If
            ' The # delimiters are part of what Generate_Monthly_Status_Report receives. They are
            ' removed again with Trim before recalculation.
            strFromDate = "#" + (strFromDate) + "#"
            strToDate = "#" + (strToDate) + "#"
            ReportType = drp_ReportType.Text
        ElseIf ReportProtoType.Title = "Monthly Form 13 Status Report" Then
            '   Monthly Form13 Report
            strFromDate = CType(drp_SelectYrear.SelectedValue & "-" & drp_SelectMonth.SelectedValue & "-1", Date)
            ' Adding one month to the 1st and subtracting one day gives the month's last day. From
            ' the 1st of February this gives the 28th or 29th. Both values here have no time part
            ' and no # delimiters.
            strToDate = DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 1, CType(strFromDate, Date))).ToString("yyyy-MM-dd")
            ReportType = drp_ReportType.Text
        End If
        ' A fresh error object is created so that an earlier message cannot stop this run.
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
        ' A False result from the filter builder ends the click with no further lookup.
        If GetFilterExpressionForEmployeeArrayList(strEmployeeIdList) = False Then
            Exit Sub
        Else
            ' Resolves the filter into employee IDs, limited by the user's company list and
            ' AccessInvisible flag. A failure is reported through objError.Message, not an
            ' exception.
            eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeDetailsInArraylist(CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, strEmployeeIdList, strArraylistEmployeeIDs, objError, Nothing)
            If (objError.Message = "") Then
                If strArraylistEmployeeIDs.Count <= 0 Then
                    DisplayMessageBox("No Record Found")
                    Exit Sub
                Else
                    ' The designation grouping into dtDistinctResult is loaded only for this
                    ' report type.
                    If ReportType = "Monthly Sheet Designation" Then
                        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeesDesignationGroupwise(CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, strEmployeeIdList, dtDistinctResult, objError)
                    End If

                    If objError.Message = "" Then
                        If chk_RecalculateAttendance.Checked Then
                            ' Recalculation runs before generation, over the same range with the #
                            ' removed, so that the report reads updated attendance.
                            calculateAttendance(CType(strFromDate.Trim("#"c), Date), CType(strToDate.Trim("#"c), Date), strEmployeeIdList)
                        End If
                    Else
                        ' An error from the designation lookup is shown and stops here.
                        DisplayMessageBox(objError.Message)
                        Exit Sub
                    End If
                End If
            Else
                DisplayMessageBox(objError.Message)
                Exit Sub
            End If
        End If
        ' Reached only when every check passes. If the title matched neither branch, both dates
        ' are still empty strings.
        Generate_Monthly_Status_Report(strEmployeeIdList, strFromDate, strToDate, strArraylistEmployeeIDs)
    End Sub
#End Region

End Class
