' Code-behind for a report-selection page that guards each request and prepares the report
' filters. On every load, Page_Load checks the referrer, the auth token and the logged-in user. On
' the first load it runs the license and permission checks, fills the company, department, year,
' category, type, designation, location and status filters, and uses the Id query value to set the
' report title and which filter rows show. GetFilterExpressionForEmployeeArrayList later turns the
' chosen filters into one " and "-joined expression that always ends in "EmployeeId>0". It reports
' bad selections through DisplayMessageBox and a False return.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Microsoft.Reporting.WebForms
Imports System.Data.SqlClient
Imports System.Math
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Data.Admin

Partial Class Reports_SummaryReport
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Paths containing "Default" skip the referrer check. Any other request needs a referrer
        ' whose last URL segment is non-empty, or it is sent to LogOut.aspx.
        If Request.FilePath.Contains("Default") = False Then
            Dim Bcheck As String
            Bcheck = ""
            If Not (Request.UrlReferrer) Is Nothing Then
                ' Segments splits the referrer path, so for ".../Reports/Home.aspx" the last
                ' segment is "Home.aspx". A referrer ending in "/" yields "/" here, which still
                ' passes.
                Bcheck = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If (Bcheck = "") Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' The session token and the cookie token must both exist and match exactly. If either is
        ' missing, or they differ, the user is logged out. Response.Redirect(url) ends the
        ' response, so no later code runs for that request.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            ' The page may be hosted in a frame, so the whole parent window is sent to
            ' Default.aspx. Response.Write does not stop processing, but the Else branch below is
            ' skipped.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            ' Filter setup runs only on the first GET. Postbacks keep the control contents through
            ' view state.
            If Not IsPostBack Then
                tblReport.Visible = False
                trReportFormat.Visible = False
                ' The license check and permission check come before any data loading, so a
                ' redirect happens before the lists are queried.
                CheckLicenseKeyLimit()
                CheckPermission()
                LoadCompany()
                LoadDepartment()
                LoadYearForYearlySummaryReport()
                LoadCategory()
                LoadEmployeeType()
                LoadDesignation()
                LoadLocation()
                LoadStatus()
                ' LoadStatus leaves the last status it added ("Resigned") selected, so "Working"
                ' is chosen here afterwards.
                drp_status.Text = "Working"

                Dim Type As String = ""
                Try
                    ' QueryString.Item returns Nothing for a missing key rather than throwing, so
                    ' a missing Type leaves Nothing, not "".
                    Type = Request.QueryString.Item("Type")
                Catch ex As Exception
                    Type = ""
                End Try
                ' Id selects the report. An Id not listed below keeps the page's default title and
                ' row visibility.
                Dim Id As String = Request.QueryString.Item("Id")
                ' Only the yearly report shows the recalculate-attendance option.
                If Id = "1" Then
                    ReportProtoType.Title = "Yearly Summary Report"
                    tr_EmployeeDetails.Visible = False
                    tr_MusterRoll.Visible = False
                    chk_RecalculateAttendance.Visible = True
                ElseIf Id = "2" Then
                    ReportProtoType.Title = "Leave Summary Report"
                    tr_MusterRoll.Visible = False
                    tr_EmployeeDetails.Visible = False
                    chk_RecalculateAttendance.Visible = False
                ElseIf Id = "3" Then
                    ' The employee details report keeps tr_EmployeeDetails visible and hides the
                    ' yearly row. GetFilterExpressionForEmployeeArrayList adds a status clause
                    ' only for this title.
                    ReportProtoType.Title = "Employee Details Report"
                    tr_MusterRoll.Visible = False
                    tr_Yearly.Visible = False
                    chk_RecalculateAttendance.Visible = False
                ElseIf Id = "4" Then
                    ' Muster-roll style reports (Ids 4 to 19) show tr_MusterRoll and hide the
                    ' employee-details and yearly rows. Ids 4, 5 and 18 also hide the company-logo
                    ' option.
                    ReportProtoType.Title = "MUSTER ROLL CUM WAGES REGISTER"
                    tr_MusterRoll.Visible = True
                    tr_EmployeeDetails.Visible = False
                    tr_Yearly.Visible = False
                    chk_RecalculateAttendance.Visible = False
                    chk_ShowCompanyLogo.Visible = False
                ElseIf Id = "5" Then
                    ReportProtoType.Title = "FORM J"
                    tr_MusterRoll.Visible = True
                    tr_EmployeeDetails.Visible = False
                    tr_Yearly.Visible = False
                    chk_RecalculateAttendance.Visible = False
                    chk_ShowCompanyLogo.Visible = False
                ElseIf Id = "6" Then
                    ReportProtoType.Title = "Monthly PT Report"
                    tr_MusterRoll.Visible = True
                    tr_EmployeeDetails.Visible = False
                    tr_Yearly.Visible = False
                    chk_RecalculateAttendance.Visible = False
                ElseIf Id = "7" Then
                    ReportProtoType.Title = "Monthly ESIC Report"
                    tr_MusterRoll.Visible = True
                    tr_EmployeeDetails.Visible = False
                    tr_Yearly.Visible = False
                    chk_RecalculateAttendance.Visible = False
                ElseIf Id = "8" Then
                    ReportProtoType.Title = "Monthly TDS Report"
                    tr_MusterRoll.Visible = True
                    tr_EmployeeDetails.Visible = False
                    tr_Yearly.Visible = False
                    chk_RecalculateAttendance.Visible = False
                ElseIf Id = "9" Then
                    ReportProtoType.Title = "Monthly PF Report"
                    tr_MusterRoll.Visible = True
                    tr_EmployeeDetails.Visible = False
                    tr_Yearly.Visible = False
                    chk_RecalculateAttendance.Visible = False
                ElseIf Id = "10" Then
                    ReportProtoType.Title = "Monthly OT Details Report"
                    tr_MusterRoll.Visible = True
                    tr_EmployeeDetails.Visible = False
                    tr_Yearly.Visible = False
                    chk_RecalculateAttendance.Visible = False
                ElseIf Id = "11" Then
                    ReportProtoType.Title = "Monthly LOP Report"
                    tr_MusterRoll.Visible = True
                    tr_EmployeeDetails.Visible = False
                    tr_Yearly.Visible = False
                    chk_RecalculateAttendance.Visible = False
                ElseIf Id = "12" Then
                    ReportProtoType.Title = "Generate Pay Slip"
                    tr_MusterRoll.Visible = True
                    tr_EmployeeDetails.Visible = False
                    tr_Yearly.Visible = False
                    chk_RecalculateAttendance.Visible = False
                    ' The title was set just above, so the check after this one shows the logo
                    ' option again. For Id 12 the option ends visible whatever Type is.
                    If Type = "payroll" Then
                        chk_ShowCompanyLogo.Visible = False
                    End If
                    If ReportProtoType.Title = "Generate Pay Slip" Then
                        chk_ShowCompanyLogo.Visible = True
                    End If
                ElseIf Id = "13" Then
                    ReportProtoType.Title = "Bank Transfer Statement"
                    tr_MusterRoll.Visible = True
                    tr_EmployeeDetails.Visible = False
                    tr_Yearly.Visible = False
                    chk_RecalculateAttendance.Visible = False
                ElseIf Id = "14" Then
                    ReportProtoType.Title = "Loan Report"
                    tr_MusterRoll.Visible = True
                    tr_EmployeeDetails.Visible = False
                    tr_Yearly.Visible = False
                    chk_RecalculateAttendance.Visible = False
                ElseIf Id = "19" Then
                    ReportProtoType.Title = "Reimbursement Report"
                    tr_MusterRoll.Visible = True
                    tr_EmployeeDetails.Visible = False
                    tr_Yearly.Visible = False
                    chk_RecalculateAttendance.Visible = False
                ElseIf Id = "15" Then
                    ReportProtoType.Title = "Generate Payslip With Attendance Details"
                    tr_MusterRoll.Visible = True
                    tr_EmployeeDetails.Visible = False
                    tr_Yearly.Visible = False
                    chk_RecalculateAttendance.Visible = False
                    chk_ShowCompanyLogo.Visible = False
                    ' The same hide-then-show order applies here and for Id 16, so the logo option
                    ' ends visible for these reports.
                    If ReportProtoType.Title = "Generate Payslip With Attendance Details" Then
                        chk_ShowCompanyLogo.Visible = True
                    End If
                ElseIf Id = "16" Then
                    ReportProtoType.Title = "Form 2A"
                    tr_MusterRoll.Visible = True
                    tr_EmployeeDetails.Visible = False
                    tr_Yearly.Visible = False
                    chk_RecalculateAttendance.Visible = False
                    chk_ShowCompanyLogo.Visible = False
                    If ReportProtoType.Title = "Form 2A" Then
                        chk_ShowCompanyLogo.Visible = True
                    End If
                ElseIf Id = "17" Then
                    ReportProtoType.Title = "Employees Shift Scheduler"
                    tr_MusterRoll.Visible = True
                    tr_EmployeeDetails.Visible = False
                    tr_Yearly.Visible = False
                    chk_RecalculateAttendance.Visible = False
                ElseIf Id = "18" Then
                    ReportProtoType.Title = "Detailed Form J Report"
                    tr_MusterRoll.Visible = True
                    tr_EmployeeDetails.Visible = False
                    tr_Yearly.Visible = False
                    chk_RecalculateAttendance.Visible = False
                    chk_ShowCompanyLogo.Visible = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Compares the live employee and device counts against the license held in
    ''' Session("MasterSettings"). Any breach redirects to LicenseKeyViolation.aspx.
    ''' </summary>
    Public Sub CheckLicenseKeyLimit()
        Dim ECnt As Integer = 0
        Dim DCnt As Integer = 0
        Dim err As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' ECnt and DCnt are filled through ByRef arguments. If the call fails and leaves them at
        ' 0, only the expiry test in the first branch can still trigger.
        EmployeeManagement.getEmployeeAndDeviceCount(ECnt, DCnt, err)
        ' First branch: neither a valid license nor a trial. The user is blocked when the license
        ' has expired or when usage exceeds 5 devices or 200 employees.
        If Not CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense And Not CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense Then
            Dim Exdate As New Date
            Exdate = CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).ExpiryDate
            ' Both dates are formatted as zero-padded yyyy-MM-dd, so comparing the strings gives
            ' chronological order. Only the day counts; the time of day is ignored.
            If Exdate.ToString("yyyy-MM-dd") < Now.ToString("yyyy-MM-dd") Or DCnt > 5 Or ECnt > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf Not CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsValidLicense And CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).IsTrialLicense Then
            ' A trial without a valid license is limited to 5 devices and 200 employees, with no
            ' expiry test.
            If DCnt > 5 Or ECnt > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf DCnt < 990 AndAlso (DCnt > CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LDevices Or ECnt > CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings).LEmployees) Then
            Response.Redirect("~/LicenseKeyViolation.aspx")
        End If
    End Sub
    ''' <summary>
    ''' Redirects to UserPermissions.aspx unless the user's permission names include
    ''' "GenerateReports".
    ''' </summary>
    Public Sub CheckPermission()
        If CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("GenerateReports") = False Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub
    ''' <summary>
    ''' A non-empty message is shown in lblStatus with a bold "Error:" prefix. An empty string
    ''' clears the label.
    ''' </summary>
    Public Sub DisplayMessageBox(ByVal message As String)
        If Not message = "" Then
            lblStatus.Text = "<b>Error:</b>" & message
        Else
            lblStatus.Text = message.ToString
        End If
    End Sub
    ''' <summary>
    ''' Shows the report table and viewer, and stops ReportProtoType from showing on load.
    ''' </summary>
    Private Sub GeneratePDFReport()
        tblReport.Visible = True
        ReportProtoType.VisibleOnLoad = False
        ReportViewer1.Visible = True
    End Sub
    Private Sub LoadYearForYearlySummaryReport()
        CommonFunctions.LoadYearsDropDown(drp_YearlyFromYear)
        CommonFunctions.LoadYearsDropDown(drp_SelectYrear)
        CommonFunctions.LoadMonthsDropDown(drp_SelectMonth)
        ' Selects the item whose value is the current month number, for example 3 in March.
        drp_SelectMonth.SelectedValue = Now.Date.Month
    End Sub

    ''' <summary>
    ''' Adds "Working" and "Resigned" as items. Each pass selects the item just added, so the loop
    ''' ends with "Resigned" selected. DataSource is set but never bound here, so the list comes
    ''' only from Items.Add.
    ''' </summary>
    Private Sub LoadStatus()
        Dim i As Integer = 0
        Dim StatusArr() As String = New String() {"Working", "Resigned"}
        While (i < StatusArr.Length)
            drp_status.Items.Add(StatusArr(i))
            drp_status.Text = StatusArr(i)
            drp_status.SelectedValue = StatusArr(i)
            i += 1
        End While
        drp_status.DataSource = StatusArr
    End Sub
    Private Sub LoadDepartment()
        Dim Department As ArrayList
        Department = New ArrayList
        ' Reads and writes the page-level objError without resetting it. A message left by
        ' LoadCompany, which runs just before this, also leaves the department list unbound.
        Manage.DepartmentManagement.GetDepartmentNamesList(Department, objError)
        ' On error the list stays empty and nothing is shown to the user.
        If Not objError.Message = "" Then
        Else
            If Department.Count > 0 Then
                ' Each entry exposes Id and Name, which become each ListItem's value and text. The
                ' department filter later reads these values.
                Lst_FilterDepartment.DataSource = Department
                Lst_FilterDepartment.DataValueField = "Id"
                Lst_FilterDepartment.DataTextField = "Name"
                Lst_FilterDepartment.DataBind()
            End If
        End If
        ' DataBind has already copied the entries into ListItems, so clearing the source list does
        ' not empty the control.
        Department.Clear()
        Department = Nothing
    End Sub
    Private Sub LoadCompany()
        Dim Company As ArrayList
        Company = New ArrayList
        ' The library narrows the companies using the user's AccessInvisible flag and
        ' CompanyIdList. The list therefore holds only companies this user may see.
        Manage.CompanyManagement.GetCompanyNamesList(Company, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, objError)
        If Not objError.Message = "" Then
        Else
            If Company.Count > 0 Then
                Lst_FilterCompany.DataSource = Company
                Lst_FilterCompany.DataValueField = "Id"
                Lst_FilterCompany.DataTextField = "Name"
                Lst_FilterCompany.DataBind()
            End If
        End If
        Company.Clear()
        Company = Nothing
    End Sub
    Private Sub LoadDesignation()
        ' Uses a local ErrorObj, so earlier failures on the page-level objError do not affect this
        ' list.
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim Designation As New ArrayList
        Manage.EmployeeManagement.GetDesignationFromEmployee(Designation, objError)
        If objError.Message = "" Then
            If Designation.Count > 0 Then
                drp_EmployeeDesignation.DataSource = Designation
                ' "All" goes first as its own item. The filter builder treats a selected value of
                ' "All" as no designation filter.
                drp_EmployeeDesignation.Items.Add("All")
                For Each rowstring As String In Designation
                    drp_EmployeeDesignation.Items.Add(rowstring)
                Next
            End If
        End If
        Designation.Clear()
        Designation = Nothing
    End Sub

    Private Sub LoadLocation()
        ' objError is replaced here, so a failure in an earlier loader does not block the location
        ' list.
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim Location As New ArrayList
        Manage.EmployeeManagement.GetLocationFromEmployee(Location, objError)
        If Not objError.Message = "" Then
        Else
            If Location.Count > 0 Then
                drp_EmployeeLocation.DataSource = Location
                drp_EmployeeLocation.Items.Add("All")
                For Each rowstring As String In Location
                    drp_EmployeeLocation.Items.Add(rowstring)
                Next
            End If
        End If
        Location.Clear()
        Location = Nothing
    End Sub

    Private Sub LoadCategory()
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim Category As New ArrayList
        ' A placeholder entry with Id 0 and Name "All" is added before the library call. The
        ' filter builder treats category value "0" as no category filter.
        Dim SelectCategoryForAll As New eTimeTrackLiteLibrary.Data.Common.RecordList
        SelectCategoryForAll.Id = 0
        SelectCategoryForAll.Name = "All"
        Category.Add(SelectCategoryForAll)
        eTimeTrackLiteLibrary.Manage.CategoryManagement.GetCategoryNamesList(Category, objError)
        If Not objError.Message = "" Then
        Else
            If Category.Count > 0 Then
                drp_EmployeeCategory.DataSource = Category
                drp_EmployeeCategory.DataValueField = "Id"
                drp_EmployeeCategory.DataTextField = "Name"
                drp_EmployeeCategory.DataBind()
            End If
        End If
        Category.Clear()
        Category = Nothing
        SelectCategoryForAll = Nothing
    End Sub

    Private Sub LoadEmployeeType()
        ' A local ErrorObj keeps this loader independent of the page-level objError.
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim EmployeeType As New ArrayList
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeementTypeFromEmployee(EmployeeType, objError)
        If objError.Message = "" Then
            If EmployeeType.Count > 0 Then
                drp_EmployeeType.DataSource = EmployeeType
                ' Items are added by hand with "All" first, which matches the "All" test in the
                ' filter builder.
                drp_EmployeeType.Items.Add("All")
                For Each rowstring As String In EmployeeType
                    drp_EmployeeType.Items.Add(rowstring)
                Next
            End If
        End If
        EmployeeType.Clear()
        EmployeeType = Nothing
    End Sub

    ''' <summary>
    ''' Builds the filter in ByRef FilterExpression and returns True. It returns False after showing
    ''' a message when an enabled department or company filter has nothing to use. In that case
    ''' FilterExpression is left partly built and should not be used.
    ''' </summary>
    Private Function GetFilterExpressionForEmployeeArrayList(ByRef FilterExpression As String) As Boolean
        FilterExpression = ""
        If ReportProtoType.Title = "Employee Details Report" Then
            ' Sets the page-level ReportType to the chosen status, only for the employee details
            ' report.
            ReportType = drp_status.Text
            ' Each clause ends in " and ", and the final " EmployeeId>0" closes the chain. For
            ' example, exact code a'b alone gives " EmployeeCode='a''b' and  EmployeeId>0", with
            ' the single quote doubled.
            FilterExpression = "EmployeesStatus='" & drp_status.Text.Replace("'", "''") & "' and "

        End If
        If chk_FilterEmployee.Checked = True Then
            ' Exact mode uses equality. Otherwise the code and name are matched anywhere inside
            ' the stored value with Like '%...%'.
            If chk_Exact.Checked = True Then
                If Not txt_EmployeeCode.Text = "" Then
                    FilterExpression &= " EmployeeCode='" & txt_EmployeeCode.Text.Replace("'", "''") & "' and "
                End If
                If Not txt_EmployeeName.Text = "" Then
                    FilterExpression &= " EmployeeName='" & txt_EmployeeName.Text.Replace("'", "''") & "' and "
                End If
            Else
                If Not txt_EmployeeCode.Text = "" Then
                    FilterExpression &= " EmployeeCode Like '%" & txt_EmployeeCode.Text.Replace("'", "''") & "%' and "
                End If
                If Not txt_EmployeeName.Text = "" Then
                    FilterExpression &= " EmployeeName Like '%" & txt_EmployeeName.Text.Replace("'", "''") & "%' and "
                End If
            End If

            If Not drp_EmployeeDesignation.SelectedValue = "All" Then
                ' The designation, location and type filters also use Like '%...%'. A shorter
                ' value can therefore match longer ones that contain it.
                FilterExpression &= " Designation Like '%" & drp_EmployeeDesignation.Text.Replace("'", "''") & "%' and "
            End If

            If Not drp_EmployeeLocation.SelectedValue = "All" Then
                FilterExpression &= " Location Like '%" & drp_EmployeeLocation.Text.Replace("'", "''") & "%' and "
            End If

            If Not drp_EmployeeType.SelectedValue = "All" Then
                FilterExpression &= " EmployementType Like '%" & drp_EmployeeType.Text.Replace("'", "''") & "%' and "
            End If
            If Not drp_EmployeeCategory.SelectedValue = "0" Then
                ' CategoryId is compared as a number with no quotes, using the Id bound by
                ' LoadCategory.
                FilterExpression &= " CategoryId=" & drp_EmployeeCategory.SelectedValue & " and "
            End If
        End If

        If chk_FilterDepartment.Checked Then
            ' Rows is the ListBox's visible-row setting. Nothing compares as 0, so the department
            ' branch needs a non-zero Rows.
            If (Lst_FilterDepartment.Rows <> Nothing) Then
                Dim strDepartment As String = ""
                For Each item As ListItem In Lst_FilterDepartment.Items
                    If item.Selected = True Then
                        strDepartment = strDepartment & item.Value & ","
                    End If
                Next
                ' With "select all" checked, no department clause is added and every department
                ' passes. Otherwise the selected ids are joined. For example, values 3 and 7 give
                ' "3,7,", which is trimmed to "DepartmentId In(3,7)".
                If (rdo_SelectAllDepartment.Checked = False) Then
                    If Not (strDepartment = "") Then
                        strDepartment = strDepartment.Substring(0, strDepartment.Length - 1)
                        FilterExpression = FilterExpression & " " & "DepartmentId In(" & strDepartment & ")" & " and "
                    Else
                        ' The filter is enabled but no department is selected, so the caller is
                        ' told to stop.
                        Me.DisplayMessageBox("Please select Atleast One Department.")
                        Return False
                    End If
                End If
            Else
                Me.DisplayMessageBox("Please select Atleast One Department.")
                Return False
            End If
        End If

        If chk_FilterCompany.Checked Then
            If (Lst_FilterCompany.Rows <> Nothing) Then
                Dim strCompany As String = ""
                Dim strCompanyCount = 0
                For Each item As ListItem In Lst_FilterCompany.Items
                    If item.Selected = True Then
                        strCompany = strCompany & item.Value & ","
                    End If
                Next

                ' The company clause follows the same rules as the department one, joining the
                ' selected company ids into "CompanyId In(...)".
                If (rdo_SelectAllCompany.Checked = False) Then
                    If Not (strCompany = "") Then
                        strCompany = strCompany.Substring(0, strCompany.Length - 1)
                        FilterExpression = FilterExpression & " " & "CompanyId In(" & strCompany & ")" & " and "
                    Else
                        Me.DisplayMessageBox("Please select Atleast One Company.")
                        Return False
                    End If
                End If
            Else
                Me.DisplayMessageBox("Please select Atleast One Company.")
                Return False
            End If
        End If
        ' Also serves as the whole expression when no filter applies, so the result is never empty
        ' and never ends in a dangling "and".
        FilterExpression = FilterExpression & " EmployeeId>0"
        Return True
    End Function


End Class
