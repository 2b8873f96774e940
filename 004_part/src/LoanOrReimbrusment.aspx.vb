' Builds and shows one of three local ReportViewer reports, chosen by the Id query-string value:
' loan details, reimbursement details or a yearly payroll summary. Page_Load checks the referrer,
' the session/cookie auth token, the license limits and the report permission, then fills the
' filter controls and presets the date dropdowns for the chosen report. On the Generate button,
' the matching Generate_ method validates the date range and loads source rows through
' ReportManagement. It then builds an employee filter with GetFilterExpressionForEmployeeArrayList
' and has a Calculate_ method copy each matched employee's rows into a PayrollDetails dataset.
' GetReportDetails adds a header row, the tables are bound as named report data sources with a
' ShowLogo parameter, and GeneratePDFReport reveals the viewer, with the ObjSourceDataset field
' carrying the fetched rows between these steps within one request.
Imports System.Drawing
Imports eTimeTrackLiteLibrary.Data.Report
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Data.Transaction
Imports Microsoft.Reporting.WebForms
Imports System.Collections.Generic
Imports System.ComponentModel

Partial Class Reports_LoanOrReimbrusment
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Shared error holder for the filter-list loaders. LoadCompany and LoadDepartment read it
    ''' without resetting it, and Page_Load calls LoadCompany just before LoadDepartment, so a
    ''' message left by the company load also makes the department load skip its binding.
    ''' LoadLocation and LoadCategory replace it first.
    ''' </summary>
    Dim objError As New ErrorObj
    ''' <summary>
    ''' Read by GetReportDetails to suffix the report name. Nothing in this class assigns it, so it
    ''' stays Nothing, which VB string equality treats as equal to an empty string, and the report
    ''' name is then the title alone.
    ''' </summary>
    Dim ReportType As String
    ''' <summary>
    ''' Holds the rows fetched by the ReportManagement call of the current Generate_ method. On
    ''' their normal completion paths the Generate_ methods clear it, dispose it and set it to
    ''' Nothing once the report has been bound.
    ''' </summary>
    Dim ObjSourceDataset As New DataSet
    ''' <summary>
    ''' Runs the access checks on every request, postbacks included, and fills the controls only on
    ''' the first load. Response.Redirect ends the request, so each failed check stops processing at
    ''' that point.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim PrevPage As String = String.Empty
        ' Requests whose path contains Default skip the referrer check. For all others the last
        ' path segment of the referring URL must be non-empty, so a request arriving with no
        ' referrer is sent to LogOut.
        If Request.FilePath.Contains("Default") = False Then
            If Request.UrlReferrer IsNot Nothing Then
                PrevPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If PrevPage = "" Then
                '' Redirect to Login page
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The token stored in session must equal the AuthToken cookie value exactly. A missing
        ' session value or a missing cookie is handled the same way as a mismatch.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                '' Logout from this user and redirect to login page
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            '' Logout from this user and redirect to login page
            Response.Redirect("~/LogOut.aspx")
        End If

        ' With no logged-in user the page writes a script that navigates the parent window, so
        ' when this page sits in a frame the whole parent returns to Default.aspx. The rest of the
        ' load is skipped.
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else

            ' First-load setup. The report table and format row stay hidden until a report is
            ' generated, and the license and permission checks may redirect before any data is
            ' loaded.
            If Not IsPostBack Then
                tblReport.Visible = False
                trReportFormat.Visible = False
                CheckLicenseKeyLimit()
                CheckPermission()

                ' The prototype panel shows on first load and is switched off by GeneratePDFReport
                ' once a report is ready.
                ReportProtoType.Visible = True
                ReportProtoType.VisibleOnLoad = True

                ' Both date dropdown sets are filled before SelectedValue is assigned below,
                ' because a ListControl rejects a selected value that is not among its items.
                LoadDateInFromDateDrp()
                LoadDateInToDateDrp()
                LoadCompany()
                LoadDepartment()
                LoadCategory()
                LoadEmployeeType()
                LoadDesignation()
                LoadLocation()

                ' Defaults both ranges to today. The Id branches below overwrite them, so these
                ' values remain only for an Id other than 1, 2 or 3.
                Drp_FromDateDD.SelectedValue = Now.Date.Day
                Drp_FromDateMM.SelectedValue = Now.Date.Month
                Drp_FromDateYYYY.SelectedValue = Now.Date.Year
                Drp_ToDateDD.SelectedValue = Now.Date.Day
                Drp_ToDateMM.SelectedValue = Now.Date.Month
                Drp_ToDateYYYY.SelectedValue = Now.Date.Year

                Dim ReportId As String
                ' The Id value selects the report. It is compared as a string here but as a number
                ' in btn_GenerateReport_Click.
                ReportId = Request.QueryString("Id")

                ' The loan and reimbursement reports share the monthly attendance-period preset,
                ' while the yearly payroll summary uses the attendance-year preset.
                If ReportId = "1" Then
                    ReportProtoType.Title = "Loan Details Report"
                    SetDateForMonthlyAttendanceReport()


                ElseIf ReportId = "2" Then
                    ReportProtoType.Title = "Reimbursement Details Report"
                    SetDateForMonthlyAttendanceReport()

                ElseIf ReportId = "3" Then
                    ReportProtoType.Title = "Payroll Yearly Summary Report"
                    SetDateForYearlySummaryPayrollReport()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Counts employees and devices and redirects to the license-violation page when the counts
    ''' break the limits of the license state in Session("MasterSettings"). Three states are
    ''' handled: neither valid nor trial, trial, and valid (the Else branch).
    ''' </summary>
    Public Sub CheckLicenseKeyLimit()
        Dim EmployeeCount, DeviceCount As Integer
        EmployeeCount = 0
        DeviceCount = 0
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' Fills both counts by reference. They start at zero, so if the call leaves them untouched
        ' no count limit is exceeded.
        Call EmployeeManagement.getEmployeeAndDeviceCount(EmployeeCount, DeviceCount, objError)
        If Not CType(Session("MasterSettings"), MasterSettings).IsValidLicense And Not CType(Session("MasterSettings"), MasterSettings).IsTrialLicense Then
            ' Covers installs that are neither licensed nor on trial. The expiry test compares
            ' yyyy-MM-dd strings, whose fixed width makes text order match calendar order, so a
            ' string ending -03-09 sorts before one ending -03-10. Any one of expiry passed, more
            ' than 5 devices or more than 200 employees triggers the redirect.
            If CType(CType(Session("MasterSettings"), MasterSettings).ExpiryDate, Date).ToString("yyyy-MM-dd") < Now.ToString("yyyy-MM-dd") Or DeviceCount > 5 Or EmployeeCount > 200 Then
                '' Remove company details and do not allow login.
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If

        ElseIf Not CType(Session("MasterSettings"), MasterSettings).IsValidLicense And CType(Session("MasterSettings"), MasterSettings).IsTrialLicense Then
            ' Trial installs have no expiry test here, only the same caps of 5 devices and 200
            ' employees.
            If DeviceCount > 5 Or EmployeeCount > 200 Then
                '' Remove company details and do not allow login.
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        Else
            ' Valid licenses are checked against the licensed device and employee counts, but only
            ' while DeviceCount is below 990; at 990 or more devices no redirect happens. Example:
            ' with LDevices 10 and LEmployees 100, 12 devices and 50 employees redirects, while 8
            ' devices and 100 employees does not.
            If DeviceCount < 990 AndAlso (DeviceCount > CType(Session("MasterSettings"), MasterSettings).LDevices Or EmployeeCount > CType(Session("MasterSettings"), MasterSettings).LEmployees) Then
                '' Remove company details and do not allow login.
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Requires the GenerateReports name in the logged-in user's permission list and otherwise
    ''' redirects. It is called only after Page_Load has confirmed that Session("LoginUser") is set.
    ''' </summary>
    Public Sub CheckPermission()
        If Not CType(Session("LoginUser"), User).PermissionNameList.Contains("GenerateReports") Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub
    ''' <summary>
    ''' Presets the range to the attendance period that starts in the current month: from the
    ''' configured start day of this month to the day before that same day next month. Example: in
    ''' month 3 with start day 5, FromDate is Year-3-5, adding a month gives Year-4-5, and
    ''' subtracting a day gives Year-4-4.
    ''' </summary>
    Public Sub SetDateForMonthlyAttendanceReport()
        Dim EndDate As Date
        Dim FromDate As String
        Dim MonthDate As String = CType(Session("MasterSettings"), MasterSettings).AttendanceYearStartDate
        Dim Month As String = Now.Month
        Dim Year As String = Now.Year
        ' The string is built without padding and converted with CType, so AttendanceYearStartDate
        ' must be a day that exists in the current month. A value such as 31 in a 30-day month
        ' makes the conversion throw.
        FromDate = Year & "-" & Month & "-" & MonthDate
        ' DateAdd clamps to the end of the target month. A start of Year-1-31 therefore steps to
        ' the last day of month 2, and the line below then moves it back one more day.
        EndDate = DateAdd(DateInterval.Month, 1, CType(FromDate, Date))
        EndDate = DateAdd(DateInterval.Day, -1, EndDate)
        Drp_FromDateDD.SelectedValue = MonthDate
        Drp_FromDateMM.SelectedValue = Month
        Drp_FromDateYYYY.SelectedValue = Year
        Dim EndMonthDate As String = EndDate.Day
        Dim EndMonth As String = EndDate.Month
        Dim EndYear As String = EndDate.Year
        Drp_ToDateDD.SelectedValue = EndMonthDate
        Drp_ToDateMM.SelectedValue = EndMonth
        Drp_ToDateYYYY.SelectedValue = EndYear
    End Sub
    ''' <summary>
    ''' Presets the range to the attendance year that began in the previous calendar year, running
    ''' from day 1 of the configured start month last year to the day before that month this year.
    ''' Example: start month 4 gives from Year-1, month 4, day 1; the next start is Year, month 4,
    ''' day 1; one day earlier gives Year, month 3, day 31.
    ''' </summary>
    Public Sub SetDateForYearlySummaryPayrollReport()
        Dim StartMonth, YrDate, LastYrDate As String
        ' AttendanceYearStartMonth must be a month number from 1 to 12, since it is spliced into a
        ' date string that CType converts below.
        StartMonth = CType(Session("MasterSettings"), MasterSettings).AttendanceYearStartMonth
        YrDate = Now.Year - 1
        LastYrDate = YrDate & "-" & StartMonth & "-01"
        Dim StartDate, EndDate As Date
        'compute the start date of the next year
        StartDate = DateAdd(DateInterval.Year, 1, CType(LastYrDate, Date))
        'compute the end date
        EndDate = DateAdd(DateInterval.Day, -1, StartDate)

        ' The from-day is fixed at 1 because this preset starts the year on the first of its
        ' month, unlike the monthly preset, which uses the configured day.
        Dim FromMonthDate As String = 1
        Dim FromMonth As String = StartMonth
        Dim FromYear As String = YrDate
        Drp_FromDateDD.SelectedValue = FromMonthDate
        Drp_FromDateMM.SelectedValue = FromMonth
        Drp_FromDateYYYY.SelectedValue = FromYear

        Dim EndMonthDate As String = EndDate.Day
        Dim EndMonth As String = EndDate.Month
        Dim EndYear As String = EndDate.Year
        Drp_ToDateDD.SelectedValue = EndMonthDate
        Drp_ToDateMM.SelectedValue = EndMonth
        Drp_ToDateYYYY.SelectedValue = EndYear
    End Sub



    ''' <summary>
    ''' Shows a message in lblStatus. A non-empty message gets a bold Error: prefix as HTML, while
    ''' an empty string clears the label.
    ''' </summary>
    Public Sub DisplayMessageBox(ByVal message As String)
        If (Not (message = "")) Then
            lblStatus.Text = ("<b>Error:</b>" & message)
        Else
            lblStatus.Text = message.ToString()
        End If

    End Sub

    ''' <summary>
    ''' Only toggles visibility: it shows the report table and viewer and stops the prototype panel
    ''' from showing on load. The calling Generate_ method must already have set the viewer's report
    ''' path, data sources and parameters.
    ''' </summary>
    Private Sub GeneratePDFReport()

        tblReport.Visible = True
        ReportProtoType.VisibleOnLoad = False
        ReportViewer1.Visible = True

    End Sub

    ''' <summary>
    ''' Fills the To year, month and day dropdowns through the shared calendar loader, which
    ''' Page_Load needs before it assigns SelectedValue.
    ''' </summary>
    Private Sub LoadDateInToDateDrp()

        CommonFunctions.LoadCalender(Drp_ToDateYYYY, Drp_ToDateMM, Drp_ToDateDD)

    End Sub
    ''' <summary>
    ''' Same as LoadDateInToDateDrp, but for the From dropdowns.
    ''' </summary>
    Private Sub LoadDateInFromDateDrp()

        CommonFunctions.LoadCalender(Drp_FromDateYYYY, Drp_FromDateMM, Drp_FromDateDD)

    End Sub
    ''' <summary>
    ''' Binds department records to the list box through their Id and Name properties. When an error
    ''' message is present or the list is empty, the box is left unbound.
    ''' </summary>
    Private Sub LoadDepartment()
        Dim ObjDepartmentRecords As New ArrayList
        DepartmentManagement.GetDepartmentNamesList(ObjDepartmentRecords, objError)
        If (objError.Message <> "") Then
        Else
            If (ObjDepartmentRecords.Count > 0) Then
                Lst_FilterDepartment.DataSource = ObjDepartmentRecords
                Lst_FilterDepartment.DataValueField = "Id"
                Lst_FilterDepartment.DataTextField = "Name"
                Lst_FilterDepartment.DataBind()

            End If
        End If
        ' DataBind has already copied the records into the control's items, so the list can be
        ' cleared and dropped here.
        ObjDepartmentRecords.Clear()
        ObjDepartmentRecords = Nothing
    End Sub

    ''' <summary>
    ''' Binds only the companies the logged-in user may see, passing the user's AccessInvisible flag
    ''' and CompanyIdList to the fetch.
    ''' </summary>
    Private Sub LoadCompany()
        Dim ObjCompanyRecords As New ArrayList
        CompanyManagement.GetCompanyNamesList(ObjCompanyRecords, CType(Session("LoginUser"), User).AccessInvisible, CType(Session("LoginUser"), User).CompanyIdList, objError)
        If (objError.Message <> "") Then
        Else
            If (ObjCompanyRecords.Count > 0) Then
                Lst_FilterCompany.DataSource = ObjCompanyRecords
                Lst_FilterCompany.DataValueField = "Id"
                Lst_FilterCompany.DataTextField = "Name"
                Lst_FilterCompany.DataBind()

            End If
        End If

        ObjCompanyRecords.Clear()
        ObjCompanyRecords = Nothing
    End Sub


    ''' <summary>
    ''' Fills the designation dropdown by hand with an All entry followed by each designation
    ''' string, so every item's text and value are the same. The filter builder tests SelectedValue
    ''' against All.
    ''' </summary>
    Private Sub LoadDesignation()
        Dim objError2 As New ErrorObj
        Dim DegList As New ArrayList
        EmployeeManagement.GetDesignationFromEmployee(DegList, objError2)

        If objError2.Message = "" Then
            If DegList.Count > 0 Then
                drp_EmployeeDesignation.DataSource = DegList
                drp_EmployeeDesignation.Items.Add("All")
                Dim StrValues As String
                ' For Each with a String loop variable casts each ArrayList element, so the list
                ' is expected to hold strings.
                For Each StrValues In DegList
                    drp_EmployeeDesignation.Items.Add(StrValues)
                Next
            End If
        End If

        DegList.Clear()
        DegList = Nothing
    End Sub

    ''' <summary>
    ''' Same pattern as LoadDesignation, applied to locations. The shared objError field is reset
    ''' first, so a message from an earlier loader does not block this one.
    ''' </summary>
    Private Sub LoadLocation()

        objError = New ErrorObj
        Dim LocationList As New ArrayList
        EmployeeManagement.GetLocationFromEmployee(LocationList, objError)
        If (objError.Message <> "") Then
        Else
            If (LocationList.Count > 0) Then
                drp_EmployeeLocation.DataSource = LocationList
                drp_EmployeeLocation.Items.Add("All")
                Dim StrValues As String
                For Each StrValues In LocationList
                    drp_EmployeeLocation.Items.Add(StrValues)
                Next
            End If
        End If

        LocationList.Clear()
        LocationList = Nothing
    End Sub

    ''' <summary>
    ''' Seeds the list with an All record whose Id is 0 before passing it to the category fetch. The
    ''' filter builder treats a selected value of 0 as no category filter.
    ''' </summary>
    Private Sub LoadCategory()
        objError = New ErrorObj
        Dim CategoryList As New ArrayList
        Dim Category As New RecordList

        Category.Id = 0
        Category.Name = "All"
        CategoryList.Add(Category)

        CategoryManagement.GetCategoryNamesList(CategoryList, objError)
        If (objError.Message <> "") Then
        Else
            If (CategoryList.Count > 0) Then
                drp_EmployeeCategory.DataSource = CategoryList
                drp_EmployeeCategory.DataValueField = "Id"
                drp_EmployeeCategory.DataTextField = "Name"
                drp_EmployeeCategory.DataBind()

            End If
        End If
        CategoryList.Clear()
        CategoryList = Nothing
        Category = Nothing


    End Sub

    ''' <summary>
    ''' Same hand-filled pattern as LoadDesignation, applied to employment types, with its own error
    ''' holder.
    ''' </summary>
    Private Sub LoadEmployeeType()
        Dim objError2 As New ErrorObj
        Dim EmpTypeList As New ArrayList
        EmployeeManagement.GetEmployeementTypeFromEmployee(EmpTypeList, objError2)

        If objError2.Message = "" Then
            If EmpTypeList.Count > 0 Then
                drp_EmployeeType.DataSource = EmpTypeList
                drp_EmployeeType.Items.Add("All")
                Dim StrValues As String
                For Each StrValues In EmpTypeList
                    drp_EmployeeType.Items.Add(StrValues)
                Next
            End If
        End If

        EmpTypeList.Clear()
        EmpTypeList = Nothing
    End Sub

    ''' <summary>
    ''' Builds a DataTable-style filter for the employee query in the ByRef argument and returns
    ''' False, after showing a message, when a required department or company selection is missing.
    ''' The incoming value is discarded at the start, so a date clause built by the caller is not
    ''' part of the result. Each clause ends in " and ", and the final EmployeeId&gt;0 clause closes
    ''' the chain.
    ''' </summary>
    Private Function GetFilterExpressionForEmployeeArrayList(ByRef FilterExpression As String) As Boolean
        FilterExpression = ""
        If chk_FilterEmployee.Checked Then

            ' Exact mode compares with =; otherwise Like with % on both sides matches anywhere in
            ' the text. Single quotes are doubled so they stay inside the quoted literal.
            If chk_Exact.Checked Then

                If Not txt_EmployeeCode.Text = "" Then
                    FilterExpression = FilterExpression & " EmployeeCode='" & txt_EmployeeCode.Text.Replace("'", "''") & "' and "
                End If
                If Not txt_EmployeeName.Text = "" Then
                    FilterExpression = FilterExpression & " EmployeeName='" & txt_EmployeeName.Text.Replace("'", "''") & "' and "
                End If

            Else

                If Not txt_EmployeeCode.Text = "" Then
                    FilterExpression = FilterExpression & " EmployeeCode Like '%" & txt_EmployeeCode.Text.Replace("'", "''") & "%' and "
                End If
                If Not txt_EmployeeName.Text = "" Then
                    FilterExpression = FilterExpression & " EmployeeName Like '%" & txt_EmployeeName.Text.Replace("'", "''") & "%' and "
                End If

            End If

            ' The designation, location and type dropdowns use All as their no-filter item. The
            ' selected text is matched with Like and %, so a choice also matches longer values
            ' that contain it.
            If Not (drp_EmployeeDesignation.SelectedValue = "All") Then
                FilterExpression = FilterExpression & " Designation Like '%" & drp_EmployeeDesignation.Text.Replace("'", "''") & "%' and "
            End If
            If Not (drp_EmployeeLocation.SelectedValue = "All") Then
                FilterExpression = FilterExpression & " Location Like '%" & drp_EmployeeLocation.Text.Replace("'", "''") & "%' and "
            End If
            If Not (drp_EmployeeType.SelectedValue = "All") Then
                FilterExpression = FilterExpression & " EmployementType Like '%" & drp_EmployeeType.Text.Replace("'", "''") & "%' and "
            End If
            ' Category value 0 is the seeded All entry. Other values go through Integer.Parse, so
            ' only a numeric Id reaches the expression and a non-numeric one throws.
            If Not (drp_EmployeeCategory.SelectedValue = "0") Then
                FilterExpression = FilterExpression & " CategoryId=" & Integer.Parse(drp_EmployeeCategory.SelectedValue).ToString() & " and "
            End If

        End If

        ' Department IDs are parsed to integers, joined with commas, and the trailing comma is cut
        ' off. With the select-all radio checked no department clause is added, even when items
        ' are selected; with it unchecked and nothing selected, the method fails with a message.
        If chk_FilterDepartment.Checked Then
            If Lst_FilterDepartment.Rows <> 0 Then
                Dim DepartmentIdList As String = ""
                Dim liDept As ListItem
                For Each liDept In Lst_FilterDepartment.Items
                    If liDept.Selected Then
                        DepartmentIdList = DepartmentIdList & Integer.Parse(liDept.Value).ToString() & ","
                    End If
                Next

                If Not rdo_SelectAllDepartment.Checked Then
                    If Not DepartmentIdList = "" Then
                        DepartmentIdList = DepartmentIdList.Substring(0, DepartmentIdList.Length - 1)
                        FilterExpression = FilterExpression & " DepartmentId In(" & DepartmentIdList & ") and "
                    Else
                        DisplayMessageBox("Please select Atleast One Department.")
                        Return False
                    End If
                End If
            End If
        End If
        ' Company selection follows the department rules, with one difference: when the company
        ' list box's Rows property is 0, the method fails with a message instead of skipping the
        ' clause.
        If chk_FilterCompany.Checked Then
            If Lst_FilterCompany.Rows <> 0 Then
                Dim CompanyIdList As String = ""
                Dim liComp As ListItem
                For Each liComp In Lst_FilterCompany.Items
                    If liComp.Selected Then
                        CompanyIdList = CompanyIdList & Integer.Parse(liComp.Value).ToString() & ","

                    End If
                Next

                If Not rdo_SelectAllCompany.Checked Then
                    If Not CompanyIdList = "" Then
                        CompanyIdList = CompanyIdList.Substring(0, CompanyIdList.Length - 1)
                        FilterExpression = FilterExpression & " CompanyId In(" & CompanyIdList & ") and "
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
        ' Example: a partial-match code E1 with departments 3 and 7 selected yields " EmployeeCode
        ' Like '%E1%' and  DepartmentId In(3,7) and  EmployeeId>0".
        FilterExpression = FilterExpression & " EmployeeId>0"
        Return True

    End Function

    ''' <summary>
    ''' Loan path: validate the dates, fetch the loans in the range, fetch the filtered employees,
    ''' then build one LoanDetails row per loan per employee and bind LoanDetailedReport. Errors and
    ''' empty results end the method with a message in lblStatus and leave the viewer hidden.
    ''' </summary>
    Public Sub Generate_LoanDetails_Report()
        Dim ObjPayrollDetails As PayrollDetails
        ' The report receives ShowLogo as the string Y or N.
        Dim ShowlogoInPayroll As String = "N"
        If (chk_ShowCompanyLogo.Checked = True) Then
            ShowlogoInPayroll = "Y"
        End If
        Dim ObjReportEmployeeRecordsList As ArrayList
        Dim EmployeeCount As Integer = 0
        Dim FilterExpression As String
        Dim ObjErrorObj As New ErrorObj
        ObjPayrollDetails = New PayrollDetails
        Dim objEmployee As New Employee
        ' The date clause is appended to this string for the loan fetch.
        ' GetFilterExpressionForEmployeeArrayList later overwrites the same variable with the
        ' employee filter.
        FilterExpression = " EmployeeId>0 "
        Dim strFromDate As String = Drp_FromDateYYYY.SelectedValue & "-" & Drp_FromDateMM.SelectedValue & "-" & Drp_FromDateDD.SelectedValue

        Dim strToDate As String = Drp_ToDateYYYY.SelectedValue & "-" & Drp_ToDateMM.SelectedValue & "-" & Drp_ToDateDD.SelectedValue
        ObjReportEmployeeRecordsList = New ArrayList


        ' The dates are assembled as year-month-day strings from the dropdowns. ValidateTime is
        ' checked first so that CDate below only runs on strings it accepts.
        If Not CommonFunctions.ValidateTime(strFromDate) Then
            DisplayMessageBox("Please enter valid from date")
        ElseIf Not CommonFunctions.ValidateTime(strToDate) Then
            DisplayMessageBox("Please enter valid To date")
        Else

            ' Equal From and To dates are accepted; only a From date after the To date is
            ' rejected.
            If CDate(strFromDate) > CDate(strToDate) Then
                DisplayMessageBox("To Date  must be Greater than From Date.")
            Else
                '' Not needed if SP is used for attendance record List Provider
                If (CDate(strToDate) > CDate(Now.ToString("yyyy-MM-dd"))) Then
                    ' A future To date is clamped to today, so the range never extends past the
                    ' current date. The date is stored back into the string variable, and later
                    ' CDate calls parse it again.
                    strToDate = CDate(Now.ToString("yyyy-MM-dd"))
                End If

                ' In DataTable filter syntax, # delimits date literals. Both bounds are inclusive.
                FilterExpression = FilterExpression & " and LoanDate>= #" & CDate(strFromDate).ToString("yyyy-MM-dd") & "# and LoanDate <= #" & CDate(strToDate).ToString("yyyy-MM-dd") & "#"
                ' Fills the ObjSourceDataset field, whose first table is read below and by
                ' Calculate_LoanDetails_report.
                ReportManagement.GetEmployeeLoanRecordInDatasset(ObjSourceDataset, FilterExpression, ObjErrorObj, " Asc")
                If (ObjErrorObj.Message <> "") Then
                    DisplayMessageBox(ObjErrorObj.Message)
                    Exit Sub
                End If

                ''  Get Employees
                If GetFilterExpressionForEmployeeArrayList(FilterExpression) Then
                    ' Employees are limited by the user's CompanyIdList and AccessInvisible flag
                    ' as well as the filter. An empty result ends the method with a message.
                    EmployeeManagement.GetEmployeeDetailsInArraylist(CType(Session("LoginUser"), User).CompanyIdList, CType(Session("LoginUser"), User).AccessInvisible, FilterExpression, ObjReportEmployeeRecordsList, ObjErrorObj, Nothing)
                    If (ObjErrorObj.Message = "") Then
                        If (ObjReportEmployeeRecordsList.Count <= 0) Then
                            DisplayMessageBox("No Record Found")
                            Exit Sub
                        Else
                            If (ObjErrorObj.Message <> "") Then
                                Exit Sub
                            End If
                        End If
                    Else
                        DisplayMessageBox(ObjErrorObj.Message)
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If

                '' Get the Employee Loan records
                If (ObjSourceDataset.Tables(0).Rows.Count > 0) Then

                    ' Runs once per matched employee. Each call filters the loan table to that
                    ' employee and appends its rows to LoanDetails, so an employee with no loans
                    ' adds nothing.
                    While EmployeeCount < ObjReportEmployeeRecordsList.Count
                        Calculate_LoanDetails_report(ObjSourceDataset, ObjPayrollDetails, ObjReportEmployeeRecordsList(EmployeeCount))
                        EmployeeCount = EmployeeCount + 1
                    End While

                    ' Adds the single header row (name, range, print time, user) that the report
                    ' reads from the ReportDetails table.
                    GetReportDetails(ObjPayrollDetails, strFromDate, strToDate, ReportProtoType.Title)
                    Dim objPayrollReportDataSource1 As ReportDataSource
                    objPayrollReportDataSource1 = New ReportDataSource()
                    ' Local report data source names must match the dataset names in the RDLC
                    ' definition, so renaming either side breaks the binding.
                    objPayrollReportDataSource1.Name = "PayrollDetails_LoanDetails"
                    objPayrollReportDataSource1.Value = ObjPayrollDetails.Tables("LoanDetails")

                    Dim objPayrollReportDataSource2 As ReportDataSource
                    objPayrollReportDataSource2 = New ReportDataSource()
                    objPayrollReportDataSource2.Name = "PayrollDetails_ReportDetails"
                    objPayrollReportDataSource2.Value = ObjPayrollDetails.Tables("ReportDetails")

                    ' Reset clears any earlier report definition before the new path, data sources
                    ' and parameters are applied.
                    ReportViewer1.Reset()
                    ReportViewer1.ProcessingMode = ProcessingMode.Local
                    ReportViewer1.PageCountMode = PageCountMode.Estimate
                    ReportViewer1.BackColor = Color.White
                    ReportViewer1.LocalReport.EnableExternalImages = True


                    ReportViewer1.LocalReport.DataSources.Clear()
                    ReportViewer1.LocalReport.DataSources.Add(objPayrollReportDataSource1)
                    ReportViewer1.LocalReport.DataSources.Add(objPayrollReportDataSource2)

                    Dim objPayrollReportParameters As New List(Of ReportParameter)
                    Dim objPayrollReportParameter1 As New ReportParameter("ShowLogo", ShowlogoInPayroll)
                    objPayrollReportParameters.Add(objPayrollReportParameter1)
                    ReportViewer1.LocalReport.ReportPath = "Reports/LoanDetailedReport.rdlc"
                    ' Parameters are set after ReportPath because they are checked against the
                    ' loaded definition, which must declare ShowLogo.
                    ReportViewer1.LocalReport.SetParameters(objPayrollReportParameters)
                    ' The data sources hold their own references to the bound tables, so clearing
                    ' and disposing the datasets after binding does not empty them.
                    ObjSourceDataset.Tables.Clear()
                    ObjSourceDataset.Dispose()
                    ObjSourceDataset = Nothing
                    ObjPayrollDetails.Tables.Clear()
                    ObjPayrollDetails.Dispose()
                    ObjPayrollDetails = Nothing
                    GeneratePDFReport()


                Else
                    ' With no loans in the range nothing is bound, and only the message is shown.
                    ObjSourceDataset.Tables.Clear()
                    ObjSourceDataset.Dispose()
                    ObjSourceDataset = Nothing
                    ObjPayrollDetails.Tables.Clear()
                    ObjPayrollDetails.Dispose()
                    ObjPayrollDetails = Nothing
                    DisplayMessageBox("No Loan Entries exists.")

                End If

            End If
        End If


    End Sub
    ''' <summary>
    ''' Same flow as the loan report, but over reimbursement records and
    ''' ReimbursementDetailedReport. Success is decided by whether any ReimbursementDetails rows
    ''' were produced. A range whose reimbursements belong only to employees outside the filter
    ''' therefore ends with the no-reimbursements message.
    ''' </summary>
    Public Sub Generate_ReimbursementDetails_Report()

        Dim ObjPayrollDetails As PayrollDetails
        Dim ShowlogoInPayroll As String = "N"
        If (chk_ShowCompanyLogo.Checked = True) Then
            ShowlogoInPayroll = "Y"
        End If
        Dim ObjReportEmployeeRecordsList As ArrayList
        Dim EmployeeCount As Integer = 0
        Dim FilterExpression As String
        Dim ObjErrorObj As New ErrorObj
        ObjPayrollDetails = New PayrollDetails
        Dim objEmployee As New Employee
        FilterExpression = " EmployeeId>0 "
        Dim strFromDate As String = Drp_FromDateYYYY.SelectedValue & "-" & Drp_FromDateMM.SelectedValue & "-" & Drp_FromDateDD.SelectedValue

        Dim strToDate As String = Drp_ToDateYYYY.SelectedValue & "-" & Drp_ToDateMM.SelectedValue & "-" & Drp_ToDateDD.SelectedValue
        ObjReportEmployeeRecordsList = New ArrayList


        If Not CommonFunctions.ValidateTime(strFromDate) Then
            DisplayMessageBox("Please enter valid from date")
        ElseIf Not CommonFunctions.ValidateTime(strToDate) Then
            DisplayMessageBox("Please enter valid To date")
        Else

            If CDate(strFromDate) > CDate(strToDate) Then
                DisplayMessageBox("To Date  must be Greater than From Date.")
            Else
                '' Not needed if SP is used for attendance record List Provider
                If (CDate(strToDate) > CDate(Now.ToString("yyyy-MM-dd"))) Then
                    strToDate = CDate(Now.ToString("yyyy-MM-dd"))

                End If

                FilterExpression = FilterExpression & " and ReimbursementDate>= #" & CDate(strFromDate).ToString("yyyy-MM-dd") & "# and ReimbursementDate <= #" & CDate(strToDate).ToString("yyyy-MM-dd") & "#"
                ReportManagement.GetEmployeeReimbursementRecordInDatasset(ObjSourceDataset, FilterExpression, ObjErrorObj, " Asc")
                If (ObjErrorObj.Message <> "") Then
                    DisplayMessageBox(ObjErrorObj.Message)
                    Exit Sub
                End If

                ''  Get Employees
                If GetFilterExpressionForEmployeeArrayList(FilterExpression) Then
                    EmployeeManagement.GetEmployeeDetailsInArraylist(CType(Session("LoginUser"), User).CompanyIdList, CType(Session("LoginUser"), User).AccessInvisible, FilterExpression, ObjReportEmployeeRecordsList, ObjErrorObj, Nothing)
                    If (ObjErrorObj.Message = "") Then
                        If (ObjReportEmployeeRecordsList.Count <= 0) Then
                            DisplayMessageBox("No Record Found")
                            Exit Sub
                        Else
                            If (ObjErrorObj.Message <> "") Then
                                Exit Sub
                            End If
                        End If
                    Else
                        DisplayMessageBox(ObjErrorObj.Message)
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If

                '' Get the Employee Reimbursement records
                If (ObjSourceDataset.Tables(0).Rows.Count > 0) Then

                    While EmployeeCount < ObjReportEmployeeRecordsList.Count
                        Calculate_ReimbrusementDetails_report(ObjSourceDataset, ObjPayrollDetails, ObjReportEmployeeRecordsList(EmployeeCount))
                        EmployeeCount = EmployeeCount + 1
                    End While

                    GetReportDetails(ObjPayrollDetails, strFromDate, strToDate, ReportProtoType.Title)
                    Dim objPayrollReportDataSource1 As ReportDataSource
                    objPayrollReportDataSource1 = New ReportDataSource()
                    objPayrollReportDataSource1.Name = "PayrollDetails_ReimbursementDetails"
                    objPayrollReportDataSource1.Value = ObjPayrollDetails.Tables("ReimbursementDetails")

                    Dim objPayrollReportDataSource2 As ReportDataSource
                    objPayrollReportDataSource2 = New ReportDataSource()
                    objPayrollReportDataSource2.Name = "PayrollDetails_ReportDetails"
                    objPayrollReportDataSource2.Value = ObjPayrollDetails.Tables("ReportDetails")

                    ' Unlike the loan path, the processing and page-count modes are left at the
                    ' viewer's defaults after Reset.
                    ReportViewer1.Reset()
                    ReportViewer1.LocalReport.EnableExternalImages = True


                    ReportViewer1.LocalReport.DataSources.Clear()
                    ReportViewer1.LocalReport.DataSources.Add(objPayrollReportDataSource1)
                    ReportViewer1.LocalReport.DataSources.Add(objPayrollReportDataSource2)

                    Dim objPayrollReportParameters As New List(Of ReportParameter)
                    Dim objPayrollReportParameter1 As New ReportParameter("ShowLogo", ShowlogoInPayroll)
                    objPayrollReportParameters.Add(objPayrollReportParameter1)
                    ReportViewer1.LocalReport.ReportPath = "Reports/ReimbursementDetailedReport.rdlc"
                    ReportViewer1.LocalReport.SetParameters(objPayrollReportParameters)

                End If
                ' Runs whether or not the fetch returned rows. When it returned none, the table
                ' has no rows and the message branch is taken.
                If (ObjPayrollDetails.Tables("ReimbursementDetails").Rows.Count > 0) Then
                    ObjSourceDataset.Tables.Clear()
                    ObjSourceDataset.Dispose()
                    ObjSourceDataset = Nothing
                    ObjPayrollDetails.Tables.Clear()
                    ObjPayrollDetails.Dispose()
                    ObjPayrollDetails = Nothing
                    GeneratePDFReport()
                Else
                    ObjSourceDataset.Tables.Clear()
                    ObjSourceDataset.Dispose()
                    ObjSourceDataset = Nothing
                    ObjPayrollDetails.Tables.Clear()
                    ObjPayrollDetails.Dispose()
                    ObjPayrollDetails = Nothing
                    DisplayMessageBox("No Reimbursements exists .")
                End If

            End If
        End If

    End Sub
    ''' <summary>
    ''' Appends one LoanDetails row per loan of the given employee in SourceDataset. Each row
    ''' carries the employee's identity, the loan fields and the amount repaid up to the To date.
    ''' </summary>
    Public Sub Calculate_LoanDetails_report(ByVal SourceDataset As DataSet, ByRef TargetDataset As PayrollDetails, ByVal ObjEmployee As Employee)
        Dim i As Integer
        ' The To date is read from the dropdowns again rather than taken from the caller's clamped
        ' value. A future To date therefore counts installments up to that future month.
        Dim strToDate As String = Drp_ToDateYYYY.SelectedValue & "-" & Drp_ToDateMM.SelectedValue & "-" & Drp_ToDateDD.SelectedValue

        If Not CommonFunctions.ValidateTime(strToDate) Then
            DisplayMessageBox("Please enter valid To date")
        Else
            ' Filters the source table to this employee's current rows. EmployeeId is concatenated
            ' as a number, so it needs no quoting.
            Dim view1 As DataView = New DataView(SourceDataset.Tables(0), "EmployeeId=" & ObjEmployee.EmployeeId, "", DataViewRowState.CurrentRows)
            Dim objDateFormatter = New DateFormat()
            Dim ObjErrorObj As New ErrorObj
            For i = 0 To view1.Count - 1


                Dim ObjSlaveRow As DataRow
                ObjSlaveRow = TargetDataset.Tables("LoanDetails").NewRow()

                ObjSlaveRow("EmployeeName") = ObjEmployee.EmployeeName
                ObjSlaveRow("EmployeeCode") = ObjEmployee.EmployeeCode
                ObjSlaveRow("Company") = ObjEmployee.CompanySName
                ObjSlaveRow("Department") = ObjEmployee.DepartmentSName


                Dim LoanId As Integer
                LoanId = CType(view1(i)("LoanId"), Integer)

                ObjSlaveRow("LoanType") = CType(view1(i)("LoanType"), String)
                ' The date is stored as preformatted dd MMM yyyy text, so the report receives a
                ' string rather than a date.
                ObjSlaveRow("LoanDate") = CType(view1(i)("LoanDate"), Date).ToString("dd MMM yyyy")
                ' Amounts are rounded to 2 decimals. Interest is stored as text with a per-annum
                ' suffix, so 12.5 becomes 12.5% (P.a.).
                ObjSlaveRow("LoanAmount") = Math.Round(CType(view1(i)("LoanAmount"), Double), 2)
                ObjSlaveRow("InterestRate") = CType(view1(i)("InterestRate"), Double) & "% (P.a.)"
                ' PrincipalAmount comes from the TotalAmount column, not from LoanAmount, and the
                ' balance below is computed from it.
                ObjSlaveRow("PrincipalAmount") = CType(view1(i)("TotalAmount"), Double)

                Dim ObjLoanInstallmentsDataView As DataView
                ObjLoanInstallmentsDataView = New DataView

                ' On a repayment fetch error the method shows the message and leaves the loop
                ' before Rows.Add, so this loan and the employee's remaining loans get no rows.
                LoanRepaymentManagement.GetLoanRepaymentsByLoanId(LoanId, ObjLoanInstallmentsDataView, ObjErrorObj)
                Dim AmountPaid As Double = 0
                If ObjErrorObj.Message <> "" Then
                    DisplayMessageBox(ObjErrorObj.Message)
                    Exit For
                Else
                    Dim j As Integer

                    For j = 0 To ObjLoanInstallmentsDataView.Count - 1

                        ' Only auto-deducted installments count as paid, and only those whose
                        ' repayment year and month are on or before the To date's. Example: a To
                        ' date in month 6 of year Y counts installments for Y month 6 and Y-1
                        ' month 12, but not Y month 7.
                        If CType(ObjLoanInstallmentsDataView.Item(j)("IsAutoDeduct"), Boolean) Then
                            If (ObjLoanInstallmentsDataView.Item(j)("RepaymentYear") < CType(strToDate, Date).Year Or (ObjLoanInstallmentsDataView.Item(j)("RepaymentYear") = CType(strToDate, Date).Year And ObjLoanInstallmentsDataView.Item(j)("RepaymentMonth") <= CType(strToDate, Date).Month)) Then

                                AmountPaid = AmountPaid + Math.Round(CType(ObjLoanInstallmentsDataView.Item(j)("TotalAmount"), Double), 2)
                            End If

                        End If

                    Next
                    ObjSlaveRow("AmountPaid") = AmountPaid
                    ' The balance is the rounded principal minus the rounded amount paid. Example:
                    ' principal 10000 with paid installments of 2500.25 and 2500.25 gives
                    ' AmountPaid 5000.5 and BalanceAmount 4999.5.
                    ObjSlaveRow("BalanceAmount") = Math.Round(CType(ObjSlaveRow("PrincipalAmount"), Double), 2) - Math.Round(CType(ObjSlaveRow("AmountPaid"), Double), 2)

                End If

                '' Get Company Logo
                Try
                    ' A missing logo becomes an empty string, and any exception while reading or
                    ' storing it gives the same result, so a logo problem never stops the row from
                    ' being added.
                    If ObjEmployee.CompanyLogo Is Nothing Then
                        ObjSlaveRow("CompanyLogo") = ""
                    Else
                        ObjSlaveRow("CompanyLogo") = ObjEmployee.CompanyLogo
                    End If
                Catch ex As System.Exception
                    ObjSlaveRow("CompanyLogo") = ""
                End Try
                TargetDataset.Tables("LoanDetails").Rows.Add(ObjSlaveRow)

            Next
        End If
    End Sub
    ''' <summary>
    ''' Appends one ReimbursementDetails row per reimbursement of the given employee. Dates are not
    ''' checked again here because the caller's fetch already limited the range. Reason and Remarks
    ''' are cast straight to String, so those columns must not hold DBNull.
    ''' </summary>
    Public Sub Calculate_ReimbrusementDetails_report(ByVal SourceDataset As DataSet, ByRef TargetDataset As PayrollDetails, ByVal ObjEmployee As Employee)
        Dim i As Integer

        Dim view1 As DataView = New DataView(SourceDataset.Tables(0), "EmployeeId=" & ObjEmployee.EmployeeId, "", DataViewRowState.CurrentRows)
        Dim objDateFormatter = New DateFormat()
        Dim ObjErrorObj As New ErrorObj
        For i = 0 To view1.Count - 1


            Dim ObjSlaveRow As DataRow
            ObjSlaveRow = TargetDataset.Tables("ReimbursementDetails").NewRow()

            ObjSlaveRow("EmployeeName") = ObjEmployee.EmployeeName
            ObjSlaveRow("EmployeeCode") = ObjEmployee.EmployeeCode
            ObjSlaveRow("Company") = ObjEmployee.CompanySName
            ObjSlaveRow("Department") = ObjEmployee.DepartmentSName

            ObjSlaveRow("ReimbursementReason") = CType(view1(i)("ReimbursementReason"), String)
            ObjSlaveRow("ReimbursementDate") = CType(view1(i)("ReimbursementDate"), Date).ToString("dd MMM yyyy")
            ObjSlaveRow("IsApproved") = CType(view1(i)("IsApproved"), Boolean)
            ObjSlaveRow("Remarks") = CType(view1(i)("Remarks"), String)
            ObjSlaveRow("ReimbursementAmount") = Math.Round(CType(view1(i)("ReimbursementAmount"), Double), 2)

            '' Get Company Logo
            Try
                If ObjEmployee.CompanyLogo Is Nothing Then
                    ObjSlaveRow("CompanyLogo") = ""
                Else
                    ObjSlaveRow("CompanyLogo") = ObjEmployee.CompanyLogo
                End If
            Catch ex As System.Exception
                ObjSlaveRow("CompanyLogo") = ""
            End Try
            TargetDataset.Tables("ReimbursementDetails").Rows.Add(ObjSlaveRow)

        Next
        view1.Dispose()
        view1 = Nothing
    End Sub


    ''' <summary>
    ''' Dispatches on the Id value compared as a number, so "01" also selects the loan report. A
    ''' missing Id matches no branch, and a non-numeric Id throws during the conversion.
    ''' </summary>
    Protected Sub btn_GenerateReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_GenerateReport.Click
        If Request.QueryString("Id") = 1 Then
            Generate_LoanDetails_Report()
        ElseIf Request.QueryString("Id") = 2 Then
            Generate_ReimbursementDetails_Report()
        ElseIf Request.QueryString("Id") = 3 Then
            Generate_Yearly_Summary_Payroll_Report()
        End If
        Return


    End Sub

    ''' <summary>
    ''' Yearly payroll path: fetch the payslips in the range, filter the employees, walk the range
    ''' month by month per employee to build PayslipDetails rows, then bind four tables to
    ''' PayrollYearlySummary. Success is decided by whether PayslipDetails received any rows.
    ''' </summary>
    Public Sub Generate_Yearly_Summary_Payroll_Report()
        Dim ShowlogoInPayroll As String = "N"
        If (chk_ShowCompanyLogo.Checked = True) Then
            ShowlogoInPayroll = "Y"
        End If
        Dim ObjReportEmployeeRecordsList As ArrayList
        Dim EmployeeCount As Integer = 0
        Dim FilterExpression As String
        Dim ObjErrorObj As New ErrorObj
        Dim ObjPayrollDetails As PayrollDetails
        ObjPayrollDetails = New PayrollDetails
        Dim objEmployee As New Employee
        FilterExpression = " EmployeeId>0 "
        Dim ObjPayrollSourceDataset As New DataSet
        Dim ObjPayrollsDataView As New DataView
        Dim strFromDate As String = Drp_FromDateYYYY.SelectedValue & "-" & Drp_FromDateMM.SelectedValue & "-" & Drp_FromDateDD.SelectedValue

        Dim strToDate As String = Drp_ToDateYYYY.SelectedValue & "-" & Drp_ToDateMM.SelectedValue & "-" & Drp_ToDateDD.SelectedValue
        ObjReportEmployeeRecordsList = New ArrayList

        If Not CommonFunctions.ValidateTime(strFromDate) Then
            DisplayMessageBox("Please enter valid from date")
        ElseIf Not CommonFunctions.ValidateTime(strToDate) Then
            DisplayMessageBox("Please enter valid To date")
        Else
            If CDate(strFromDate) > CDate(strToDate) Then
                DisplayMessageBox("To Date  must be Greater than From Date.")
            Else
                '' Not needed if SP is used for attendance record List Provider
                If (CDate(strToDate) > CDate(Now.ToString("yyyy-MM-dd"))) Then
                    strToDate = CDate(Now.ToString("yyyy-MM-dd"))
                End If

                ' Payslip dates are filtered inclusively between the From date and the clamped To
                ' date.
                FilterExpression = FilterExpression & " and PaySlipDate>= #" & CDate(strFromDate).ToString("yyyy-MM-dd") & "#  and PaySlipDate<= #" & CDate(strToDate).ToString("yyyy-MM-dd") & "#"

                ReportManagement.GetEmployeePaySlipRecordInDatasset(ObjSourceDataset, FilterExpression, ObjErrorObj, " Asc")
                If (ObjErrorObj.Message <> "") Then
                    DisplayMessageBox(ObjErrorObj.Message)
                    Exit Sub
                End If

                ''  Get Employees
                If GetFilterExpressionForEmployeeArrayList(FilterExpression) Then
                    EmployeeManagement.GetEmployeeDetailsInArraylist(CType(Session("LoginUser"), User).CompanyIdList, CType(Session("LoginUser"), User).AccessInvisible, FilterExpression, ObjReportEmployeeRecordsList, ObjErrorObj, Nothing)
                    If (ObjErrorObj.Message = "") Then
                        If (ObjReportEmployeeRecordsList.Count <= 0) Then
                            DisplayMessageBox("No Record Found")
                            Exit Sub
                        Else
                            If (ObjErrorObj.Message <> "") Then
                                Exit Sub
                            End If
                        End If
                    Else
                        DisplayMessageBox(ObjErrorObj.Message)
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If

                ''  Get the Employee Payslip records
                If (ObjSourceDataset.Tables(0).Rows.Count > 0) Then

                    While EmployeeCount < ObjReportEmployeeRecordsList.Count
                        ' Each employee's payslips in the range become one or more PayslipDetails
                        ' rows per payslip. The explicit cast converts the ArrayList element to
                        ' Employee.
                        Calculate_Payroll_Yearly_Summary_Report(strFromDate, strToDate, ObjSourceDataset, ObjPayrollSourceDataset, ObjPayrollsDataView, ObjPayrollDetails, CType(ObjReportEmployeeRecordsList(EmployeeCount), Employee))
                        EmployeeCount = EmployeeCount + 1
                    End While
                    GetReportDetails(ObjPayrollDetails, strFromDate, strToDate, ReportProtoType.Title)
                    Dim objPayrollReportDataSource As ReportDataSource
                    objPayrollReportDataSource = New ReportDataSource()
                    objPayrollReportDataSource.Name = "PayrollDetails_PayslipDetails"
                    objPayrollReportDataSource.Value = ObjPayrollDetails.Tables("PayslipDetails")


                    Dim objPayrollReportDataSource1 As ReportDataSource
                    objPayrollReportDataSource1 = New ReportDataSource()
                    objPayrollReportDataSource1.Name = "PayrollDetails_PayslipDeductions"

                    objPayrollReportDataSource1.Value = ObjPayrollDetails.Tables("PayslipDeductions")

                    Dim objPayrollReportDataSource3 As ReportDataSource
                    objPayrollReportDataSource3 = New ReportDataSource()
                    objPayrollReportDataSource3.Name = "PayrollDetails_PayslipEarnings"
                    objPayrollReportDataSource3.Value = ObjPayrollDetails.Tables("PayslipEarnings")


                    Dim objPayrollReportDataSource2 As ReportDataSource
                    objPayrollReportDataSource2 = New ReportDataSource()
                    objPayrollReportDataSource2.Name = "PayrollDetails_ReportDetails"
                    objPayrollReportDataSource2.Value = ObjPayrollDetails.Tables("ReportDetails")

                    ReportViewer1.Reset()
                    ReportViewer1.LocalReport.EnableExternalImages = True


                    ReportViewer1.LocalReport.DataSources.Clear()
                    ' The four data sources are looked up by name in the report definition, so the
                    ' order in which they are added does not matter.
                    ReportViewer1.LocalReport.DataSources.Add(objPayrollReportDataSource)
                    ReportViewer1.LocalReport.DataSources.Add(objPayrollReportDataSource2)
                    ReportViewer1.LocalReport.DataSources.Add(objPayrollReportDataSource1)
                    ReportViewer1.LocalReport.DataSources.Add(objPayrollReportDataSource3)


                    Dim objPayrollReportParameters As New List(Of ReportParameter)
                    Dim objPayrollReportParameter1 As New ReportParameter("ShowLogo", ShowlogoInPayroll)
                    objPayrollReportParameters.Add(objPayrollReportParameter1)
                    ReportViewer1.LocalReport.ReportPath = "Reports/PayrollYearlySummary.rdlc"
                    ReportViewer1.LocalReport.SetParameters(objPayrollReportParameters)



                End If
                ' This checks the rows produced rather than the rows fetched, so employees
                ' filtered out leave the table empty and the else branch runs.
                If (ObjPayrollDetails.Tables("PayslipDetails").Rows.Count > 0) Then
                    ObjSourceDataset.Tables.Clear()
                    ObjSourceDataset.Dispose()
                    ObjSourceDataset = Nothing
                    ObjPayrollDetails.Tables.Clear()
                    ObjPayrollDetails.Dispose()
                    ObjPayrollDetails = Nothing
                    GeneratePDFReport()
                Else
                    ObjSourceDataset.Tables.Clear()
                    ObjSourceDataset.Dispose()
                    ObjSourceDataset = Nothing
                    ObjPayrollDetails.Tables.Clear()
                    ObjPayrollDetails.Dispose()
                    ObjPayrollDetails = Nothing
                    DisplayMessageBox("No Reimbursements exists .")
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Walks from FromDate to ToDate one month at a time and, at each step, picks this employee's
    ''' payslips dated exactly on that day. Only payslips that share the From date's day of month
    ''' are therefore included. Example: from Y-4-1 to (Y+1)-3-31 it checks the 1st of 12 months,
    ''' and a payslip dated the 15th is never picked.
    ''' </summary>
    Public Sub Calculate_Payroll_Yearly_Summary_Report(ByVal FromDate As String, ByVal ToDate As String, ByVal SourceDataset As DataSet, ByVal AttDataSet As DataSet, ByVal objLeaveTypeListView As DataView, ByRef TargetDataset As PayrollDetails, ByVal ObjEmployee As Employee)

        Dim view1 As DataView = New DataView(SourceDataset.Tables(0), "EmployeeId=" & ObjEmployee.EmployeeId, "", DataViewRowState.CurrentRows)
        Dim objDateFormatter = New DateFormat()
        Dim ObjErrorObj As New ErrorObj
        Dim dt As Date = CDate(FromDate)
        ' The bound is inclusive, so a payslip dated exactly on ToDate is included when ToDate
        ' falls on a walk date.
        While dt <= CDate(ToDate)
            ' view1.ToTable copies the employee's rows so that the exact-date filter can be
            ' applied as a second DataView.
            Dim view2 As DataView = New DataView(view1.ToTable, "PaySlipDate=#" & dt.ToString("yyyy-MM-dd") & "#", "", DataViewRowState.CurrentRows)
            Dim i As Integer
            For i = 0 To view2.Count - 1
                Dim objEmployeePayDetails As New EmployeePayDetails
                objEmployeePayDetails.EmployeeId = ObjEmployee.EmployeeId
                ' Bank, PAN, PF and ESIC details are fetched for the same employee on each payslip
                ' and copied onto every row written for it.
                EmployeeManagement.GetEmployeePayDetailsByEmployeeId(objEmployeePayDetails, ObjErrorObj)
                ' Earnings start from the fixed components Basic, HRA, DA, Conveyance and TotalOT,
                ' and deductions from TDS, PF, PT, ESIC and TotalLOP. The per-payslip earning and
                ' deduction lists are added below.
                Dim Totalactualearnings As Double = CType(view2.Item(i)("Basic"), Double) + CType(view2.Item(i)("HRA"), Double) + CType(view2.Item(i)("DA"), Double) + CType(view2.Item(i)("Conveyance"), Double) + CType(view2.Item(i)("TotalOT"), Double)

                '' add Actual Deductables
                Dim TotalactualDeductables As Double = CType(view2.Item(i)("TDS"), Double) + CType(view2.Item(i)("PF"), Double) + CType(view2.Item(i)("PT"), Double) + CType(view2.Item(i)("ESIC"), Double) + CType(view2.Item(i)("TotalLOP"), Double)
                Dim PayslipId As Integer = CType(view2.Item(i)("PaySlipRecordId"), Integer)


                ' LOP days are Absentdays plus LWOPDays, so 2 and 1.5 give 3.5.
                Dim TotalLOPDays As Double = CType(view2.Item(i)("Absentdays"), Double) + CType(view2.Item(i)("LWOPDays"), Double)
                ''retrieve deductions and earnings

                Dim EarningListView, DeductionListView As DataView
                EarningListView = New DataView
                DeductionListView = New DataView
                ' Both lists are filled by PaySlipRecordId, and an empty list adds nothing to the
                ' totals.
                PayslipManagement.GetPaySlipDeductableListByPaySlipId(DeductionListView, PayslipId, ObjErrorObj)
                PayslipManagement.GetPaySlipEarningListByPaySlipId(EarningListView, PayslipId, ObjErrorObj)
                Dim j As Integer = 0
                While EarningListView.Count > j
                    Totalactualearnings = Totalactualearnings + CType(EarningListView.Item(j)("Amount"), Double)
                    j = j + 1

                End While
                j = 0
                While DeductionListView.Count > j
                    TotalactualDeductables = TotalactualDeductables + CType(DeductionListView.Item(j)("Amount"), Double)
                    j = j + 1

                End While
                Dim netsalary As Double
                ' Example: fixed earnings of 30000 plus listed earnings of 2000, against fixed
                ' deductions of 4000 plus listed deductions of 500, give a net of 27500.
                netsalary = Totalactualearnings - TotalactualDeductables

                Dim netsalaryinWords As String
                ' A negative net is converted from its absolute value and prefixed with Negative,
                ' so -120 gives Negative followed by the words for 120.
                If netsalary >= 0 Then
                    netsalaryinWords = CommonFunctions.ConvertNumberInWords(netsalary)
                Else
                    netsalaryinWords = "Negative " & CommonFunctions.ConvertNumberInWords(Math.Abs(netsalary))
                End If
                Dim objpayslip As New PaySlip
                ' PaySlipDate is the walk date formatted dd-MMM-yyyy. It matches the stored
                ' payslip date because of the exact-date filter above.
                objpayslip.PaySlipDate = dt.ToString("dd-MMM-yyyy")
                objpayslip.Basic = CType(view2.Item(i)("Basic"), Double)
                objpayslip.HRA = CType(view2.Item(i)("HRA"), Double)
                objpayslip.DA = CType(view2.Item(i)("DA"), Double)
                objpayslip.Conveyance = CType(view2.Item(i)("Conveyance"), Double)
                objpayslip.TDS = CType(view2.Item(i)("TDS"), Double)
                objpayslip.ESIC = CType(view2.Item(i)("ESIC"), Double)
                objpayslip.PF = CType(view2.Item(i)("PF"), Double)
                objpayslip.PT = CType(view2.Item(i)("PT"), Double)
                objpayslip.TotalOT = CType(view2.Item(i)("TotalOT"), Double)
                objpayslip.TotalLOP = CType(view2.Item(i)("TotalLOP"), Double)
                objpayslip.LOPDays = TotalLOPDays
                ' Totals and net are rounded to 2 decimals here, while the component fields keep
                ' their raw values.
                objpayslip.TotalDeductions = Math.Round(TotalactualDeductables, 2)
                objpayslip.TotalEarnings = Math.Round(Totalactualearnings, 2)
                objpayslip.NetSalary = Math.Round(netsalary, 2)
                objpayslip.NetsalaryinWords = netsalaryinWords

                Dim k As Integer = 0
                ' Pairs earning k with deduction k on one row while both lists have an entry k.
                ' Each row carries k, so only row 0 gets the payslip amounts. Example: 3 earnings
                ' and 1 deduction give row 0 with E0 and D0, then rows 1 and 2 with E1 and E2 and
                ' blank deduction columns.
                While DeductionListView.Count > k And EarningListView.Count > k
                    '' the first two lines consolidated

                    CreateRowsForYearlyPayDetails(TargetDataset, ObjEmployee, objEmployeePayDetails, objpayslip, CType(EarningListView.Item(k)("EarningType"), String), CType(CType(EarningListView.Item(k)("Amount"), Double), String), CType(DeductionListView.Item(k)("DeductionType"), String), CType(CType(DeductionListView.Item(k)("Amount"), Double), String), CType(CType(EarningListView.Item(k)("IsTaxable"), Boolean), String), CType(CType(DeductionListView.Item(k)("IsTaxable"), Boolean), String), k)

                    k = k + 1

                End While
                ''deduction list is greater than the EarningListView list
                If DeductionListView.Count > EarningListView.Count Then
                    ' Leftover deductions get rows with blank earning columns.
                    While DeductionListView.Count > k

                        CreateRowsForYearlyPayDetails(TargetDataset, ObjEmployee, objEmployeePayDetails, objpayslip, "", "", CType(DeductionListView.Item(k)("DeductionType"), String), CType(CType(DeductionListView.Item(k)("Amount"), Double), String), "", CType(CType(DeductionListView.Item(k)("IsTaxable"), Boolean), String), k)

                        k = k + 1
                    End While

                ElseIf EarningListView.Count > k Then

                    ' Leftover earnings get rows with blank deduction columns.
                    While EarningListView.Count > k

                        CreateRowsForYearlyPayDetails(TargetDataset, ObjEmployee, objEmployeePayDetails, objpayslip, CType(EarningListView.Item(k)("EarningType"), String), CType(CType(EarningListView.Item(k)("Amount"), Double), String), "", "", CType(CType(EarningListView.Item(k)("IsTaxable"), Boolean), String), "", k)

                        k = k + 1
                    End While

                Else

                    ' Reached when no entries remain beyond the paired rows, which includes two
                    ' empty lists. It writes a row with blank detail columns and index 0, so a
                    ' payslip with no list entries still gets its amounts and totals.
                    CreateRowsForYearlyPayDetails(TargetDataset, ObjEmployee, objEmployeePayDetails, objpayslip, "", "", "", "", "", "", 0)


                End If

            Next
            view2.Dispose()
            view2 = Nothing
            ' DateAdd keeps the day but clamps to the month end, and the clamped day carries
            ' forward. Starting on day 31, month 2 steps to day 28 or 29, and every later step
            ' stays on that day.
            dt = DateAdd(DateInterval.Month, 1, dt)
        End While
        view1.Dispose()
        view1 = Nothing
    End Sub
    ''' <summary>
    ''' Appends one PayslipDetails row with the employee's identity, bank and statutory numbers, net
    ''' pay in words, and one earning/deduction pair. The index i decides whether the row carries
    ''' the payslip's fixed amounts and totals (i = 0) or zeros. It defaults to 1, which gives a
    ''' zeroed row.
    ''' </summary>
    Private Sub CreateRowsForYearlyPayDetails(ByRef TargetDataset As DataSet, ByVal ObjEmployee As Employee, ByVal objEmployeePayDetails As EmployeePayDetails, ByVal objPayslip As PaySlip, ByVal EarningType As String, ByVal EarningAmount As String, ByVal DeductionType As String, ByVal DeductionAmount As String, ByVal IsEarningTaxable As String, ByVal IsDeductionTaxable As String, Optional ByVal i As Integer = 1)
        Dim ObjPayslipRow As DataRow
        ObjPayslipRow = TargetDataset.Tables("PayslipDetails").NewRow()

        ' Only the first row per payslip carries the amounts, so each value appears once per
        ' payslip while the extra rows list the remaining earnings and deductions.
        If (i = 0) Then
            '' set the First row only
            ObjPayslipRow("Basic") = (CType(objPayslip.Basic, String))
            ObjPayslipRow("HRA") = (CType(objPayslip.HRA, String))
            ObjPayslipRow("DA") = (CType(objPayslip.DA, String))
            ObjPayslipRow("TotalOT") = (CType(objPayslip.TotalOT, String))
            ObjPayslipRow("Conveyance") = (CType(objPayslip.Conveyance, String))
            ObjPayslipRow("TDS") = (CType(objPayslip.TDS, String))
            ObjPayslipRow("TotalLOP") = (CType(objPayslip.TotalLOP, String))
            ObjPayslipRow("PF") = (CType(objPayslip.PF, String))
            ObjPayslipRow("PT") = (CType(objPayslip.PT, String))
            ObjPayslipRow("ESIC") = (CType(objPayslip.ESIC, String))
            ObjPayslipRow("TotalDeductions") = (CType(objPayslip.TotalDeductions, String))
            ObjPayslipRow("TotalEarnings") = (CType(objPayslip.TotalEarnings, String))
            ObjPayslipRow("NetSalary") = (CType(objPayslip.NetSalary, String))
        Else
            '' set the Repetative row only
            ObjPayslipRow("Basic") = 0
            ObjPayslipRow("HRA") = 0
            ObjPayslipRow("DA") = 0
            ObjPayslipRow("TotalOT") = 0
            ObjPayslipRow("Conveyance") = 0
            ObjPayslipRow("TDS") = 0
            ObjPayslipRow("TotalLOP") = 0
            ObjPayslipRow("PF") = 0
            ObjPayslipRow("PT") = 0
            ObjPayslipRow("ESIC") = 0
            ObjPayslipRow("TotalDeductions") = 0
            ObjPayslipRow("TotalEarnings") = 0
            ObjPayslipRow("NetSalary") = 0

        End If
        ObjPayslipRow("EmployeeName") = ObjEmployee.EmployeeName
        ObjPayslipRow("EmployeeCode") = ObjEmployee.EmployeeCode
        ObjPayslipRow("Company") = ObjEmployee.CompanySName
        ObjPayslipRow("Department") = ObjEmployee.DepartmentSName
        ObjPayslipRow("EmployementType") = ObjEmployee.EmployementType
        ObjPayslipRow("Location") = ObjEmployee.Location
        ObjPayslipRow("Designation") = ObjEmployee.Designation
        ObjPayslipRow("CompanyAddress") = ObjEmployee.CompanyAddress
        ' Holds the dd-MMM-yyyy text set by the caller.
        ObjPayslipRow("PayslipMonthYear") = CType(objPayslip.PaySlipDate, String)
        ObjPayslipRow("LOPDays") = CType(objPayslip.LOPDays, String)
        '' bank account details
        ObjPayslipRow("BankName") = CType(objEmployeePayDetails.BankName, String)
        ObjPayslipRow("BankAccountNumber") = CType(objEmployeePayDetails.BankAccountNumber, String)

        ObjPayslipRow("ESICNumber") = CType(objEmployeePayDetails.ESICNumber, String)
        ObjPayslipRow("PFNumber") = CType(objEmployeePayDetails.PFNumber, String)
        ObjPayslipRow("PANNumber") = CType(objEmployeePayDetails.PANCardNumber, String)
        ObjPayslipRow("EarningType") = EarningType
        ObjPayslipRow("EarningAmount") = EarningAmount
        ObjPayslipRow("IsEarningTaxable") = IsEarningTaxable
        ObjPayslipRow("DeductionType") = DeductionType
        ObjPayslipRow("DeductionAmount") = DeductionAmount
        ObjPayslipRow("IsDeductionTaxable") = IsDeductionTaxable
        ObjPayslipRow("NetSalaryInWords") = (CType(objPayslip.NetsalaryinWords, String))
        ' The yearly caller assigns none of these PaySlip fields, so they are written with
        ' whatever values a new PaySlip holds.
        ObjPayslipRow("DaysWorked") = (CType(objPayslip.DaysWorked, String))
        ObjPayslipRow("Holidays") = (CType(objPayslip.Holiday, String))
        ObjPayslipRow("WeeklyOff") = (CType(objPayslip.WeeklyOff, String))
        ObjPayslipRow("LeaveRecords") = (CType(objPayslip.LeaveRecords, String))
        ObjPayslipRow("OTDays") = (CType(objPayslip.OTDays, String))
        ObjPayslipRow("OTHours") = (CType(objPayslip.OTHours, String))

        ObjPayslipRow("PLSanctionCount") = (CType(objPayslip.PLSanctionCount, String))
        ObjPayslipRow("PLConsumedCount") = (CType(objPayslip.PLConsumedCount, String))
        ObjPayslipRow("CLConsumedCount") = (CType(objPayslip.CLConsumedCount, String))
        ObjPayslipRow("CLSanctionCount") = (CType(objPayslip.CLSanctionCount, String))
        ObjPayslipRow("SLConsumedCount") = (CType(objPayslip.SLConsumedCount, String))
        ObjPayslipRow("SLSanctionCount") = (CType(objPayslip.SLSanctionCount, String))
        ObjPayslipRow("OtherLeaveConsumedCount") = (CType(objPayslip.OtherLeaveConsumedCount, String))
        ObjPayslipRow("OtherLeaveSanctionCount") = (CType(objPayslip.OtherLeaveSanctionCount, String))

        ObjPayslipRow("LoanBalance") = (CType(objPayslip.LoanBalance, String))
        ObjPayslipRow("AdvanceBalance") = (CType(objPayslip.AdvanceBalance, String))

        '' Get Company Logo
        Try
            ' Same logo handling as the other row builders: a missing logo or any exception gives
            ' an empty string.
            If ObjEmployee.CompanyLogo Is Nothing Then
                ObjPayslipRow("CompanyLogo") = ""
            Else
                ObjPayslipRow("CompanyLogo") = ObjEmployee.CompanyLogo
            End If
        Catch ex As System.Exception
            ObjPayslipRow("CompanyLogo") = ""
        End Try

        TargetDataset.Tables("PayslipDetails").Rows.Add(ObjPayslipRow)

    End Sub
    ''' <summary>
    ''' Appends one header row to the ReportDetails table, holding the formatted range, report name,
    ''' print time, and the logged-in user's login and role.
    ''' </summary>
    Private Sub GetReportDetails(ByRef TargetDataset As PayrollDetails, ByVal FromDate As String, ByVal ToDate As String, ByVal ReportName As String)
        If TargetDataset.Tables("ReportDetails").Columns.Count = 0 Then
            Dim ObjReportDetailsDatatable As New DataTable

            ObjReportDetailsDatatable.Columns.Add("ReportName")
            ObjReportDetailsDatatable.Columns.Add("FromDate")
            ObjReportDetailsDatatable.Columns.Add("ToDate")
            ObjReportDetailsDatatable.Columns.Add("PrintDate")
            ObjReportDetailsDatatable.Columns.Add("UserName")
            ObjReportDetailsDatatable.Columns.Add("UserRole")

            ObjReportDetailsDatatable.TableName = "AttendanceDetails_ReportDetails"

            TargetDataset.Tables.Add("ReportDetails")

        End If

        Dim ObjSlaveRow As DataRow
        ObjSlaveRow = TargetDataset.Tables("ReportDetails").NewRow()

        ' Dates are shown as MMM dd yyyy, so a From string for month 4, day 1 becomes Apr 01
        ' followed by the year.
        ObjSlaveRow("FromDate") = CDate(FromDate).ToString("MMM dd yyyy")
        ObjSlaveRow("ToDate") = CDate(ToDate).ToString("MMM dd yyyy")

        ' The Random Check Report title leaves ReportName unset. For other titles, a non-empty
        ' ReportType is appended in parentheses, as in Title (Type).
        If ReportName = "Random Check Report" Then
        ElseIf ReportType = "" Then
            ObjSlaveRow("ReportName") = ReportName
        Else
            ObjSlaveRow("ReportName") = ReportName & " (" & ReportType & ")"
        End If


        ' The print timestamp includes the time in 24-hour form.
        ObjSlaveRow("PrintDate") = Now.ToString("MMM dd yyyy HH:mm")
        ObjSlaveRow("UserName") = CType(Session("LoginUser"), User).Login
        ObjSlaveRow("UserRole") = CType(Session("LoginUser"), User).RoleName
        TargetDataset.Tables("ReportDetails").Rows.Add(ObjSlaveRow)
    End Sub


    ''' <summary>
    ''' Appends an inclusive AttendanceDate range to the filter and has ReportManagement fill the
    ''' ByRef dataset, which shadows the page field. On error it shows the message and returns.
    ''' FilterExpression is ByVal, so the caller's string is unchanged.
    ''' </summary>
    Private Sub LoadReportData(ByVal FilterExpression As String, ByVal FromDate As String, ByVal ToDate As String, ByRef ObjSourceDataset As DataSet)
        FilterExpression = FilterExpression & " and AttendanceDate >= #" & CDate(FromDate).ToString("yyyy-MM-dd") & "# and AttendanceDate <= #" & CDate(ToDate).ToString("yyyy-MM-dd") & "#"
        Dim objError2 As New ErrorObj
        ReportManagement.LoadReportData(FilterExpression, objError2, ObjSourceDataset)
        If (objError2.Message <> "") Then
            DisplayMessageBox(objError2.Message)
            Exit Sub
        End If

    End Sub

#Region " Page unload"

    ''' <summary>
    ''' Disposes the page and the report viewer when the page unloads. Any exception from disposal
    ''' is swallowed, so unload does not fail.
    ''' </summary>
    Protected Sub Page_Unload(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Unload

        Try
            MyBase.Dispose()
            ReportViewer1.Dispose()
            MyBase.Dispose()
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
