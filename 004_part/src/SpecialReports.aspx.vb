' Builds the special attendance and work-code reports and shows them in a local ReportViewer. On
' first load, Page_Load checks the referrer, the session token against its cookie, the license
' limits and the user's permissions, fills the date and filter controls, and uses the query-string
' Id to set the report title and the company-list behaviour. On a click, btn_GenerateReport_Click
' validates the dates, builds a filter expression from the controls, loads the matching employees,
' and picks one Generate_ method by comparing the title. Each Generate_ method loads source rows
' into the shared ObjSourceDataset field, calls a Calculate_ helper per employee to fill a table
' of a fresh AttendanceDetails DataSet, adds a ReportDetails header row, and binds both tables to
' ReportViewer1 with an .rdlc path. It then disposes both DataSets and reveals the report area;
' errors and empty results go to lblStatus through DisplayMessageBox.
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data
Imports Microsoft.Reporting.WebForms
Imports System.Security.Permissions
Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Class Reports_SpecialReports
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared error holder for the Load methods and the click handler. The click handler replaces
    ''' it with a fresh instance before the employee lookup, so a message left by an earlier call is
    ''' not mistaken for a new failure.
    ''' </summary>
    Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
    ''' <summary>
    ''' Appended in parentheses to the report name that GetReportDetails writes, when it is not
    ''' empty. GetReportDetails clears it for the Daily Sheet Designation report.
    ''' </summary>
    Dim ReportType As String
    ''' <summary>
    ''' Source rows for the current report. Generate_ methods fill it through library calls and read
    ''' it in their Calculate_ helpers. They then clear and dispose it and set it to Nothing, so it
    ''' serves one report per request.
    ''' </summary>
    Dim ObjSourceDataset As New DataSet
    ''' <summary>
    ''' Set from ReportProtoType.Title at the start of btn_GenerateReport_Click.
    ''' Generate_EmployementType_Matrix, Generate_Graph, Generate_WorkCode_Report and
    ''' GetFilterExpression read it to choose their paths, so it must be assigned before they run.
    ''' </summary>
    Dim ReportName As String
    ''' <summary>
    ''' Filled by GetEmployeesDesignationGroupwise with one row per company and designation.
    ''' Generate_Daily Sheet code reads its CompanyId, Designation and Count columns, one block of
    ''' report rows per row.
    ''' </summary>
    Dim dtDistinctResult As New DataTable
    ''' <summary>
    ''' Employee rows returned by the same library call that fills the employee list in the click
    ''' handler. CalculateDailySheetDesignationSummaryReport filters it by company, designation and
    ''' DOR to count employees per day.
    ''' </summary>
    Dim dtEmployeesList As New DataTable

    ''' <summary>
    ''' Runs on every request. The referrer and AuthToken guards run before IsPostBack is tested, so
    ''' a postback without a referrer or with a mismatched token is also redirected.
    ''' Response.Redirect(url) ends the response, so nothing after a redirect runs.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Only request paths that do not contain "Default" must carry a referrer. The last URL
        ' segment is read only to test that a referrer is present; its value is not used further.
        If (Not Request.FilePath.Contains("Default")) Then
            Dim strURLReferer As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                strURLReferer = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If strURLReferer = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If


        ' Both the session value and the cookie must exist and hold the same text. If either is
        ' missing or the two differ, the user is sent to LogOut.aspx.
        If Not (Session("AuthToken") Is Nothing) AndAlso Not (Request.Cookies("AuthToken") Is Nothing) Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        ' Without a logged-in user, the page writes a script that moves the parent window to
        ' Default.aspx and skips all setup.
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            ' Setup happens only on first load; on postbacks the lists are not refilled and the
            ' title is not set again.
            If Not IsPostBack Then
                tblReport.Visible = False
                trReportFormat.Visible = False
                ' License limits are checked before anything is loaded, and a violation redirects.
                CheckLicenseKeyLimit()
                ' QueryString returns a string, and VB converts it for the numeric comparison, so
                ' "6" equals 6; a non-numeric Id throws InvalidCastException here. Ids 6 and 7
                ' skip the general GenerateReports check and instead require ManageWorkCode in
                ' their Case blocks.
                If Not Request.QueryString("Id") = 6 And Not Request.QueryString("Id") = 7 Then
                    CheckPermission()
                End If
                ' Both date pickers are filled before their SelectedValue is set below. Setting a
                ' DropDownList SelectedValue to a value that is not in its items throws
                ' ArgumentOutOfRangeException.
                LoadDateInFromDateDrp()
                LoadDateInToDateDrp()
                ' The filter lists are filled once here, and GetFilterExpression later reads their
                ' selections.
                LoadDepartment()
                LoadCompany()
                LoadDesignation()
                LoadCategory()
                LoadEmployeeType()
                LoadLocation()

                'Set Date
                Drp_FromDateDD.SelectedValue = Now.Date.Day
                ' Both ends of the range default to today. The integers become text such as "7",
                ' so the item values that LoadCalender creates must match those number strings.
                Drp_FromDateMM.SelectedValue = Now.Date.Month
                Drp_FromDateYYYY.SelectedValue = Now.Date.Year
                Drp_ToDateDD.SelectedValue = Now.Date.Day
                Drp_ToDateMM.SelectedValue = Now.Date.Month
                Drp_ToDateYYYY.SelectedValue = Now.Date.Year

                ' The query-string Id picks the title, which later selects the generator, and
                ' configures the company filter. hdn_Id is "1" exactly where the company list is
                ' single-select (Ids 1, 4 and 5) and "2" where it is multi-select.
                Select Case Request.QueryString("Id")
                    Case 1
                        ReportProtoType.Title = "Department vs EmployementType Matrix"
                        ' Single-company reports force the company filter on and lock it, and
                        ' select the Deselect radio. GetFilterExpression then adds a CompanyId
                        ' In(...) clause for the one chosen company instead of skipping the clause
                        ' as it would for select-all.
                        Lst_FilterCompany.SelectionMode = ListSelectionMode.Single
                        chk_FilterCompany.Enabled = False
                        chk_FilterCompany.Checked = True
                        Lnk_SelectAllCompany.Enabled = False
                        Lnk_DeSelectAllCompany.Enabled = False
                        rdo_SelectAllCompany.Checked = False
                        rdo_DeselectAllCompany.Checked = True
                        hdn_Id.Value = "1"
                        chk_ShowCompanyLogo.Visible = False
                    Case 2
                        ReportProtoType.Title = "Company vs EmployementType Matrix"
                        Lst_FilterCompany.SelectionMode = ListSelectionMode.Multiple
                        ' Multi-select reports leave the company filter optional and hide the
                        ' select links. When the filter is unchecked, GetFilterExpression falls
                        ' back to the user's own company list.
                        chk_FilterCompany.Enabled = True
                        chk_FilterCompany.Checked = False
                        Lnk_SelectAllCompany.Visible = False
                        Lnk_DeSelectAllCompany.Visible = False
                        hdn_Id.Value = "2"
                        chk_ShowCompanyLogo.Visible = False
                    Case 3
                        ReportProtoType.Title = "Employee Graph"
                        Lst_FilterCompany.SelectionMode = ListSelectionMode.Multiple
                        chk_FilterCompany.Enabled = True
                        chk_FilterCompany.Checked = False
                        Lnk_SelectAllCompany.Visible = False
                        Lnk_DeSelectAllCompany.Visible = False
                        ' Employee Graph shares the company settings of Id 2, including hdn_Id
                        ' "2".
                        hdn_Id.Value = "2"
                        chk_ShowCompanyLogo.Visible = False
                    Case 4
                        ReportProtoType.Title = "Department Graph"
                        Lst_FilterCompany.SelectionMode = ListSelectionMode.Single
                        chk_FilterCompany.Enabled = False
                        chk_FilterCompany.Checked = True
                        Lnk_SelectAllCompany.Enabled = False
                        Lnk_DeSelectAllCompany.Enabled = False
                        rdo_DeselectAllCompany.Checked = True
                        rdo_SelectAllCompany.Checked = False
                        rdo_DeselectAllCompany.Checked = True
                        hdn_Id.Value = "1"
                        chk_ShowCompanyLogo.Visible = False
                    Case 5
                        ReportProtoType.Title = "Company Graph"
                        Lst_FilterCompany.SelectionMode = ListSelectionMode.Single
                        chk_FilterCompany.Enabled = False
                        chk_FilterCompany.Checked = True
                        Lnk_SelectAllCompany.Enabled = False
                        Lnk_DeSelectAllCompany.Enabled = False
                        rdo_DeselectAllCompany.Checked = True
                        rdo_SelectAllCompany.Checked = False
                        rdo_DeselectAllCompany.Checked = True
                        hdn_Id.Value = "1"
                        chk_ShowCompanyLogo.Visible = False
                    Case 6
                        ReportProtoType.Title = "WorkCode Wise Daily Report"
                        ' Work-code reports need ManageWorkCode. Without it the user goes to
                        ' UserPermissions.aspx and the rest of this setup is skipped.
                        If Not (CType(Session("LoginUser"), Admin.User).PermissionNameList.Contains("ManageWorkCode")) Then
                            Response.Redirect("~/UserPermissions.aspx")
                        Else
                            Lst_FilterCompany.SelectionMode = ListSelectionMode.Multiple
                            chk_FilterCompany.Enabled = True
                            chk_FilterCompany.Checked = False
                            ' Here the select-all links stay enabled, unlike Ids 2 and 3, where
                            ' they are hidden.
                            Lnk_SelectAllCompany.Enabled = True
                            Lnk_DeSelectAllCompany.Enabled = True
                            hdn_Id.Value = "2"
                        End If
                    Case 7
                        ReportProtoType.Title = "WorkCode Wise Summary Report"
                        If Not (CType(Session("LoginUser"), Admin.User).PermissionNameList.Contains("ManageWorkCode")) Then
                            Response.Redirect("~/UserPermissions.aspx")
                        Else
                            Lst_FilterCompany.SelectionMode = ListSelectionMode.Multiple
                            chk_FilterCompany.Enabled = True
                            chk_FilterCompany.Checked = False
                            Lnk_SelectAllCompany.Enabled = True
                            Lnk_DeSelectAllCompany.Enabled = True
                            hdn_Id.Value = "2"
                        End If
                    Case 8
                        ' Daily Log Report Matrix keeps the company-logo checkbox visible, and
                        ' Generate_LogRecords_Report passes it to the report as ShowLogo.
                        ReportProtoType.Title = "Daily Log Report Matrix"
                        Lst_FilterCompany.SelectionMode = ListSelectionMode.Multiple
                        chk_FilterCompany.Enabled = True
                        chk_FilterCompany.Checked = False
                        Lnk_SelectAllCompany.Enabled = True
                        Lnk_DeSelectAllCompany.Enabled = True
                        hdn_Id.Value = "2"
                    Case 9
                        ReportProtoType.Title = "Attendance Summary Report"
                        Lst_FilterCompany.SelectionMode = ListSelectionMode.Multiple
                        chk_FilterCompany.Enabled = True
                        chk_FilterCompany.Checked = False
                        Lnk_SelectAllCompany.Enabled = True
                        Lnk_DeSelectAllCompany.Enabled = True
                        hdn_Id.Value = "2"
                        chk_ShowCompanyLogo.Visible = False
                    Case 10
                        ' Last Day Status keeps the logo checkbox visible as well, and
                        ' Generate_LastDayStatusReport passes it as ShowLogo.
                        ReportProtoType.Title = "Last Day Status Report"
                        Lst_FilterCompany.SelectionMode = ListSelectionMode.Multiple
                        chk_FilterCompany.Enabled = True
                        chk_FilterCompany.Checked = False
                        Lnk_SelectAllCompany.Visible = False
                        Lnk_DeSelectAllCompany.Visible = False
                        hdn_Id.Value = "2"
                    Case 11
                        ' Ids 11 and 12 differ only in title. Generate_WorkCode_Canteen_Report
                        ' tests whether the title contains "Daily" to choose the per-day or the
                        ' consolidated layout.
                        ReportProtoType.Title = "Work Code Report(Daily)"
                        Lst_FilterCompany.SelectionMode = ListSelectionMode.Multiple
                        chk_FilterCompany.Enabled = True
                        chk_FilterCompany.Checked = False
                        Lnk_SelectAllCompany.Visible = False
                        Lnk_DeSelectAllCompany.Visible = False
                        hdn_Id.Value = "2"
                        chk_ShowCompanyLogo.Visible = False
                    Case 12
                        ReportProtoType.Title = "Work Code Report(Consolidated)"
                        Lst_FilterCompany.SelectionMode = ListSelectionMode.Multiple
                        chk_FilterCompany.Enabled = True
                        chk_FilterCompany.Checked = False
                        Lnk_SelectAllCompany.Visible = False
                        Lnk_DeSelectAllCompany.Visible = False
                        hdn_Id.Value = "2"
                        chk_ShowCompanyLogo.Visible = False
                    Case 13
                        ' In the Daily Exception Report, the generator compares each day's device
                        ' punches with the stored In and Out times.
                        ReportProtoType.Title = "Daily Exception Report"
                        Lst_FilterCompany.SelectionMode = ListSelectionMode.Multiple
                        chk_FilterCompany.Enabled = True
                        chk_FilterCompany.Checked = False
                        Lnk_SelectAllCompany.Enabled = True
                        Lnk_DeSelectAllCompany.Enabled = True
                        hdn_Id.Value = "2"
                        chk_ShowCompanyLogo.Visible = False
                    Case 14
                        ' The Daily Sheet Designation generator also recalculates stored
                        ' attendance for the chosen range and filter.
                        ReportProtoType.Title = "Daily Sheet Designation"
                        Lst_FilterCompany.SelectionMode = ListSelectionMode.Multiple
                        chk_FilterCompany.Enabled = True
                        chk_FilterCompany.Checked = False
                        Lnk_SelectAllCompany.Enabled = True
                        Lnk_DeSelectAllCompany.Enabled = True
                        hdn_Id.Value = "2"
                        chk_ShowCompanyLogo.Visible = False
                End Select
            End If
        End If
    End Sub
    ''' <summary>
    ''' Counts employees and devices, then redirects to LicenseKeyViolation.aspx when the
    ''' MasterSettings in session exceed their limits. The branches cover three cases: neither valid
    ''' nor trial, trial only, and valid. MasterSettings must be in session; otherwise DirectCast
    ''' yields Nothing and the property read throws.
    ''' </summary>
    Public Sub CheckLicenseKeyLimit()

        Dim NofEmployee As Integer = 0
        Dim NofDevices As Integer = 0
        Dim ObjError As eTimeTrackLiteLibrary.Data.Common.ErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' Both counts come back through ByRef arguments and start at zero.
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.getEmployeeAndDeviceCount(NofEmployee, NofDevices, ObjError)
        If Not DirectCast(Session("MasterSettings"), Admin.MasterSettings).IsValidLicense And Not DirectCast(Session("MasterSettings"), Admin.MasterSettings).IsTrialLicense Then
            ' Without any license, the expiry date also counts. Both dates are formatted as
            ' yyyy-MM-dd, whose zero-padded fields make string order match date order, so this
            ' string < compares calendar days. More than 5 devices or more than 200 employees also
            ' redirects.
            If CDate(DirectCast(Session("MasterSettings"), Admin.MasterSettings).ExpiryDate).ToString("yyyy-MM-dd") < Now.ToString("yyyy-MM-dd") Or NofDevices > 5 Or NofEmployee > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf Not DirectCast(Session("MasterSettings"), Admin.MasterSettings).IsValidLicense And DirectCast(Session("MasterSettings"), Admin.MasterSettings).IsTrialLicense Then
            ' A trial license checks only the fixed ceiling of 5 devices and 200 employees, not
            ' the expiry date.
            If NofDevices > 5 Or NofEmployee > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        Else
            ' A valid license compares the counts with its own LDevices and LEmployees limits, but
            ' only while fewer than 990 devices are counted. Example: with LDevices 10, counting
            ' 12 devices redirects, while counting 995 does not.
            If NofDevices < 990 AndAlso (NofDevices > DirectCast(Session("MasterSettings"), Admin.MasterSettings).LDevices Or NofEmployee > DirectCast(Session("MasterSettings"), Admin.MasterSettings).LEmployees) Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Requires GenerateReports among the user's permission names; otherwise redirects to
    ''' UserPermissions.aspx.
    ''' </summary>
    Public Sub CheckPermission()
        If Not (CType(Session("LoginUser"), Admin.User).PermissionNameList.Contains("GenerateReports")) Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub
    ''' <summary>
    ''' Validates the chosen range, builds the shared filter, and loads the employees it selects. It
    ''' then hands the range, the filter and the list to the generator chosen by the title. Each
    ''' failure on the way ends with a message in lblStatus and no report work.
    ''' </summary>
    Protected Sub btn_GenerateReport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_GenerateReport.Click
        ReportName = ReportProtoType.Title
        Dim FilterExpression As String = ""
        Dim FromDate As String = ""
        Dim ToDate As String = ""
        Dim FromDateStr As String = ""
        Dim ToDateStr As String = ""
        Dim objEmployeeList As New ArrayList
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        FromDateStr = Drp_FromDateYYYY.SelectedItem.Text & "-" & Drp_FromDateMM.SelectedItem.Text & "-" & Drp_FromDateDD.SelectedItem.Text
        ToDateStr = Drp_ToDateYYYY.SelectedItem.Text & "-" & Drp_ToDateMM.SelectedItem.Text & "-" & Drp_ToDateDD.SelectedItem.Text

        ' The range is assembled from the picker values as year-month-day and checked with
        ' ValidateTime before any CDate conversion below.
        FromDate = Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value
        ToDate = Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value

        If (Not eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(FromDate)) Then
            DisplayMessageBox("Invalid From Date.")
            Exit Sub
        End If
        If (Not eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(ToDate)) Then
            DisplayMessageBox("Invalid To Date.")
            Exit Sub
        End If

        ' An equal From and To date passes; only a From date later than the To date is rejected.
        If (CDate(FromDate) > CDate(ToDate)) Then
            DisplayMessageBox("To Date  must be Greater than From Date.")
            Exit Sub
        End If

        ' The range is widened to whole days, From at 00:00:00 and To at 23:59:59, so a single-day
        ' selection covers that entire day.
        FromDate = CDate(Drp_FromDateYYYY.SelectedItem.Value & "-" & Drp_FromDateMM.SelectedItem.Value & "-" & Drp_FromDateDD.SelectedItem.Value).ToString("yyyy-MM-dd") & " 00:00:00"
        ToDate = CDate(Drp_ToDateYYYY.SelectedItem.Value & "-" & Drp_ToDateMM.SelectedItem.Value & "-" & Drp_ToDateDD.SelectedItem.Value).ToString("yyyy-MM-dd") & " 23:59:59"


        ' The # delimiters are the date-literal syntax of DataView and DataColumn filter
        ' expressions, and every generator receives these wrapped strings.
        FromDate = "#" & FromDate & "#"
        ToDate = "#" & ToDate & "#"
        ' GetFilterExpression has already shown its own message when it returns False, so this
        ' branch only exits.
        If GetFilterExpression(FilterExpression) Then
            ' A fresh table is created for each click. The library fills it and objEmployeeList
            ' from the same filter, limited to the user's companies and AccessInvisible setting.
            dtEmployeesList = New DataTable
            eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeDetailsInArraylist(CType(Session("LoginUser"), Admin.User).CompanyIdList, CType(Session("LoginUser"), Admin.User).AccessInvisible, FilterExpression, objEmployeeList, objError, dtEmployeesList)
            ' The library reports failure through objError.Message. An empty message together with
            ' an empty list ends with No Record Found before any report work.
            If objError.Message = "" Then
                If objEmployeeList.Count <= 0 Then
                    DisplayMessageBox("No Record Found")
                    Exit Sub
                End If
            Else
                DisplayMessageBox(objError.Message)
                Exit Sub
            End If
        Else
            Exit Sub
        End If
        ' Dispatch compares the title with the exact strings set in Page_Load, so a renamed title
        ' there must be renamed here too, or the click does nothing. Several titles share a
        ' generator, which looks at ReportName again to pick its .rdlc file.
        If ReportName = "Department vs EmployementType Matrix" Then
            Generate_EmployementType_Matrix(FromDate, ToDate, FilterExpression, objEmployeeList)
        ElseIf ReportName = "Company vs EmployementType Matrix" Then
            Generate_EmployementType_Matrix(FromDate, ToDate, FilterExpression, objEmployeeList)
        ElseIf ReportName = "Employee Graph" Then
            Generate_Graph(FromDate, ToDate, FilterExpression, objEmployeeList)
        ElseIf ReportName = "Department Graph" Then
            Generate_Graph(FromDate, ToDate, FilterExpression, objEmployeeList)
        ElseIf ReportName = "Company Graph" Then
            Generate_Graph(FromDate, ToDate, FilterExpression, objEmployeeList)
        ElseIf ReportName = "WorkCode Wise Daily Report" Then
            Generate_WorkCode_Report(FromDate, ToDate, FilterExpression, objEmployeeList)
        ElseIf ReportName = "WorkCode Wise Summary Report" Then
            Generate_WorkCode_Report(FromDate, ToDate, FilterExpression, objEmployeeList)
        ElseIf ReportName = "Daily Log Report Matrix" Then
            Generate_LogRecords_Report(FromDate, ToDate, FilterExpression, objEmployeeList)
        ElseIf ReportName = "Attendance Summary Report" Then
            Generate_Daily_Attendence(FilterExpression, FromDate, ToDate, objEmployeeList)
        ElseIf ReportName = "Last Day Status Report" Then
            Generate_LastDayStatusReport(FilterExpression, FromDate, ToDate, objEmployeeList)
        ElseIf ReportName = "Work Code Report(Daily)" Then
            Generate_WorkCode_Canteen_Report(FromDate, ToDate, FilterExpression, objEmployeeList, ReportName)
        ElseIf ReportName = "Work Code Report(Consolidated)" Then
            Generate_WorkCode_Canteen_Report(FromDate, ToDate, FilterExpression, objEmployeeList, ReportName)
        ElseIf ReportName = "Daily Exception Report" Then
            Generate_Daily_Exception_Attendence(FromDate, ToDate, FilterExpression, objEmployeeList, ReportName)
        ElseIf ReportName = "Daily Sheet Designation" Then
            Generate_DailySheet_Designation_Report(FilterExpression, FromDate, ToDate, objEmployeeList)
        End If
    End Sub

    ''' <summary>
    ''' For each day that has attendance, adds two LogRecords rows per employee, IN and OUT, built
    ''' from the stored attendance rows. It renders them with DailyAttendanDayStatusReport.rdlc and
    ''' passes ShowLogo as Y or N from the checkbox.
    ''' </summary>
    Public Sub Generate_LastDayStatusReport(ByVal FilterExpression As String, ByVal FromDate As String, ByVal ToDate As String, ByVal objEmployeeList As ArrayList)
        Dim showlogo As String = "N"
        If chk_ShowCompanyLogo.Checked Then
            showlogo = "Y"
        End If
        Dim ctr As Integer = 0
        Dim objerror As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ObjEmployeeDetails As New AttendanceDetails
        Dim objEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee
        ' LoadReportData fills the shared field through ByRef. An empty table collection means
        ' nothing was loaded, and the report stops here.
        LoadReportData(FilterExpression, FromDate, ToDate, ObjSourceDataset)

        If ObjSourceDataset.Tables.Count = 0 Then
            DisplayMessageBox("No Record Exists.")
            Exit Sub
        End If
        ' Employees are processed in list order, which becomes the row order of LogRecords; each
        ' list item is passed in as an Employee.
        While Not ctr = objEmployeeList.Count
            Calculate_Last_DayStatus(ObjSourceDataset, ObjEmployeeDetails, FromDate, ToDate, objEmployeeList(ctr), False)
            ctr = ctr + 1
        End While
        ' GetReportDetails adds the header row carried by the second data source.
        GetReportDetails(ObjEmployeeDetails, FromDate, ToDate, ReportProtoType.Title)
        Dim DSReport1 As New ReportDataSource
        ' Each data source name must match a dataset name declared in the .rdlc definition, or the
        ' viewer cannot bind it.
        DSReport1.Name = "AttendanceDetails_LogRecords"
        DSReport1.Value = ObjEmployeeDetails.Tables("LogRecords")

        Dim DSReport2 As New ReportDataSource
        DSReport2.Name = "AttendanceDetails_ReportDetails"
        DSReport2.Value = ObjEmployeeDetails.Tables("ReportDetails")

        ' Reset discards the previous report definition and its parameters before the data sources
        ' and path are set again.
        ReportViewer1.Reset()
        ' Local mode renders the .rdlc file on the server. Estimate lets the viewer show a page
        ' count without rendering every page first.
        ReportViewer1.ProcessingMode = Microsoft.Reporting.WebForms.ProcessingMode.Local
        ReportViewer1.PageCountMode = Microsoft.Reporting.WebForms.PageCountMode.Estimate
        ReportViewer1.BackColor = Drawing.Color.White
        ReportViewer1.LocalReport.EnableExternalImages = True
        ReportViewer1.LocalReport.DataSources.Clear()
        ReportViewer1.LocalReport.DataSources.Add(DSReport1)
        ReportViewer1.LocalReport.DataSources.Add(DSReport2)

        ' SetParameters is called after ReportPath so that ShowLogo can be matched against the
        ' parameters of the loaded definition.
        Dim parameters As New List(Of ReportParameter)
        Dim rp = New ReportParameter("ShowLogo", showlogo)
        parameters.Add(rp)

        ReportViewer1.LocalReport.ReportPath = "Reports/DailyAttendanDayStatusReport.rdlc"
        ReportViewer1.LocalReport.SetParameters(parameters)
        ' Both branches release the DataSets. The tables already handed to the ReportDataSource
        ' objects stay referenced by them, and only a non-empty result reveals the report area.
        If ObjEmployeeDetails.Tables("LogRecords").Rows.Count > 0 Then

            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ' From here on, the shared field is Nothing for the rest of this request.
            ObjSourceDataset = Nothing


            ObjEmployeeDetails.Tables.Clear()
            ObjEmployeeDetails.Dispose()
            ObjEmployeeDetails = Nothing
            GeneratePDFReport()

        Else
            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing


            ObjEmployeeDetails.Tables.Clear()
            ObjEmployeeDetails.Dispose()
            ObjEmployeeDetails = Nothing


            DisplayMessageBox("No Record Exists.")
        End If

    End Sub
    ''' <summary>
    ''' For one employee, walks each day of the range. On days with an attendance row, it appends an
    ''' IN row and an OUT row taken from the first row of that day.
    ''' </summary>
    Public Sub Calculate_Last_DayStatus(ByVal SourceDataset As DataSet, ByRef TargetDataset As AttendanceDetails, ByVal Fromdate As String, ByVal ToDate As String, ByVal ObjEmployee As eTimeTrackLiteLibrary.Data.Master.Employee, Optional ByVal IsShortWorkedReport As Boolean = False)
        Dim ctr As Integer = 0
        Dim dvEmployeeLogs As DataView
        Dim dtFilteredTable As DataView
        Dim rptdt As DataRow
        Dim objdateformat As New eTimeTrackLiteLibrary.Utilities.DateFormat
        ' Formatting the date and parsing it back drops the time, so the loop starts at midnight
        ' of the From day. Example: a three-day range gives three iterations.
        Dim tempfromdate As Date = CDate(CDate(Fromdate).ToString("yyyy-MM-dd"))
        ' EmployeeId is concatenated without quotes, so the filter compares numbers.
        dvEmployeeLogs = New DataView(SourceDataset.Tables(0), "EmployeeId=" & ObjEmployee.EmployeeId, "", DataViewRowState.CurrentRows)

        If dvEmployeeLogs.Count <= 0 Then
        Else
            ' The day counter steps by one until it passes the To day; a day without a row adds
            ' nothing.
            While tempfromdate <= CDate(CDate(ToDate).ToString("yyyy-MM-dd"))
                ' ToTable copies the employee's rows so the per-day filter runs on a small table;
                ' only the first row of the day is used.
                dtFilteredTable = New DataView(dvEmployeeLogs.ToTable, "AttendanceDate=#" & tempfromdate.ToString("yyyy-MM-dd") & "#", "", DataViewRowState.CurrentRows)
                If dtFilteredTable.Count <= 0 Then
                Else
                    rptdt = TargetDataset.Tables("LogRecords").NewRow()
                    rptdt("EmployeeCode") = dtFilteredTable(0)("EmployeeCode")
                    rptdt("EmployeeCodeInDevice") = ObjEmployee.DeviceCode
                    rptdt("EmployeeName") = dtFilteredTable(0)("EmployeeName")
                    rptdt("Department") = dtFilteredTable(0)("DepartmentSName")
                    rptdt("Company") = dtFilteredTable(0)("CompanySName")
                    ' Date is stored as dd-MM-yyyy text, not as a DateTime.
                    rptdt("Date") = tempfromdate.ToString("dd-MM-yyyy")
                    rptdt("CompanyLogo") = ""
                    ' A logo column that holds bytes becomes Base64 text in CompanyLogo; DBNull
                    ' leaves it empty.
                    If Not IsDBNull(dtFilteredTable(0)("Logo")) Then
                        Dim bp() As Byte
                        'Seting byte value in BLOb Column to Bytearray
                        bp = Nothing
                        bp = dtFilteredTable(0)("Logo")
                        If bp Is Nothing Then
                            rptdt("CompanyLogo") = ""
                        Else
                            rptdt("CompanyLogo") = System.Convert.ToBase64String(dtFilteredTable(0)("Logo"))
                        End If
                    End If

                    ' A time of 1900-01-01 00:00 marks an unresolved punch. Logdate then shows
                    ' only the day, and DeviceName stays unset.
                    If CDate(dtFilteredTable(0)("InTime")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                        'time can't be resolved
                        rptdt("Logdate") = tempfromdate.ToString("dd-MM-yyyy")
                    Else
                        rptdt("Logdate") = CDate(dtFilteredTable(0)("InTime")).ToString("dd-MM-yyyy HH:mm")
                        rptdt("DeviceName") = dtFilteredTable(0)("InDeviceId")
                    End If
                    ' Rows are added IN first, then OUT, so the report receives them in that
                    ' order.
                    rptdt("Direction") = "IN"

                    TargetDataset.Tables("LogRecords").Rows.Add(rptdt)

                    rptdt = TargetDataset.Tables("LogRecords").NewRow()
                    rptdt("EmployeeCode") = dtFilteredTable(0)("EmployeeCode")
                    rptdt("EmployeeCodeInDevice") = ObjEmployee.DeviceCode
                    rptdt("EmployeeName") = dtFilteredTable(0)("EmployeeName")
                    rptdt("Department") = dtFilteredTable(0)("DepartmentSName")
                    rptdt("Company") = dtFilteredTable(0)("CompanySName")
                    rptdt("Date") = tempfromdate.ToString("dd-MM-yyyy")
                    If CDate(dtFilteredTable(0)("OutTime")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                        'time can't be resolved
                        rptdt("Logdate") = tempfromdate.ToString("dd-MM-yyyy")
                    Else
                        rptdt("Logdate") = CDate(dtFilteredTable(0)("OutTime")).ToString("dd-MM-yyyy HH:mm")
                        rptdt("DeviceName") = dtFilteredTable(0)("OutDeviceId")
                    End If
                    rptdt("Direction") = "OUT"

                    TargetDataset.Tables("LogRecords").Rows.Add(rptdt)
                End If
                dtFilteredTable.Dispose()
                dtFilteredTable = Nothing
                ' DateAdd by one day keeps the time at midnight, so the <= test against the To day
                ' ends the loop right after it.
                tempfromdate = DateAdd(DateInterval.Day, 1, tempfromdate)
            End While

        End If
        dvEmployeeLogs.Dispose()
        dvEmployeeLogs = Nothing
    End Sub
    ''' <summary>
    ''' Produces the Attendance Summary Report: one AttendanceLog row per employee per day with
    ''' stored attendance, rendered with AttendanceSummaryReport.rdlc. The header row is named Daily
    ''' Attendance Report rather than the page title.
    ''' </summary>
    Public Sub Generate_Daily_Attendence(ByVal FilterExpression As String, ByVal FromDate As String, ByVal ToDate As String, ByVal objEmployeeList As ArrayList)
        Dim ctr As Integer = 0
        Dim objerror As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ObjEmployeeDetails As New AttendanceDetails
        Dim objEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee
        ' Uses the same load and empty check as the other generators based on attendance rows.
        LoadReportData(FilterExpression, FromDate, ToDate, ObjSourceDataset)

        If ObjSourceDataset.Tables.Count = 0 Then
            DisplayMessageBox("No Record Exists.")
            Exit Sub
        End If
        While Not ctr = objEmployeeList.Count
            Calculate_Daily_Attendance(ObjSourceDataset, ObjEmployeeDetails, FromDate, ToDate, objEmployeeList(ctr))
            ctr = ctr + 1
        End While
        GetReportDetails(ObjEmployeeDetails, FromDate, ToDate, "Daily Attendance Report")

        Dim DSReport1 As New ReportDataSource
        DSReport1.Name = "AttendanceDetails_AttendanceLog"
        DSReport1.Value = ObjEmployeeDetails.Tables("AttendanceLog")

        Dim DSReport2 As New ReportDataSource
        DSReport2.Name = "AttendanceDetails_ReportDetails"
        DSReport2.Value = ObjEmployeeDetails.Tables("ReportDetails")

        ReportViewer1.Reset()
        ReportViewer1.LocalReport.EnableExternalImages = True
        ReportViewer1.LocalReport.DataSources.Clear()
        ReportViewer1.LocalReport.DataSources.Add(DSReport1)
        ReportViewer1.LocalReport.DataSources.Add(DSReport2)

        ReportViewer1.LocalReport.ReportPath = "Reports/AttendanceSummaryReport.rdlc"
        If ObjEmployeeDetails.Tables("AttendanceLog").Rows.Count > 0 Then

            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing


            ObjEmployeeDetails.Tables.Clear()
            ObjEmployeeDetails.Dispose()
            ObjEmployeeDetails = Nothing
            GeneratePDFReport()

        Else
            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing


            ObjEmployeeDetails.Tables.Clear()
            ObjEmployeeDetails.Dispose()
            ObjEmployeeDetails = Nothing


            DisplayMessageBox("No Record Exists.")
        End If

    End Sub

    ''' <summary>
    ''' For each company and designation pair, counts per day how many employees were fully present
    ''' against how many were still on the rolls, and renders DailySheetDesignation.rdlc.
    ''' </summary>
    Public Sub Generate_DailySheet_Designation_Report(ByVal FilterExpression As String, ByVal FromDate As String, ByVal ToDate As String, ByVal objEmployeeList As ArrayList)
        Dim ctr As Integer = 0
        Dim objerror As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ObjEmployeeDetails As New AttendanceDetails
        Dim objEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee
        LoadReportData(FilterExpression, FromDate, ToDate, ObjSourceDataset)

        If ObjSourceDataset.Tables.Count = 0 Then
            DisplayMessageBox("No Record Exists.")
            Exit Sub
        End If
        If objEmployeeList.Count <= 0 Then
            DisplayMessageBox("No Record Found")
            Exit Sub
        End If
        ' VB names are case-insensitive, so objError here is the local objerror declared above,
        ' not the page field; a library error ends the report silently.
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeesDesignationGroupwise(CType(Session("LoginUser"), Admin.User).CompanyIdList, CType(Session("LoginUser"), Admin.User).AccessInvisible, FilterExpression, dtDistinctResult, objError)
        If objError.Message <> "" Then
            Exit Sub
        End If

        ' Deletes and recalculates the stored attendance for every employee matched by the filter
        ' over the range, through calculateAttendance.
        calculateAttendance(CDate(FromDate), CDate(ToDate), FilterExpression)

        Dim p As Integer

        Dim Count As String
        Dim CompanyId As String
        Dim Designation As String
        ' Any exception in the loop is shown as a message, but the report is still built from the
        ' rows added before it.
        Try

            ' Each row of dtDistinctResult produces one block of day rows; rows with an empty
            ' designation are skipped.
            For p = 0 To dtDistinctResult.Rows.Count - 1

                CompanyId = dtDistinctResult.Rows(p).Item("CompanyId").ToString
                Designation = dtDistinctResult.Rows(p).Item("Designation").ToString
                Count = dtDistinctResult.Rows(p).Item("Count").ToString

                If Designation <> "" Then
                    ' Count arrives as text and is used by the helper only when its per-day DOR
                    ' count cannot be evaluated.
                    CalculateDailySheetDesignationSummaryReport(Designation, Count, CInt(CompanyId), CDate(FromDate), CDate(ToDate), ObjSourceDataset, ObjEmployeeDetails)
                End If

            Next

        Catch ex As Exception
            DisplayMessageBox(ex.Message)
        End Try
        ' GetReportDetails clears ReportType for this name, so the header shows the name without a
        ' suffix.
        GetReportDetails(ObjEmployeeDetails, FromDate, ToDate, "Daily Sheet Designation")

        Dim DSReport1 As New ReportDataSource
        DSReport1.Name = "AttendanceDetails_AttendanceLog"
        DSReport1.Value = ObjEmployeeDetails.Tables("AttendanceLog")

        Dim DSReport2 As New ReportDataSource
        DSReport2.Name = "AttendanceDetails_ReportDetails"
        DSReport2.Value = ObjEmployeeDetails.Tables("ReportDetails")

        ReportViewer1.Reset()
        ReportViewer1.LocalReport.EnableExternalImages = True
        ReportViewer1.LocalReport.DataSources.Clear()
        ReportViewer1.LocalReport.DataSources.Add(DSReport1)
        ReportViewer1.LocalReport.DataSources.Add(DSReport2)

        ReportViewer1.LocalReport.ReportPath = "Reports/DailySheetDesignation.rdlc"
        If ObjEmployeeDetails.Tables("AttendanceLog").Rows.Count > 0 Then

            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing


            ObjEmployeeDetails.Tables.Clear()
            ObjEmployeeDetails.Dispose()
            ObjEmployeeDetails = Nothing
            GeneratePDFReport()

        Else
            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing


            ObjEmployeeDetails.Tables.Clear()
            ObjEmployeeDetails.Dispose()
            ObjEmployeeDetails = Nothing


            DisplayMessageBox("No Record Exists.")
        End If

    End Sub

    ''' <summary>
    ''' Adds one AttendanceLog row per day for one designation in one company. Present is the number
    ''' of clean present rows, and Total is the number of employees still on the rolls that day.
    ''' Nothing is added when the source has no rows for the pair. Example: 10 matching employees
    ''' with DOR on or after the day and 7 rows with Present above zero and no absence, leave,
    ''' holiday or weekly off give Present "7" and Total "10".
    ''' </summary>
    Private Sub CalculateDailySheetDesignationSummaryReport(DesignationName As String, TotalEmployeeCount As String, CompanyId As Integer, Fromdate As Date, ToDate As Date, dsSource As DataSet, ByRef dsTarget As DataSet)
        Dim tempdate As Date = Fromdate
        Dim rptdate As DataRow
        Dim TotalEmp As Integer = 0
        ' Single quotes in the designation are doubled so the name stays inside the string literal
        ' of the filter.
        Dim dvAttendanceLogDetails As New DataView(dsSource.Tables(0), "Designation='" & DesignationName.Replace("'", "''") & "' and CompanyId= " & CompanyId, "", DataViewRowState.CurrentRows)
        If dvAttendanceLogDetails.Count > 0 Then


            While tempdate <= ToDate
                TotalEmp = 0
                Try
                    Dim dv1 As DataView
                    ' An employee counts for a day while their DOR is on or after it, and the view
                    ' is rebuilt for each day.
                    dv1 = New DataView(dtEmployeesList, "CompanyId= " & CompanyId & " and Designation='" & DesignationName.Replace("'", "''") & "' and DOR >= #" & tempdate.ToString("yyyy-MM-dd") & "#", "", DataViewRowState.CurrentRows)
                    TotalEmp = dv1.Count

                Catch ex As Exception
                    ' If that filter cannot be evaluated, for example when dtEmployeesList has no
                    ' DOR column, the group Count from dtDistinctResult is used instead, and VB
                    ' converts the text to Integer.
                    TotalEmp = TotalEmployeeCount
                End Try
                rptdate = dsTarget.Tables("AttendanceLog").NewRow()
                Dim dvPresentdaysUnderDesignation As DataView
                ' A row counts as present only when Present is above zero and every other status
                ' is zero. A day with any leave, holiday or weekly off is not counted even if
                ' Present is set.
                dvPresentdaysUnderDesignation = New DataView(dvAttendanceLogDetails.ToTable, "Present>0 and Absent=0 and LeaveDuration=0 and Holiday=0 and WeeklyOff=0 and AttendanceDate=#" & tempdate.ToString("yyyy-MM-dd") & "#", "", DataViewRowState.CurrentRows)

                rptdate("Designation") = dvAttendanceLogDetails(0)("Designation")
                rptdate("Company") = dvAttendanceLogDetails(0)("CompanySName")
                rptdate("Present") = CStr(dvPresentdaysUnderDesignation.Count)
                rptdate("Total") = CStr(TotalEmp)
                ' AttendanceDate is written as dd-MMM-yyyy text.
                rptdate("AttendanceDate") = tempdate.ToString("dd-MMM-yyyy")

                dsTarget.Tables("AttendanceLog").Rows.Add(rptdate)
                dvPresentdaysUnderDesignation.Dispose()
                dvPresentdaysUnderDesignation = Nothing

                tempdate = DateAdd(DateInterval.Day, 1, tempdate)
            End While

        End If
        dvAttendanceLogDetails.Dispose()
        dvAttendanceLogDetails = Nothing

    End Sub

    ''' <summary>
    ''' Deletes the stored attendance rows that match the filter and range, then recalculates them
    ''' one employee at a time over a single OleDb connection that the library opens and closes.
    ''' </summary>
    Private Sub calculateAttendance(ByVal FromDate As Date, ByVal Todate As Date, ByVal FilterExpression As String)
        Dim arrEmployeeIdList As New ArrayList
        ' The library returns employee ids in ascending order, limited to the user's companies.
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeIdList(arrEmployeeIdList, CType(Session("LoginUser"), Admin.User).CompanyIdList, FilterExpression, " asc")
        Dim ctr As Integer = 0
        Dim dsAttendanceLogDetails As DataSet = Nothing
        Dim objError1 As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' If the deletion reports an error, nothing is recalculated and the connection is never
        ' opened.
        eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.DeleteAttendanceLogByFilter(CType(Session("LoginUser"), Admin.User).CompanyIdList, FilterExpression, FromDate, Todate, objError1)
        If objError1.Message <> "" Then
            DisplayMessageBox(objError1.Message)
            Exit Sub
        End If
        Dim OleDbconnection As OleDb.OleDbConnection
        OleDbconnection = eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.OpenCalculateEmployeeAttendanceConnection()
        While Not ctr = arrEmployeeIdList.Count
            Dim percentCompleted As Integer
            Dim msg As String = ""
            msg = eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.CalculateEmployeeAttendance(arrEmployeeIdList(ctr), FromDate, Todate, dsAttendanceLogDetails, FilterExpression, OleDbconnection, True, False)
            ' A non-empty message is shown, and the employees after the failing one are still
            ' recalculated.
            If (msg <> "") Then
                DisplayMessageBox(msg)
            End If
            percentCompleted = CInt((ctr / arrEmployeeIdList.Count) * 100)
            ctr = ctr + 1
        End While
        eTimeTrackLiteLibrary.Manage.CalculateAttendenceManagement.CloseCalculateEmployeeAttendanceConnection(OleDbconnection)
        arrEmployeeIdList.Clear()
        arrEmployeeIdList = Nothing
        ' The Try guards the cleanup, which throws when the library never assigned a DataSet and
        ' the variable is still Nothing.
        Try
            dsAttendanceLogDetails.Clear()
            dsAttendanceLogDetails.Dispose()
            dsAttendanceLogDetails = Nothing
        Catch ex As Exception

        Finally
            dsAttendanceLogDetails = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Appends the attendance date range to the filter and asks the library to fill the DataSet.
    ''' The filter parameter is ByVal, so the caller's expression is unchanged; only the DataSet
    ''' comes back by reference. Example: " EmployeeId&gt;0" becomes " EmployeeId&gt;0 and
    ''' AttendanceDate &gt;= #from# and AttendanceDate &lt;= #to#".
    ''' </summary>
    Private Sub LoadReportData(FilterExpression As String, FromDate As String, ToDate As String, ByRef ObjSourceDataset As DataSet)

        FilterExpression = FilterExpression & " and AttendanceDate >= #" & CDate(FromDate).ToString("yyyy-MM-dd") & "# and AttendanceDate <= #" & CDate(ToDate).ToString("yyyy-MM-dd") & "#"
        Dim objerror As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        eTimeTrackLiteLibrary.Manage.ReportManagement.LoadReportData(FilterExpression, objerror, ObjSourceDataset)
        If objerror.Message <> "" Then
            DisplayMessageBox(objerror.Message)
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Copies one employee's stored attendance into AttendanceLog rows, one for each day of the
    ''' range that has a row. Minute values are formatted through ConvertMinuteToProperFormat, and
    ''' the in and out durations are derived from the two punches.
    ''' </summary>
    Public Sub Calculate_Daily_Attendance(ByVal SourceDataset As DataSet, ByRef TargetDataset As AttendanceDetails, ByVal Fromdate As String, ByVal ToDate As String, ByVal ObjEmployee As eTimeTrackLiteLibrary.Data.Master.Employee)
        Dim ctr As Integer = 0
        Dim dvEmployeeLogs As DataView
        Dim dtFilteredTable As DataView
        Dim rptdt As DataRow
        Dim objdateformat As New eTimeTrackLiteLibrary.Utilities.DateFormat
        Dim tempfromdate As Date = CDate(CDate(Fromdate).ToString("yyyy-MM-dd"))

        ' An empty source table ends the method before any view is built.
        If SourceDataset.Tables(0).Rows.Count = 0 Then

            Exit Sub
        End If
        dvEmployeeLogs = New DataView(SourceDataset.Tables(0), "EmployeeId=" & ObjEmployee.EmployeeId, "", DataViewRowState.CurrentRows)

        If dvEmployeeLogs.Count <= 0 Then
        Else
            While tempfromdate <= CDate(CDate(ToDate).ToString("yyyy-MM-dd"))
                dtFilteredTable = New DataView(dvEmployeeLogs.ToTable, "AttendanceDate=#" & tempfromdate.ToString("yyyy-MM-dd") & "#", "", DataViewRowState.CurrentRows)
                If dtFilteredTable.Count <= 0 Then
                Else
                    rptdt = TargetDataset.Tables("AttendanceLog").NewRow()
                    rptdt("EmployeeCode") = dtFilteredTable(0)("EmployeeCode")
                    rptdt("EmployeeName") = dtFilteredTable(0)("EmployeeName")
                    rptdt("Department") = dtFilteredTable(0)("DepartmentSName")
                    rptdt("Designation") = dtFilteredTable(0)("Designation")
                    rptdt("Category") = dtFilteredTable(0)("CategorySName")
                    rptdt("EmployementType") = dtFilteredTable(0)("EmployementType")
                    rptdt("Company") = dtFilteredTable(0)("CompanySName")
                    ' Dates and times are stored as text: AttendanceDate as dd-MMM-yyyy, and In
                    ' and Out as HH:mm.
                    rptdt("AttendanceDate") = CDate(dtFilteredTable(0)("AttendanceDate")).ToString("dd-MMM-yyyy")
                    rptdt("ShiftName") = dtFilteredTable(0)("ShiftSName")
                    rptdt("ShiftBeginTime") = dtFilteredTable(0)("BeginTime")
                    rptdt("ShiftEndTime") = dtFilteredTable(0)("EndTime")
                    rptdt("CompanyLogo") = ""
                    If Not IsDBNull(dtFilteredTable(0)("Logo")) Then
                        Dim bp() As Byte
                        'Seting byte value in BLOb Column to Bytearray
                        bp = Nothing
                        bp = dtFilteredTable(0)("Logo")
                        If bp Is Nothing Then
                            rptdt("CompanyLogo") = ""
                        Else
                            rptdt("CompanyLogo") = System.Convert.ToBase64String(dtFilteredTable(0)("Logo"))
                        End If
                    End If

                    rptdt("Grade") = ObjEmployee.Grade
                    rptdt("Team") = ObjEmployee.Team
                    rptdt("Remarks") = dtFilteredTable(0)("Remarks")
                    ' An unresolved In punch leaves InTime empty and InDevice unset.
                    If CDate(dtFilteredTable(0)("InTime")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                        'time can't be resolved
                        rptdt("InTime") = ""
                    Else
                        rptdt("InDevice") = dtFilteredTable(0)("InDeviceId")
                        rptdt("InTime") = CDate(dtFilteredTable(0)("InTime")).ToString("HH:mm")
                    End If
                    If CDate(dtFilteredTable(0)("OutTime")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                        'time can't be resolved
                        rptdt("OutTime") = ""
                    Else
                        rptdt("OutDevice") = dtFilteredTable(0)("OutDeviceId")
                        rptdt("OutTime") = CDate(dtFilteredTable(0)("OutTime")).ToString("HH:mm")
                    End If
                    rptdt("Duration") = objdateformat.ConvertMinuteToProperFormat(dtFilteredTable(0)("Duration"))
                    ' Duration1 stays numeric, as the raw sum of worked and overtime minutes,
                    ' while Duration and Total are formatted text.
                    rptdt("Duration1") = CInt(dtFilteredTable(0)("Duration")) + CInt(dtFilteredTable(0)("Overtime"))
                    rptdt("LateBy") = objdateformat.ConvertMinuteToProperFormat(dtFilteredTable(0)("LateBy"))
                    rptdt("EarlyBy") = objdateformat.ConvertMinuteToProperFormat(dtFilteredTable(0)("EarlyBy"))
                    ' A missed out punch appends a marker to the status and blanks OutTime, even
                    ' when an OutTime was set above.
                    If dtFilteredTable(0)("MissedOutPunch") Then
                        rptdt("Status") = dtFilteredTable(0)("Status") & " (No OutPunch)"
                        rptdt("OutTime") = ""
                    Else
                        rptdt("Status") = dtFilteredTable(0)("Status")
                    End If
                    rptdt("StatusCode") = dtFilteredTable(0)("StatusCode").ToString().Trim
                    rptdt("PunchRecords") = dtFilteredTable(0)("PunchRecords")
                    rptdt("Overtime") = objdateformat.ConvertMinuteToProperFormat(dtFilteredTable(0)("Overtime"))
                    rptdt("Present") = dtFilteredTable(0)("Present")
                    rptdt("Absent") = dtFilteredTable(0)("Absent")
                    rptdt("Holiday") = dtFilteredTable(0)("Holiday")
                    rptdt("WeeklyOff") = dtFilteredTable(0)("WeeklyOff")
                    rptdt("LeaveDuration") = dtFilteredTable(0)("LeaveDuration")
                    ' If IsonSpecialOff holds a Boolean, CInt turns True into -1, and Abs makes it
                    ' 1.
                    rptdt("IsonOD") = Math.Abs(CInt(dtFilteredTable(0)("IsonSpecialOff")))
                    rptdt("PunchRecords") = dtFilteredTable(0)("PunchRecords")
                    rptdt("Total") = objdateformat.ConvertMinuteToProperFormat(CInt(dtFilteredTable(0)("Overtime")) + CInt(dtFilteredTable(0)("Duration")))
                    Dim indur As Integer = 0
                    Dim outdur As Integer = 0
                    ' In and out durations need both punches; otherwise both stay 0. The span
                    ' between the punches minus worked and overtime minutes is the time out, and
                    ' the rest of the span is the time in. Example: in at 09:00 and out at 18:00
                    ' gives 540 minutes; with Duration 480 and Overtime 30, OutDuration is 30 and
                    ' InDuration 510.
                    If CDate(dtFilteredTable(0)("InTime")).ToString("yyyy-MM-dd HH:mm") <> "1900-01-01 00:00" AndAlso CDate(dtFilteredTable(0)("OutTime")).ToString("yyyy-MM-dd HH:mm") <> "1900-01-01 00:00" Then
                        outdur = Math.Abs(DateDiff(DateInterval.Minute, CDate(dtFilteredTable(0)("OutTime")), CDate(dtFilteredTable(0)("InTime")))) - dtFilteredTable(0)("Duration") - dtFilteredTable(0)("Overtime")
                        indur = Math.Abs(DateDiff(DateInterval.Minute, CDate(dtFilteredTable(0)("OutTime")), CDate(dtFilteredTable(0)("InTime")))) - outdur
                    End If
                    rptdt("OutDuration") = objdateformat.ConvertMinuteToProperFormat(outdur)
                    rptdt("InDuration") = objdateformat.ConvertMinuteToProperFormat(indur)
                    ' A DBNull flag is replaced with False in the copied view row so the If below
                    ' can evaluate it. The source table is not changed, because the view sits over
                    ' a ToTable copy.
                    If IsDBNull(dtFilteredTable(0)("IsPartialDayApplicable")) Then
                        dtFilteredTable(0)("IsPartialDayApplicable") = False
                    End If
                    If dtFilteredTable(0)("IsPartialDayApplicable") Then
                        ' On the employee's partial day, found by comparing the DayOfWeek value
                        ' with the stored number, the partial-day shift times replace the normal
                        ' ones.
                        If tempfromdate.DayOfWeek = CInt(dtFilteredTable(0)("PartialDay")) Then
                            rptdt("ShiftBeginTime") = dtFilteredTable(0)("PartialDayBeginTime")
                            rptdt("ShiftEndTime") = dtFilteredTable(0)("PartialDayEndTime")
                        End If
                    End If
                    Dim ShiftEndTime As Date = CDate((Now.ToString("yyyy-MM-dd") & " ") & rptdt("ShiftEndTime"))
                    Dim ShiftBeginTime As Date = CDate((Now.ToString("yyyy-MM-dd") & " ") & rptdt("ShiftEndTime"))
                    If ShiftEndTime > ShiftBeginTime Then
                        ShiftBeginTime = DateAdd(DateInterval.Day, 1, ShiftBeginTime)
                    End If

                    TargetDataset.Tables("AttendanceLog").Rows.Add(rptdt)
                End If
                dtFilteredTable.Dispose()
                dtFilteredTable = Nothing
                tempfromdate = DateAdd(DateInterval.Day, 1, tempfromdate)
            End While

        End If
        dvEmployeeLogs.Dispose()
        dvEmployeeLogs = Nothing
    End Sub

    ''' <summary>
    ''' Loads raw device logs for the filter and range and builds a day-by-day punch grid per
    ''' employee. The grid is rendered with DailyDayWiseLogReport.rdlc and the ShowLogo parameter.
    ''' </summary>
    Public Sub Generate_LogRecords_Report(ByVal FromDate As String, ByVal ToDate As String, ByVal FilterExpression As String, ByVal objEmployeeList As ArrayList)
        Dim showlogo As String = "N"
        If chk_ShowCompanyLogo.Checked Then
            showlogo = "Y"
        End If
        Dim ctr As Integer = 0
        Dim objerror As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ObjEmployeeDetails As New AttendanceDetails
        Dim objEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee
        ' Adds the LogDate range to the filter, because this load filters device log rows, not
        ' attendance rows.
        DateWiseFilterExpression(FromDate, ToDate, FilterExpression)
        ' The library fills the shared DataSet with ascending order requested, and
        ' Calculate_DailyDayWise_LogReport reads it per employee.
        eTimeTrackLiteLibrary.Manage.ReportManagement.GetEmployeeLogDetailsByDatasset(ObjSourceDataset, FilterExpression, objerror, FromDate, ToDate, " Asc")
        While Not ctr = objEmployeeList.Count
            Calculate_DailyDayWise_LogReport(ObjSourceDataset, ObjEmployeeDetails, CDate(FromDate), CDate(ToDate), objEmployeeList(ctr))
            ctr = ctr + 1
        End While
        GetReportDetails(ObjEmployeeDetails, FromDate, ToDate, ReportProtoType.Title)
        Dim DSReport1 As New ReportDataSource
        DSReport1.Name = "AttendanceDetails_LogRecords"
        DSReport1.Value = ObjEmployeeDetails.Tables("LogRecords")

        Dim DSReport2 As New ReportDataSource
        DSReport2.Name = "AttendanceDetails_ReportDetails"
        DSReport2.Value = ObjEmployeeDetails.Tables("ReportDetails")

        ReportViewer1.Reset()
        ReportViewer1.LocalReport.EnableExternalImages = True
        ReportViewer1.LocalReport.DataSources.Clear()
        ReportViewer1.LocalReport.DataSources.Add(DSReport1)
        ReportViewer1.LocalReport.DataSources.Add(DSReport2)

        Dim parameters As New List(Of ReportParameter)
        Dim rp = New ReportParameter("ShowLogo", showlogo)
        parameters.Add(rp)

        ReportViewer1.LocalReport.ReportPath = "Reports/DailyDayWiseLogReport.rdlc"
        ReportViewer1.LocalReport.SetParameters(parameters)
        ' Every employee gets a row for every day, so this is empty only when no employee rows
        ' were built.
        If ObjEmployeeDetails.Tables("LogRecords").Rows.Count > 0 Then

            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing


            ObjEmployeeDetails.Tables.Clear()
            ObjEmployeeDetails.Dispose()
            ObjEmployeeDetails = Nothing
            GeneratePDFReport()

        Else
            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing


            ObjEmployeeDetails.Tables.Clear()
            ObjEmployeeDetails.Dispose()
            ObjEmployeeDetails = Nothing


            DisplayMessageBox("No AttendanceLog exists .")
        End If
    End Sub

    ''' <summary>
    ''' For one employee, adds one LogRecords row for every day of the range, with or without
    ''' punches. Up to 16 punch times go into Log1 to Log16 in ascending order, together with a
    ''' DayStatus from the library.
    ''' </summary>
    Public Sub Calculate_DailyDayWise_LogReport(ByVal SourceDataset As DataSet, ByRef TargetDataset As AttendanceDetails, ByVal Fromdate As Date, ByVal ToDate As Date, ByVal ObjEmployee As eTimeTrackLiteLibrary.Data.Master.Employee)
        Dim rptdt As DataRow
        Dim dvEmployeeLogs As DataView
        Dim dvFilteredTable As DataView
        If TargetDataset.Tables("LogRecords").Columns.Count = 0 Then
            Dim dtDailyLogs As New DataTable
            dtDailyLogs.Columns.Add("EmployeeCode")
            dtDailyLogs.Columns.Add("EmployeeName")
            dtDailyLogs.Columns.Add("Company")
            dtDailyLogs.Columns.Add("Department")
            dtDailyLogs.Columns.Add("EmployementType")
            dtDailyLogs.Columns.Add("Category")
            dtDailyLogs.Columns.Add("LogDate")
            dtDailyLogs.Columns.Add("Direction")
            dtDailyLogs.Columns.Add("DeviceName")
            dtDailyLogs.Columns.Add("Date", System.Type.GetType("System.DateTime"))
            dtDailyLogs.Columns.Add("CompanyLogo")
            TargetDataset.Tables.Add("LogRecords")
        End If
        ' Selects one employee's rows. The day filter below uses the LogDate column with a window
        ' from 00:00 to 23:59:59.
        dvEmployeeLogs = New DataView(SourceDataset.Tables(0), "EmployeeId=" & ObjEmployee.EmployeeId, "", DataViewRowState.CurrentRows)
        Dim tempfromdate As Date = CDate(Fromdate.ToString("yyyy-MM-dd"))
        While tempfromdate <= CDate(ToDate.ToString("yyyy-MM-dd"))
            Dim dtFilteredTable As DataTable

            dtFilteredTable = dvEmployeeLogs.ToTable

            ' Sorted ascending by logDate, so Log1 holds the earliest punch of the day.
            dvFilteredTable = New DataView(dtFilteredTable, "logDate >=#" & tempfromdate.ToString("yyyy-MM-dd") & " 00:00# and logDate <= #" & tempfromdate.ToString("yyyy-MM-dd") & " 23:59:59#", "logDate asc", DataViewRowState.CurrentRows)
            Dim i As Integer = 0

            rptdt = TargetDataset.Tables("LogRecords").NewRow()
            rptdt("EmployeeCode") = ObjEmployee.EmployeeCode
            rptdt("EmployeeName") = ObjEmployee.EmployeeName
            rptdt("Department") = ObjEmployee.DepartmentSName
            rptdt("Category") = ObjEmployee.CategorySName
            rptdt("EmployementType") = ObjEmployee.EmployementType
            rptdt("Company") = ObjEmployee.CompanySName
            Dim bp() As Byte
            'Seting byte value in BLOb Column to Bytearray
            bp = Nothing
            Try
                bp = IIf(IsDBNull(SourceDataset.Tables(0).Rows(i).Item("Logo")), "", SourceDataset.Tables(0).Rows(i).Item("Logo"))
                rptdt("CompanyLogo") = Convert.ToBase64String(bp)

            Catch ex As Exception
                bp = Nothing
                rptdt("CompanyLogo") = ""
            End Try

            ' The row ends up with the employee's CompanyLogo value.
            rptdt("CompanyLogo") = ObjEmployee.CompanyLogo
            rptdt("Date") = tempfromdate.ToString("yyyy-MM-dd")

            Dim ObjError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            ' Day status is fetched from the library with one call for each employee and day.
            rptdt("DayStatus") = eTimeTrackLiteLibrary.Manage.ReportManagement.GetDayStatusByEmployeeIdAndAttDate(ObjEmployee.EmployeeId, CDate(tempfromdate.ToString("yyyy-MM-dd")), ObjError)

            If (dvFilteredTable.Count > 0) Then
                While (dvFilteredTable.Count > i)
                    ' Punches after the sixteenth are dropped. Example: 18 punches fill Log1 to
                    ' Log16, and the last two are not shown.
                    If i >= 16 Then
                        Exit While
                    End If

                    ' Column names are built as Log1, Log2 and so on, and each holds HH:mm text.
                    rptdt("Log" & i + 1) = CDate(dvFilteredTable(i)("LogDate")).ToString("HH:mm")
                    i = i + 1
                End While
            End If
            TargetDataset.Tables("LogRecords").Rows.Add(rptdt)
            dvFilteredTable.Dispose()
            dvFilteredTable = Nothing
            tempfromdate = DateAdd(DateInterval.Day, 1, tempfromdate)
        End While
        dvEmployeeLogs.Dispose()
        dvEmployeeLogs = Nothing
    End Sub
    ''' <summary>
    ''' Lists one row for each attendance row with Present above zero, with company, department and
    ''' employment type. The rows feed the company or department matrix .rdlc chosen by ReportName.
    ''' </summary>
    Public Sub Generate_EmployementType_Matrix(ByVal FromDate As String, ByVal ToDate As String, ByVal FilterExpression As String, ByVal objEmployeeList As ArrayList)
        Dim ctr As Integer = 0

        Dim showlogo As String = "N"
        If chk_ShowCompanyLogo.Checked Then
            showlogo = "Y"
        End If
        Dim objerror As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ObjEmployeeDetails As New AttendanceDetails
        Dim objEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee
        If objEmployeeList.Count < 1 Then

            DisplayMessageBox("There is no Employee in this Department.")
            Exit Sub
        End If
        ' Appends the attendance date range and loads through LoadReportDataForMatrix; a library
        ' error stops the report.
        FilterExpression = FilterExpression & " and AttendanceDate >= #" & CDate(FromDate).ToString("yyyy-MM-dd") & "# and AttendanceDate <=#" & CDate(ToDate).ToString("yyyy-MM-dd") & "#"
        eTimeTrackLiteLibrary.Manage.ReportManagement.LoadReportDataForMatrix(FilterExpression, objerror, ObjSourceDataset)
        If objerror.Message <> "" Then
            DisplayMessageBox(objerror.Message)
            Exit Sub
        End If
        If ObjSourceDataset.Tables(0).Rows.Count > 0 Then

            Dim PresentTable As New DataTable()
            PresentTable.TableName = "AttendanceDetails_AttendanceLog"
            PresentTable.Columns.Add("EmployeeCode")
            PresentTable.Columns.Add("Department")
            PresentTable.Columns.Add("Company")
            PresentTable.Columns.Add("EmployementType")
            PresentTable.Columns.Add("CompanyLogo")
            ObjEmployeeDetails.Tables.Add(PresentTable)
            Dim c As Integer = 0
            Dim dv As DataView
            dv = New DataView(ObjSourceDataset.Tables(0))

            While (Not dv.Count = c)
                ' Only rows with Present above zero become matrix entries, so an employee present
                ' on three days of the range contributes three rows.
                If CDbl(dv(c)("Present")) > 0 Then
                    Dim drow As DataRow = ObjEmployeeDetails.Tables("AttendanceLog").NewRow()
                    drow("EmployeeCode") = dv(c)("EmployeeCode")
                    drow("Company") = dv(c)("CompanySName")
                    drow("Department") = dv(c)("DepartmentSName")
                    drow("EmployementType") = dv(c)("EmployementType")
                    drow("CompanyLogo") = ""
                    If Not IsDBNull(dv(c)("Logo")) Then
                        Dim bp() As Byte
                        'Seting byte value in BLOb Column to Bytearray
                        bp = Nothing
                        bp = dv(c)("Logo")
                        If bp Is Nothing Then
                            drow("CompanyLogo") = ""
                        Else
                            drow("CompanyLogo") = System.Convert.ToBase64String(dv(c)("Logo"))
                        End If
                    End If

                    ObjEmployeeDetails.Tables("AttendanceLog").Rows.Add(drow)
                End If

                c += 1
            End While
            ' With no present rows at all, the result is a message and no report.
            If ObjEmployeeDetails.Tables("AttendanceLog").Rows.Count = 0 Then
                DisplayMessageBox("No Employee is Present on that Date .")
            Else
                GetReportDetails(ObjEmployeeDetails, FromDate, ToDate, ReportProtoType.Title)
                Dim DSReport1 As New ReportDataSource
                DSReport1.Name = "AttendanceDetails_AttendanceLog"
                DSReport1.Value = ObjEmployeeDetails.Tables("AttendanceLog")

                Dim DSReport2 As New ReportDataSource
                DSReport2.Name = "AttendanceDetails_ReportDetails"
                DSReport2.Value = ObjEmployeeDetails.Tables("ReportDetails")

                ReportViewer1.Reset()
                ReportViewer1.LocalReport.EnableExternalImages = True
                ReportViewer1.LocalReport.DataSources.Clear()
                ReportViewer1.LocalReport.DataSources.Add(DSReport1)
                ReportViewer1.LocalReport.DataSources.Add(DSReport2)

                ' ReportName is the page field set by the click handler; each of the two matrix
                ' titles maps to its own .rdlc file.
                If ReportName = "Company vs EmployementType Matrix" Then
                    ReportViewer1.LocalReport.ReportPath = "Reports/CompanyEmployementType.rdlc"
                ElseIf ReportName = "Department vs EmployementType Matrix" Then
                    ReportViewer1.LocalReport.ReportPath = "Reports/DepartmentEmployementType.rdlc"
                End If

                dv.Dispose()
                dv = Nothing

                ObjSourceDataset.Tables.Clear()
                ObjSourceDataset.Dispose()
                ObjSourceDataset = Nothing


                ObjEmployeeDetails.Tables.Clear()
                ObjEmployeeDetails.Dispose()
                ObjEmployeeDetails = Nothing

                GeneratePDFReport()

            End If
        Else

            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing


            ObjEmployeeDetails.Tables.Clear()
            ObjEmployeeDetails.Dispose()
            ObjEmployeeDetails = Nothing
            DisplayMessageBox("No AttendanceLog exists .")

        End If
    End Sub
    ''' <summary>
    ''' Adds one header row to ReportDetails with the report name, the range as MMM dd yyyy, the
    ''' print time, and the user's login and role. Every generator calls it once before binding.
    ''' </summary>
    Private Sub GetReportDetails(ByRef TargetDataset As AttendanceDetails, FromDate As String, ToDate As String, ReportName As String)
        If TargetDataset.Tables("ReportDetails").Columns.Count = 0 Then
            Dim dt As New DataTable
            dt.Columns.Add("ReportName")
            dt.Columns.Add("FromDate")
            dt.Columns.Add("ToDate")
            dt.Columns.Add("PrintDate")
            dt.Columns.Add("UserName")
            dt.Columns.Add("UserRole")
            dt.TableName = "AttendanceDetails_ReportDetails"
            TargetDataset.Tables.Add("ReportDetails")
        End If

        Dim rptdt As DataRow
        rptdt = TargetDataset.Tables("ReportDetails").NewRow()
        rptdt("FromDate") = (CDate(FromDate).ToString("MMM dd yyyy"))
        rptdt("ToDate") = (CDate(ToDate).ToString("MMM dd yyyy"))
        ' For Daily Sheet Designation, the shared ReportType field is cleared first, so the name
        ' gets no suffix.
        If ReportName = "Daily Sheet Designation" Then
            ReportType = ""
        End If
        ' In VB string comparison, a Nothing ReportType also equals "", so the bare name is
        ' written then. Example: a ReportType of "X" would give "Name (X)".
        If ReportType = "" Then
            rptdt("ReportName") = ReportName
        Else
            rptdt("ReportName") = ReportName & " (" & ReportType & ")"
        End If

        ' The print time is the server's current time when the report is built.
        rptdt("PrintDate") = Now.ToString("MMM dd yyyy HH:mm")
        rptdt("UserName") = CType(Session("LoginUser"), Admin.User).Login
        rptdt("UserRole") = CType(Session("LoginUser"), Admin.User).RoleName
        TargetDataset.Tables("ReportDetails").Rows.Add(rptdt)
    End Sub
    ''' <summary>
    ''' Classifies each attendance row of the range into one status. It renders the Company,
    ''' Department or Employee graph .rdlc, chosen by ReportName, over those rows.
    ''' </summary>
    Public Sub Generate_Graph(ByVal FromDate As String, ByVal ToDate As String, ByVal FilterExpression As String, ByVal objEmployeeList As ArrayList)
        Dim ctr As Integer = 0
        Dim objerror As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ObjEmployeeDetails As New AttendanceDetails
        Dim objEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee
        If objEmployeeList.Count < 1 Then
            DisplayMessageBox("No Records exists.")
            Exit Sub
        End If
        FilterExpression = FilterExpression & " and AttendanceDate >= #" & CDate(FromDate).ToString("yyyy-MM-dd") & "# and AttendanceDate <=#" & CDate(ToDate).ToString("yyyy-MM-dd") & "#"
        eTimeTrackLiteLibrary.Manage.ReportManagement.LoadReportDataForMatrix(FilterExpression, objerror, ObjSourceDataset)

        If objerror.Message <> "" Then
            DisplayMessageBox(objerror.Message)
            Exit Sub
        End If
        If (ObjSourceDataset.Tables(0).Rows.Count > 0) Then
            Dim AttendanceTable As New DataTable()
            AttendanceTable.TableName = "AttendanceDetails_AttendanceLog"
            AttendanceTable.Columns.Add("EmployeeCode")
            AttendanceTable.Columns.Add("EmployeeName")
            AttendanceTable.Columns.Add("Company")
            AttendanceTable.Columns.Add("Department")
            AttendanceTable.Columns.Add("Status")
            ObjEmployeeDetails.Tables.Add(AttendanceTable)
            Dim c As Integer = 0
            If ObjSourceDataset.Tables(0).Rows.Count > 0 Then
                Dim dv As DataView
                dv = New DataView(ObjSourceDataset.Tables(0))

                While (Not dv.Count = c)
                    Dim rw As DataRow = ObjEmployeeDetails.Tables("AttendanceLog").NewRow()
                    rw("EmployeeCode") = dv(c)("EmployeeCode")
                    rw("EmployeeName") = dv(c)("EmployeeName")
                    rw("Department") = dv(c)("DepartmentSName")
                    rw("Company") = dv(c)("CompanySName")
                    ' Status precedence is any LateBy or EarlyBy first, then Present, then
                    ' IsOnLeave, then Absent. A row matching none of these, such as a holiday, is
                    ' left out. Example: Present 1 with LateBy 12 counts as LateBy/EarlyBy, not as
                    ' Present.
                    If dv(c)("LateBy") <> 0 Or dv(c)("EarlyBy") <> 0 Then
                        rw("Status") = "LateBy/EarlyBy"
                        ObjEmployeeDetails.Tables("AttendanceLog").Rows.Add(rw)
                    ElseIf CDbl(dv(c)("Present")) > 0 Then
                        rw("Status") = "Present"
                        ObjEmployeeDetails.Tables("AttendanceLog").Rows.Add(rw)
                    ElseIf dv(c)("IsOnLeave") Then
                        rw("Status") = "Leave"
                        ObjEmployeeDetails.Tables("AttendanceLog").Rows.Add(rw)
                    ElseIf CDbl(dv(c)("Absent")) > 0 Then
                        rw("Status") = "Absent"
                        ObjEmployeeDetails.Tables("AttendanceLog").Rows.Add(rw)
                    End If

                    c += 1
                End While
            End If

            GetReportDetails(ObjEmployeeDetails, FromDate, ToDate, ReportProtoType.Title)
            Dim DSReport1 As New ReportDataSource
            DSReport1.Name = "AttendanceDetails_AttendanceLog"
            DSReport1.Value = ObjEmployeeDetails.Tables("AttendanceLog")

            Dim DSReport2 As New ReportDataSource
            DSReport2.Name = "AttendanceDetails_ReportDetails"
            DSReport2.Value = ObjEmployeeDetails.Tables("ReportDetails")

            ReportViewer1.Reset()
            ReportViewer1.LocalReport.EnableExternalImages = True
            ReportViewer1.LocalReport.DataSources.Clear()
            ReportViewer1.LocalReport.DataSources.Add(DSReport1)
            ReportViewer1.LocalReport.DataSources.Add(DSReport2)

            If ReportName = "Company Graph" Then
                ReportViewer1.LocalReport.ReportPath = "Reports/CompanyGraph.rdlc"
            ElseIf ReportName = "Department Graph" Then
                ReportViewer1.LocalReport.ReportPath = "Reports/DepartmentGraph.rdlc"
            ElseIf ReportName = "Employee Graph" Then
                ReportViewer1.LocalReport.ReportPath = "Reports/EmployeeGraph.rdlc"
            End If
            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing


            ObjEmployeeDetails.Tables.Clear()
            ObjEmployeeDetails.Dispose()
            ObjEmployeeDetails = Nothing
            GeneratePDFReport()

        Else
            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing


            ObjEmployeeDetails.Tables.Clear()
            ObjEmployeeDetails.Dispose()
            ObjEmployeeDetails = Nothing


            DisplayMessageBox("No AttendanceLog exists .")
        End If
    End Sub
    ''' <summary>
    ''' Adds one EmployeeAttendance row per day for one employee, with a pair of columns per canteen
    ''' work code. Column nd1 holds the name and nd2 that day's log count, where n is the 1-based
    ''' position of the code. Example: with two work codes, a day with three logs of the second code
    ''' sets 2d1 to its name and 2d2 to 3.
    ''' </summary>
    Public Sub CalculateWorkCodewiseCanteenReport(ByVal objemployee As eTimeTrackLiteLibrary.Data.Master.Employee, ByVal objWorkCodeListView As DataView, ByVal ObjSourceDataset As DataSet, ByRef objTargetDataset As AttendanceDetails, ByVal Fromdate As Date, ByVal ToDate As Date)
        Dim Objerror As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim tempfromdate As Date = CDate(Fromdate.ToString("yyyy-MM-dd"))
        Dim dtable As DataView
        While (tempfromdate <= CDate(ToDate.ToString("yyyy-MM-dd")))
            Dim jj As Integer = 0
            Dim rptdt As DataRow
            rptdt = objTargetDataset.Tables("EmployeeAttendance").NewRow()

            rptdt("EmployeeId") = objemployee.EmployeeId
            rptdt("EmployeeCode") = objemployee.EmployeeCode
            rptdt("EmployeeName") = objemployee.EmployeeName
            rptdt("Department") = objemployee.DepartmentSName

            rptdt("Company") = objemployee.CompanySName
            ' Column 31d6 carries the day as yyyy-MM-dd text.
            rptdt("31d6") = tempfromdate.ToString("yyyy-MM-dd")
            While (Not objWorkCodeListView.Count = jj)
                Dim objdataview As DataView
                Dim wrk As String
                Dim wrkcode As String
                wrk = objWorkCodeListView(jj)("WorKCodeName")
                wrkcode = objWorkCodeListView(jj)("WorKCode")
                rptdt(jj + 1 & "d1") = wrk
                ' The work code is quoted as a string literal, and the LogDate window covers the
                ' whole day.
                objdataview = New DataView(ObjSourceDataset.Tables(0), "EmployeeId=" & objemployee.EmployeeId & " and WorkCode='" & wrkcode & "' and LogDate>=#" & tempfromdate.ToString("yyyy-MM-dd 00:00:00") & "# and LogDate<=#" & tempfromdate.ToString("yyyy-MM-dd 23:59:59") & "#", "", DataViewRowState.CurrentRows)

                If objdataview.Count > 0 Then

                    rptdt(jj + 1 & "d2") = objdataview.Count
                Else

                    rptdt(jj + 1 & "d2") = 0

                End If
                jj = jj + 1
            End While

            objTargetDataset.Tables("EmployeeAttendance").Rows.Add(rptdt)


            tempfromdate = DateAdd(DateInterval.Day, 1, tempfromdate)
        End While
    End Sub
    ''' <summary>
    ''' Uses the same column pairs as the daily version, but builds one row per employee for the
    ''' whole range, counting each work code's logs from the first day to the last. The flag makes
    ''' sure the row is added only when at least one work code exists.
    ''' </summary>
    Public Sub CalculateWorkCodewiseCanteenConsolidatedReport(ByVal objemployee As eTimeTrackLiteLibrary.Data.Master.Employee, ByVal objWorkCodeListView As DataView, ByVal ObjSourceDataset As DataSet, ByRef objTargetDataset As AttendanceDetails, ByVal Fromdate As Date, ByVal ToDate As Date)
        Dim Objerror As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim jj As Integer = 0

        Dim rptdt As DataRow
        rptdt = objTargetDataset.Tables("EmployeeAttendance").NewRow()

        rptdt("EmployeeId") = objemployee.EmployeeId
        rptdt("EmployeeCode") = objemployee.EmployeeCode
        rptdt("EmployeeName") = objemployee.EmployeeName
        rptdt("Department") = objemployee.DepartmentSName

        rptdt("Company") = objemployee.CompanySName
        Dim flag As Boolean = False


        While (Not objWorkCodeListView.Count = jj)
            flag = True
            Dim objdataview As DataView
            Dim wrk As String
            Dim wrkcode As String
            wrk = objWorkCodeListView(jj)("WorKCodeName")
            wrkcode = objWorkCodeListView(jj)("WorKCode")
            rptdt(jj + 1 & "d1") = wrk
            objdataview = New DataView(ObjSourceDataset.Tables(0), "EmployeeId=" & objemployee.EmployeeId & " and WorkCode='" & wrkcode & "' and LogDate>=#" & Fromdate.ToString("yyyy-MM-dd 00:00:00") & "# and LogDate<=#" & ToDate.ToString("yyyy-MM-dd 23:59:59") & "#", "", DataViewRowState.CurrentRows)

            If objdataview.Count > 0 Then

                rptdt(jj + 1 & "d2") = objdataview.Count
            Else

                rptdt(jj + 1 & "d2") = 0

            End If
            jj = jj + 1
        End While
        If flag = True Then
            objTargetDataset.Tables("EmployeeAttendance").Rows.Add(rptdt)

        End If

    End Sub
    ''' <summary>
    ''' Loads the canteen work codes and the employees' canteen logs for the range. It builds daily
    ''' or consolidated rows depending on whether the ReportName argument contains "Daily", and
    ''' renders the matching .rdlc.
    ''' </summary>
    Public Sub Generate_WorkCode_Canteen_Report(ByVal FromDate As String, ByVal ToDate As String, ByVal FilterExpression As String, ByVal objEmployeeList As ArrayList, ByVal ReportName As String)
        Dim ctr As Integer = 0
        Dim objerror As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ObjEmployeeDetails As New AttendanceDetails
        Dim objEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee


        Dim arrWorkcodeList As New ArrayList
        Dim workcodectr As Integer = 0
        Dim employeectr As Integer = 0
        Dim objDailyWorkCodeList As New DataView
        ' The work-code list defines the column pairs, and its order fixes which code goes into
        ' 1d1, 2d1 and so on.
        eTimeTrackLiteLibrary.Manage.WorkCodeManagement.GetWorkCodeForCanteenList(objDailyWorkCodeList, objerror)


        DateWiseFilterExpression(FromDate, ToDate, FilterExpression)
        eTimeTrackLiteLibrary.Manage.ReportManagement.GetEmployeeCanteenWorkCodeLogsInDatasset(ObjSourceDataset, FilterExpression, objerror, FromDate, ToDate, " Asc")
        ' AcceptChanges marks the loaded rows unchanged; the views below use CurrentRows, which
        ' include them either way.
        ObjSourceDataset.AcceptChanges()
        If ObjSourceDataset.Tables(0).Rows.Count > 0 Then
            While (Not ctr = objEmployeeList.Count)
                ' ReportName here is the parameter holding the title. "Work Code Report(Daily)"
                ' contains Daily, and the consolidated title does not.
                If ReportName.Contains("Daily") Then
                    CalculateWorkCodewiseCanteenReport(DirectCast(objEmployeeList(ctr), eTimeTrackLiteLibrary.Data.Master.Employee), objDailyWorkCodeList, ObjSourceDataset, ObjEmployeeDetails, CDate(FromDate), CDate(ToDate))
                Else
                    CalculateWorkCodewiseCanteenConsolidatedReport(CType(objEmployeeList(ctr), eTimeTrackLiteLibrary.Data.Master.Employee), objDailyWorkCodeList, ObjSourceDataset, ObjEmployeeDetails, CDate(FromDate), CDate(ToDate))
                End If

                ctr = ctr + 1
            End While
            GetReportDetails(ObjEmployeeDetails, FromDate, ToDate, ReportProtoType.Title)
            Dim DSReport1 As New ReportDataSource
            DSReport1.Name = "AttendanceDetails_EmployeeAttendance"
            DSReport1.Value = ObjEmployeeDetails.Tables("EmployeeAttendance")

            Dim DSReport2 As New ReportDataSource
            DSReport2.Name = "AttendanceDetails_ReportDetails"
            DSReport2.Value = ObjEmployeeDetails.Tables("ReportDetails")

            ReportViewer1.Reset()
            ReportViewer1.LocalReport.EnableExternalImages = True
            ReportViewer1.LocalReport.DataSources.Clear()
            ReportViewer1.LocalReport.DataSources.Add(DSReport1)
            ReportViewer1.LocalReport.DataSources.Add(DSReport2)
            If ReportName.Contains("Daily") Then
                ReportViewer1.LocalReport.ReportPath = "Reports/WorkCodeDailyReport.rdlc"
            Else
                ReportViewer1.LocalReport.ReportPath = "Reports/WorkCodeConsolidatedReport.rdlc"
            End If
        End If
        ' If no logs were loaded, the viewer is not configured and EmployeeAttendance stays empty,
        ' so this check ends with No Log exists.
        If ObjEmployeeDetails.Tables("EmployeeAttendance").Rows.Count > 0 Then

            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing


            ObjEmployeeDetails.Tables.Clear()
            ObjEmployeeDetails.Dispose()
            ObjEmployeeDetails = Nothing
            GeneratePDFReport()

        Else
            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing


            ObjEmployeeDetails.Tables.Clear()
            ObjEmployeeDetails.Dispose()
            ObjEmployeeDetails = Nothing


            DisplayMessageBox("No Log exists .")
        End If


    End Sub
    ''' <summary>
    ''' Loads device logs that carry work codes and fills in missing work-code names. For each
    ''' employee and work code, it then builds either one row per day (daily) or one summed row
    ''' (summary), and renders the .rdlc for the page's ReportName with ShowLogo.
    ''' </summary>
    Public Sub Generate_WorkCode_Report(ByVal FromDate As String, ByVal ToDate As String, ByVal FilterExpression As String, ByVal objEmployeeList As ArrayList)
        Dim showlogo As String = "N"
        If chk_ShowCompanyLogo.Checked Then
            showlogo = "Y"
        End If
        Dim ctr As Integer = 0
        Dim objerror As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ObjEmployeeDetails As New AttendanceDetails
        Dim objEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee


        DateWiseFilterExpression(FromDate, ToDate, FilterExpression)

        eTimeTrackLiteLibrary.Manage.WorkCodeManagement.GetLogsforWorkCodeAttCalculation(ObjSourceDataset, FilterExpression, objerror, FromDate, ToDate, " asc")
        If ObjSourceDataset.Tables(0).Rows.Count > 0 Then
            Dim arrWorkcodeList As New ArrayList
            Dim workcodectr As Integer = 0
            ' The distinct work codes found in the logs drive the per-employee loops below.
            eTimeTrackLiteLibrary.Manage.WorkCodeManagement.GetDistinctWorkCodeFromDevicelogs(arrWorkcodeList, FilterExpression, objerror, FromDate, ToDate)
            ' A log without a WorkCodeName gets its WorkCode as the name, so every row shows a
            ' label.
            While (Not ObjSourceDataset.Tables(0).Rows.Count = workcodectr)
                If IsDBNull(ObjSourceDataset.Tables(0).Rows(workcodectr).Item("WorkCodeName")) Then
                    ObjSourceDataset.Tables(0).Rows(workcodectr).Item("WorkCodeName") = ObjSourceDataset.Tables(0).Rows(workcodectr).Item("WorkCode")
                End If
                workcodectr = workcodectr + 1
            End While
            ' The filled-in names are accepted into the rows before the per-employee views read
            ' them.
            ObjSourceDataset.AcceptChanges()
            While (Not ctr = objEmployeeList.Count)

                ' Any title other than the summary one uses the daily layout.
                If ReportName = "WorkCode Wise Summary Report" Then
                    Calculate_Summary_WorkCode_report(ObjSourceDataset, ObjEmployeeDetails, FromDate, ToDate, objEmployeeList(ctr), arrWorkcodeList)

                Else
                    Calculate_Daily_WorkCode_report(ObjSourceDataset, ObjEmployeeDetails, CDate(FromDate), CDate(ToDate), objEmployeeList(ctr), arrWorkcodeList)
                End If

                ctr = ctr + 1
            End While
            GetReportDetails(ObjEmployeeDetails, FromDate, ToDate, ReportProtoType.Title)
            Dim DSReport1 As New ReportDataSource
            DSReport1.Name = "AttendanceDetails_LogRecords"
            DSReport1.Value = ObjEmployeeDetails.Tables("LogRecords")

            Dim DSReport2 As New ReportDataSource
            DSReport2.Name = "AttendanceDetails_ReportDetails"
            DSReport2.Value = ObjEmployeeDetails.Tables("ReportDetails")

            ReportViewer1.Reset()
            ReportViewer1.LocalReport.EnableExternalImages = True
            ReportViewer1.LocalReport.DataSources.Clear()
            ReportViewer1.LocalReport.DataSources.Add(DSReport1)
            ReportViewer1.LocalReport.DataSources.Add(DSReport2)
            If ReportName = "WorkCode Wise Daily Report" Then
                Dim parameters As New List(Of ReportParameter)
                Dim rp = New ReportParameter("ShowLogo", showlogo)
                parameters.Add(rp)
                ReportViewer1.LocalReport.ReportPath = "Reports/WorkCodeWiseDailyReport.rdlc"
                ReportViewer1.LocalReport.SetParameters(parameters)
            ElseIf ReportName = "WorkCode Wise Summary Report" Then
                Dim parameters As New List(Of ReportParameter)
                Dim rp = New ReportParameter("ShowLogo", showlogo)
                parameters.Add(rp)
                ReportViewer1.LocalReport.ReportPath = "Reports/WorkCodeWiseSummaryReport.rdlc"
                ReportViewer1.LocalReport.SetParameters(parameters)
            End If
        End If
        If ObjEmployeeDetails.Tables("LogRecords").Rows.Count > 0 Then

            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing


            ObjEmployeeDetails.Tables.Clear()
            ObjEmployeeDetails.Dispose()
            ObjEmployeeDetails = Nothing
            GeneratePDFReport()

        Else
            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing


            ObjEmployeeDetails.Tables.Clear()
            ObjEmployeeDetails.Dispose()
            ObjEmployeeDetails = Nothing


            DisplayMessageBox("No AttendanceLog exists .")
        End If
    End Sub
    ''' <summary>
    ''' For one employee, adds a LogRecords row for each work code on each day with logs. FirstPunch
    ''' is the earliest log, LastPunch the latest, and Duration the span between them. Example: logs
    ''' at 09:00, 12:00 and 17:30 give FirstPunch 09:00, LastPunch 17:30 and 510 minutes. A day with
    ''' a single log leaves LastPunch and Duration unset.
    ''' </summary>
    Public Sub Calculate_Daily_WorkCode_report(ByVal SourceDataset As DataSet, ByRef TargetDataset As AttendanceDetails, ByVal Fromdate As Date, ByVal ToDate As Date, ByVal ObjEmployee As eTimeTrackLiteLibrary.Data.Master.Employee, ByVal WorkCodeList As ArrayList)
        Dim dvEmployeeLogs As New DataView(SourceDataset.Tables(0), "EmployeeId=" & ObjEmployee.EmployeeId, "", DataViewRowState.CurrentRows)
        Dim objdateformat As New eTimeTrackLiteLibrary.Utilities.DateFormat
        If dvEmployeeLogs.Count <= 0 Then
        Else

            Dim workcodectr As Integer = 0
            While (Not WorkCodeList.Count = workcodectr)
                ' Selects this employee's logs for one work code, compared as a quoted string.
                Dim dvEmployeeLogs1 As New DataView(dvEmployeeLogs.ToTable, "WorkCode='" & WorkCodeList(workcodectr) + "'", "", DataViewRowState.CurrentRows)
                If dvEmployeeLogs1.Count <= 0 Then
                Else
                    Dim tempfromdate As Date = CDate(Fromdate.ToString("yyyy-MM-dd"))
                    While tempfromdate <= CDate(ToDate.ToString("yyyy-MM-dd"))
                        Dim dtFilteredTable As DataTable
                        dtFilteredTable = dvEmployeeLogs1.ToTable
                        ' The day window runs from 00:00:00 to 23:59:59 and is sorted ascending,
                        ' so index 0 is the first punch.
                        Dim dvFilteredTable As DataView = New DataView(dtFilteredTable, "logDate >=#" & tempfromdate.ToString("yyyy-MM-dd") & " 00:00:00# and logDate <= #" & tempfromdate.ToString("yyyy-MM-dd") & " 23:59:59#", "logDate asc", DataViewRowState.CurrentRows)
                        Dim i As Integer = 0

                        If dvFilteredTable.Count <= 0 Then
                        Else
                            Dim rptdt As DataRow
                            rptdt = TargetDataset.Tables("LogRecords").NewRow()
                            While (Not dvFilteredTable.Count = i)
                                If (i = 0) Then
                                    rptdt("EmployeeCode") = dvFilteredTable(i)("EmployeeCode")
                                    rptdt("EmployeeName") = dvFilteredTable(i)("EmployeeName")
                                    rptdt("Department") = dvFilteredTable(i)("DepartmentSName")
                                    rptdt("Company") = dvFilteredTable(i)("CompanySName")
                                    rptdt("WorkCode") = dvFilteredTable(i)("WorkCode")
                                    rptdt("WorkCodeName") = dvFilteredTable(i)("WorkCodeName")
                                    rptdt("FirstPunch") = CDate(dvFilteredTable(i)("LogDate")).ToString("dd-MMM-yyyy HH:mm:ss")
                                    rptdt("Date") = tempfromdate.ToString("dd-MMM-yyyy")
                                    rptdt("CompanyLogo") = ObjEmployee.CompanyLogo
                                Else
                                    rptdt("LastPunch") = CDate(dvFilteredTable(i)("LogDate")).ToString("dd-MMM-yyyy HH:mm:ss")
                                    ' Each later log overwrites LastPunch and recomputes Duration
                                    ' from the formatted strings, so the final iteration leaves
                                    ' the span from the first log to the last.
                                    rptdt("Duration") = objdateformat.ConvertMinuteToProperFormat(Math.Abs(DateDiff(DateInterval.Minute, CDate(rptdt("LastPunch")), CDate(rptdt("FirstPunch")))))
                                End If


                                i = i + 1
                            End While

                            TargetDataset.Tables("LogRecords").Rows.Add(rptdt)
                        End If
                        dvFilteredTable.Dispose()
                        dvFilteredTable = Nothing
                        tempfromdate = DateAdd(DateInterval.Day, 1, tempfromdate)
                    End While
                End If
                workcodectr = workcodectr + 1
            End While
        End If
        dvEmployeeLogs.Dispose()
        dvEmployeeLogs = Nothing
    End Sub
    ''' <summary>
    ''' For one employee, adds one LogRecords row per work code that sums, over all days, the
    ''' minutes from each day's first log to its last. Example: 09:00 to 17:00 on one day (480) and
    ''' a single log on another day (0) give 480. FirstPunch and LastPunch are overwritten day by
    ''' day, so they show the last day that has logs.
    ''' </summary>
    Public Sub Calculate_Summary_WorkCode_report(ByVal SourceDataset As DataSet, ByRef TargetDataset As AttendanceDetails, ByVal Fromdate As Date, ByVal ToDate As Date, ByVal ObjEmployee As eTimeTrackLiteLibrary.Data.Master.Employee, ByVal WorkCodeList As ArrayList)
        Dim dvEmployeeLogs As New DataView(SourceDataset.Tables(0), "EmployeeId=" & ObjEmployee.EmployeeId, "", DataViewRowState.CurrentRows)
        Dim objdateformat As New eTimeTrackLiteLibrary.Utilities.DateFormat
        If dvEmployeeLogs.Count <= 0 Then
        Else

            Dim workcodectr As Integer = 0

            While (Not WorkCodeList.Count = workcodectr)
                Dim dvEmployeeLogs1 As New DataView(dvEmployeeLogs.ToTable, "WorkCode='" & WorkCodeList(workcodectr) + "'", "", DataViewRowState.CurrentRows)
                If dvEmployeeLogs1.Count <= 0 Then
                Else
                    Dim rptdt As DataRow
                    Dim tempfromdate As Date = CDate(Fromdate.ToString("yyyy-MM-dd"))
                    rptdt = TargetDataset.Tables("LogRecords").NewRow()

                    rptdt("EmployeeCode") = dvEmployeeLogs1(0)("EmployeeCode")
                    rptdt("EmployeeName") = dvEmployeeLogs1(0)("EmployeeName")
                    rptdt("Department") = dvEmployeeLogs1(0)("DepartmentSName")
                    rptdt("Company") = dvEmployeeLogs1(0)("CompanySName")
                    rptdt("WorkCode") = dvEmployeeLogs1(0)("WorkCode")
                    rptdt("WorkCodeName") = dvEmployeeLogs1(0)("WorkCodeName")
                    rptdt("CompanyLogo") = ObjEmployee.CompanyLogo
                    Dim Duration As Integer = 0
                    While tempfromdate <= CDate(ToDate.ToString("yyyy-MM-dd"))
                        Dim dtFilteredTable As DataTable
                        dtFilteredTable = dvEmployeeLogs1.ToTable
                        Dim dvFilteredTable As DataView
                        dvFilteredTable = New DataView(dtFilteredTable, "logDate >=#" & tempfromdate.ToString("yyyy-MM-dd") & " 00:00:00# and logDate <= #" & tempfromdate.ToString("yyyy-MM-dd") & " 23:59:59#", "logDate asc", DataViewRowState.CurrentRows)
                        Dim i As Integer = 0

                        If dvFilteredTable.Count <= 0 Then
                        Else
                            ' Temduration resets each day and stays 0 when the day has only one
                            ' log.
                            Dim Temduration As Integer = 0

                            While (Not dvFilteredTable.Count = i)
                                If (i = 0) Then
                                    rptdt("FirstPunch") = CDate(dvFilteredTable(i)("LogDate")).ToString("dd-MMM-yyyy HH:mm:ss")
                                Else
                                    rptdt("LastPunch") = CDate(dvFilteredTable(i)("LogDate")).ToString("dd-MMM-yyyy HH:mm:ss")
                                    Temduration = Math.Abs(DateDiff(DateInterval.Minute, CDate(rptdt("LastPunch")), CDate(rptdt("FirstPunch"))))
                                End If
                                i = i + 1
                            End While
                            Duration = Duration + Temduration
                        End If
                        dvFilteredTable.Dispose()
                        dvFilteredTable = Nothing
                        tempfromdate = DateAdd(DateInterval.Day, 1, tempfromdate)
                    End While
                    ' Duration is formatted once, after all days are summed.
                    rptdt("Duration") = objdateformat.ConvertMinuteToProperFormat(Duration)
                    TargetDataset.Tables("LogRecords").Rows.Add(rptdt)
                End If
                workcodectr = workcodectr + 1
            End While
        End If
        dvEmployeeLogs.Dispose()
        dvEmployeeLogs = Nothing
    End Sub

    ''' <summary>
    ''' Shows tblReport and ReportViewer1 and sets ReportProtoType.VisibleOnLoad to False. Nothing
    ''' is exported here; the viewer renders whatever report was configured.
    ''' </summary>
    Private Sub GeneratePDFReport()

        tblReport.Visible = True
        ReportProtoType.VisibleOnLoad = False
        ReportViewer1.Visible = True
    End Sub
    ''' <summary>
    ''' Appends clauses to the ByRef expression, each ending with "and", from the employee,
    ''' department and company filters. It closes with EmployeeId&gt;0, which completes the trailing
    ''' "and". It returns False after showing a message when a posted id is not an integer or a
    ''' required selection is empty. Example: an exact code E1, no company filter and user companies
    ''' 1,2 give " EmployeeCode='E1' and  CompanyId In(1,2) and  EmployeeId&gt;0".
    ''' </summary>
    Private Function GetFilterExpression(ByRef FilterExpression As String) As Boolean


        If chk_FilterEmployee.Checked Then
            If chk_Exact.Checked Then
                If txt_EmployeeCode.Text <> "" Then
                    ' Single quotes are doubled so typed text stays inside the string literal.
                    ' Exact matching uses =; otherwise Like with % on both sides matches any text
                    ' that contains the value.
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

            ' The "All" entry added by the Load methods means no clause. DropDownList.Text returns
            ' the selected value, which equals the text for these manually added items.
            If drp_EmployeeDesignation.SelectedValue() <> "All" Then
                FilterExpression = FilterExpression & " Designation Like '%" & drp_EmployeeDesignation.Text.Replace("'", "''") & "%' and "
            End If
            If drp_EmployeeLocation.SelectedValue <> "All" Then
                FilterExpression = FilterExpression & " Location Like '%" & drp_EmployeeLocation.Text.Replace("'", "''") & "%' and "

            End If
            If drp_EmployeeType.SelectedValue <> "All" Then

                FilterExpression = FilterExpression & " EmployementType Like '%" & drp_EmployeeType.Text.Replace("'", "''") & "%' and "
            End If
            ' Category value 0 is the "All" entry from LoadCategory; other values must parse as
            ' integers before they enter the expression.
            If Not drp_EmployeeCategory.SelectedValue() = "0" Then
                Dim CategoryId As Integer
                If Not Integer.TryParse(drp_EmployeeCategory.SelectedValue, CategoryId) Then
                    DisplayMessageBox("Please select a valid Category.")
                    Return False
                End If
                FilterExpression = FilterExpression & " CategoryId=" & CategoryId.ToString() & " and "
            End If
        End If

        If chk_FilterDepartment.Checked Then

            ' The whole department block is skipped when Lst_FilterDepartment.Rows is 0.
            If Lst_FilterDepartment.Rows <> 0 Then

                Dim DeptIdList As String = ""
                ' Every selected item must parse as an integer, even when select-all is chosen
                ' below, and the ids are joined with commas.
                For Each items As ListItem In Lst_FilterDepartment.Items
                    If items.Selected = True Then
                        Dim DeptId As Integer
                        If Not Integer.TryParse(items.Value, DeptId) Then
                            DisplayMessageBox("Please select a valid Department.")
                            Return False
                        End If

                        DeptIdList = DeptIdList & DeptId.ToString() & ","

                    End If
                Next

                ' Select-all adds no department clause, so every department passes; otherwise at
                ' least one selection is required. Example: ids 3 and 7 give " DepartmentId
                ' In(3,7) and ".
                If Not rdo_SelectAllDepartment.Checked Then
                    If DeptIdList <> "" Then
                        DeptIdList = DeptIdList.Substring(0, DeptIdList.Length - 1)
                        FilterExpression = FilterExpression & " DepartmentId In(" & DeptIdList & ") and "
                    Else
                        DisplayMessageBox("Please select Atleast One Department.")
                        Return False
                    End If

                End If

            End If
        End If
        ' With the company filter on, the chosen ids limit the companies, and select-all adds no
        ' clause. With the filter off, the user's own CompanyIdList is always added.
        If chk_FilterCompany.Checked Then
            If Lst_FilterCompany.Rows <> 0 Then

                Dim CompanyIdList As String = ""
                Dim selectedcount As Integer = 0
                For Each items As ListItem In Lst_FilterCompany.Items
                    If items.Selected = True Then
                        Dim CompanyId As Integer
                        If Not Integer.TryParse(items.Value, CompanyId) Then
                            DisplayMessageBox("Please select a valid Company.")
                            Return False
                        End If
                        CompanyIdList = CompanyIdList & CompanyId.ToString() & ","

                    End If
                Next
                If Not rdo_SelectAllCompany.Checked Then
                    If CompanyIdList <> "" Then
                        CompanyIdList = CompanyIdList.Substring(0, CompanyIdList.Length - 1)
                        ' This clause ends in "and" without a trailing space; the closing clause
                        ' below starts with a space, so the words stay separated.
                        FilterExpression = FilterExpression & " CompanyId In(" & CompanyIdList & ") and"
                    Else
                        DisplayMessageBox("Please select Atleast One Company.")
                        Return False
                    End If
                End If
            Else
                DisplayMessageBox("Please select Atleast One Company.")
                Return False
            End If
        Else
            FilterExpression = FilterExpression & " CompanyId In(" & CType(Session("LoginUser"), Admin.User).CompanyIdList & ") and "
        End If

        ' Both branches append the same final clause, which completes the last "and".
        If ReportName = "Leave Entries Report" Or ReportName = "OutDoor Entries Report" Then
            FilterExpression = FilterExpression & " EmployeeId>0"
        Else
            FilterExpression = FilterExpression & " EmployeeId>0"
        End If
        Return True
    End Function
    ''' <summary>
    ''' Appends a LogDate range covering whole days to the expression. Because the text begins with
    ''' " and", the expression must already hold a clause, as the output of GetFilterExpression
    ''' does. Example: " EmployeeId&gt;0" gains " and LogDate &gt;= #from 00:00:00# and LogDate
    ''' &lt;= #to 23:59:59# ".
    ''' </summary>
    Private Sub DateWiseFilterExpression(ByVal FromDate As String, ByVal ToDate As String, ByRef Datefilterexpression As String)
        Datefilterexpression = Datefilterexpression & " and LogDate >= #" & CDate(FromDate).ToString("yyyy-MM-dd") & " 00:00:00# and "
        Datefilterexpression = Datefilterexpression & "LogDate <= #" & CDate(ToDate).ToString("yyyy-MM-dd") & " 23:59:59# "
    End Sub
    ''' <summary>
    ''' Fills the year, month and day lists of the To picker through the library.
    ''' </summary>
    Private Sub LoadDateInToDateDrp()
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(Drp_ToDateYYYY, Drp_ToDateMM, Drp_ToDateDD)
    End Sub
    Private Sub LoadDateInFromDateDrp()
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(Drp_FromDateYYYY, Drp_FromDateMM, Drp_FromDateDD)
    End Sub
    ''' <summary>
    ''' Binds department names and ids to the list box, using the shared objError field. On a
    ''' library error or an empty result, the list stays unbound.
    ''' </summary>
    Private Sub LoadDepartment()

        Dim objDeptNameList As New ArrayList
        eTimeTrackLiteLibrary.Manage.DepartmentManagement.GetDepartmentNamesList(objDeptNameList, objError)
        If objError.Message <> "" Then
            Exit Sub
        ElseIf objDeptNameList.Count > 0 Then
            Lst_FilterDepartment.DataSource = objDeptNameList
            Lst_FilterDepartment.DataValueField = "Id"
            Lst_FilterDepartment.DataTextField = "Name"
            Lst_FilterDepartment.DataBind()
        End If
    End Sub
    ''' <summary>
    ''' Binds only the companies allowed by the user's CompanyIdList and AccessInvisible setting.
    ''' The item values are the company ids that GetFilterExpression parses.
    ''' </summary>
    Private Sub LoadCompany()

        Dim objCompanyNameList As New ArrayList
        Dim objEmplist As New eTimeTrackLiteLibrary.Data.Common.RecordList

        eTimeTrackLiteLibrary.Manage.CompanyManagement.GetCompanyNamesList(objCompanyNameList, CType(Session("LoginUser"), Admin.User).AccessInvisible, CType(Session("LoginUser"), Admin.User).CompanyIdList, objError)
        If objError.Message <> "" Then
            Exit Sub
        ElseIf objCompanyNameList.Count > 0 Then
            Lst_FilterCompany.DataSource = objCompanyNameList
            Lst_FilterCompany.DataValueField = "Id"
            Lst_FilterCompany.DataTextField = "Name"
            Lst_FilterCompany.DataBind()
        End If
    End Sub
    ''' <summary>
    ''' Adds "All" first, then each designation, so each item's value equals its text; nothing is
    ''' added on error or when the list is empty.
    ''' </summary>
    Private Sub LoadDesignation()
        Dim str As String
        Dim ObjError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objDesignationListList As New ArrayList
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetDesignationFromEmployee(objDesignationListList, ObjError)
        If ObjError.Message = "" Then
            If objDesignationListList.Count > 0 Then
                drp_EmployeeDesignation.DataSource = objDesignationListList
                drp_EmployeeDesignation.Items.Add("All")
                For Each str In objDesignationListList
                    drp_EmployeeDesignation.Items.Add(str)
                Next
            End If
        End If


    End Sub
    ''' <summary>
    ''' Follows the pattern of LoadDesignation for locations, after resetting the shared objError
    ''' field.
    ''' </summary>
    Private Sub LoadLocation()
        Dim objEmployementTypeList As New ArrayList
        Dim str As String
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetLocationFromEmployee(objEmployementTypeList, objError)
        If objError.Message <> "" Then
            Exit Sub
        ElseIf objEmployementTypeList.Count > 0 Then
            drp_EmployeeLocation.DataSource = objEmployementTypeList
            drp_EmployeeLocation.Items.Add("All")
            For Each str In objEmployementTypeList
                drp_EmployeeLocation.Items.Add(str)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Starts the list with an "All" RecordList whose Id is 0 before the library call, then binds
    ''' Id and Name. GetFilterExpression reads value 0 as no category filter.
    ''' </summary>
    Private Sub LoadCategory()

        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objCategoryList As New ArrayList
        Dim objEmp As New eTimeTrackLiteLibrary.Data.Common.RecordList
        objEmp.Id = 0
        objEmp.Name = "All"

        objCategoryList.Add(objEmp)

        eTimeTrackLiteLibrary.Manage.CategoryManagement.GetCategoryNamesList(objCategoryList, objError)
        If objError.Message <> "" Then
            Exit Sub
        ElseIf objCategoryList.Count > 0 Then


            drp_EmployeeCategory.DataSource = objCategoryList
            drp_EmployeeCategory.DataValueField = "Id"
            drp_EmployeeCategory.DataTextField = "Name"
            drp_EmployeeCategory.DataBind()

        End If

    End Sub
    ''' <summary>
    ''' Follows the same pattern, with "All" first, for employment types.
    ''' </summary>
    Private Sub LoadEmployeeType()
        Dim objEmployementTypeList As New ArrayList
        Dim ObjError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim str As String
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeementTypeFromEmployee(objEmployementTypeList, ObjError)
        If ObjError.Message = "" Then
            If objEmployementTypeList.Count > 0 Then
                drp_EmployeeType.DataSource = objEmployementTypeList
                drp_EmployeeType.Items.Add("All")
                For Each str In objEmployementTypeList
                    drp_EmployeeType.Items.Add(str)
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes the message into lblStatus with a bold Error prefix, and an empty message clears the
    ''' label. Each call replaces the text, so only the last message of a request is shown, for
    ''' example the last failure in the recalculation loop of calculateAttendance.
    ''' </summary>
    Public Sub DisplayMessageBox(ByVal message As String)
        If (Not message = "") Then
            lblStatus.Text = "<b>Error:</b>" + message
        Else
            lblStatus.Text = message.ToString()
        End If
    End Sub
    ''' <summary>
    ''' Builds the Daily Exception Report from stored attendance rows that show presence, compares
    ''' them with that day's device punches, and renders DailyExceptionReport.rdlc.
    ''' </summary>
    Public Sub Generate_Daily_Exception_Attendence(ByVal FromDate As String, ByVal ToDate As String, ByVal FilterExpression As String, ByVal objEmployeeList As ArrayList, ByVal ReportName As String)
        Dim ctr As Integer = 0
        Dim objerror As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ObjEmployeeDetails As New AttendanceDetails
        Dim objEmployee As New eTimeTrackLiteLibrary.Data.Master.Employee
        LoadReportData(FilterExpression, FromDate, ToDate, ObjSourceDataset)

        If ObjSourceDataset.Tables.Count = 0 Then
            DisplayMessageBox("No Record Exists.")
            Exit Sub
        End If
        While Not ctr = objEmployeeList.Count
            Calculate_Daily_Exception_Attendance(ObjSourceDataset, ObjEmployeeDetails, FromDate, ToDate, objEmployeeList(ctr), False)
            ctr = ctr + 1
        End While
        GetReportDetails(ObjEmployeeDetails, FromDate, ToDate, "Daily Exception Report")

        Dim DSReport1 As New ReportDataSource
        DSReport1.Name = "AttendanceDetails_AttendanceLog"
        DSReport1.Value = ObjEmployeeDetails.Tables("AttendanceLog")

        Dim DSReport2 As New ReportDataSource
        DSReport2.Name = "AttendanceDetails_ReportDetails"
        DSReport2.Value = ObjEmployeeDetails.Tables("ReportDetails")

        ReportViewer1.Reset()
        ReportViewer1.LocalReport.EnableExternalImages = True
        ReportViewer1.LocalReport.DataSources.Clear()
        ReportViewer1.LocalReport.DataSources.Add(DSReport1)
        ReportViewer1.LocalReport.DataSources.Add(DSReport2)

        ReportViewer1.LocalReport.ReportPath = "Reports/DailyExceptionReport.rdlc"
        If ObjEmployeeDetails.Tables("AttendanceLog").Rows.Count > 0 Then

            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing


            ObjEmployeeDetails.Tables.Clear()
            ObjEmployeeDetails.Dispose()
            ObjEmployeeDetails = Nothing
            GeneratePDFReport()

        Else
            ObjSourceDataset.Tables.Clear()
            ObjSourceDataset.Dispose()
            ObjSourceDataset = Nothing


            ObjEmployeeDetails.Tables.Clear()
            ObjEmployeeDetails.Dispose()
            ObjEmployeeDetails = Nothing


            DisplayMessageBox("No Record Exists.")
        End If

    End Sub
    ''' <summary>
    ''' Works like DateWiseFilterExpression, but leaves out the leading " and" when the expression
    ''' is empty, so it can start a new filter. Example: from "" it yields "  LogDate &gt;= #from
    ''' 00:00:00# and LogDate &lt;= #to 23:59:59# ".
    ''' </summary>
    Private Sub DateWiseFilterExpression1(ByVal FromDate As String, ByVal ToDate As String, ByRef FilterExpression As String)

        If FilterExpression <> "" Then
            FilterExpression = FilterExpression & " and LogDate >= #" & CDate(FromDate).ToString("yyyy-MM-dd") & " 00:00:00# and "
        Else
            FilterExpression = FilterExpression & "  LogDate >= #" & CDate(FromDate).ToString("yyyy-MM-dd") & " 00:00:00# and "
        End If
        FilterExpression = FilterExpression & "LogDate <= #" & CDate(ToDate).ToString("yyyy-MM-dd") & " 23:59:59# "
    End Sub
    ''' <summary>
    ''' For one employee, adds an AttendanceLog row for each day whose stored row has Present above
    ''' zero. It fills the In and Out columns from that day's device punches and computes a
    ''' shortfall against the shift length.
    ''' </summary>
    Public Sub Calculate_Daily_Exception_Attendance(ByVal SourceDataset As DataSet, ByRef TargetDataset As AttendanceDetails, ByVal Fromdate As String, ByVal ToDate As String, ByVal ObjEmployee As eTimeTrackLiteLibrary.Data.Master.Employee, Optional ByVal IsShortWorkedReport As Boolean = False)
        Dim ctr As Integer = 0
        Dim dvEmployeeLogs As DataView
        Dim dtFilteredTable As DataTable
        Dim rptdt As DataRow
        Dim objdateformat As New eTimeTrackLiteLibrary.Utilities.DateFormat
        Dim tempfromdate As Date = CDate(CDate(Fromdate).ToString("yyyy-MM-dd"))
        dvEmployeeLogs = New DataView(SourceDataset.Tables(0), "EmployeeId=" & ObjEmployee.EmployeeId, "", DataViewRowState.CurrentRows)

        If dvEmployeeLogs.Count <= 0 Then

        Else
            Dim FilterExpression As String = ""
            Dim IsLogReadingAvailable As Boolean = True

            Dim dsDeviceLogs As New DataSet
            Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

            FilterExpression = ""
            ' The device-log filter starts fresh with the range and then the employee's DeviceCode
            ' as UserId, so logs are matched by device code, not by EmployeeId.
            DateWiseFilterExpression1(Fromdate, ToDate, FilterExpression)
            FilterExpression = FilterExpression & " and UserId='" & ObjEmployee.DeviceCode & "' "
            eTimeTrackLiteLibrary.Manage.ReportManagement.GetEmployeeLogDetailsByDatasset(dsDeviceLogs, FilterExpression, objError, Fromdate, ToDate, " Asc")
            ' Sorting fails when the library returned no table. IsLogReadingAvailable is then
            ' False, and the In and Out columns are left unset.
            Try
                dsDeviceLogs.Tables(0).DefaultView.Sort = "LogDate Asc"
            Catch ex As Exception
                IsLogReadingAvailable = False
            End Try


            While tempfromdate <= CDate(CDate(ToDate).ToString("yyyy-MM-dd"))
                ' Only days with a stored row showing Present above zero produce a row.
                Dim dvEmployeeLogs1 As New DataView(dvEmployeeLogs.ToTable, "AttendanceDate=#" & tempfromdate.ToString("yyyy-MM-dd") & "# and Present >0 ", "", DataViewRowState.CurrentRows)
                Dim dvLogs As New DataView
                If IsLogReadingAvailable Then
                    dvLogs = New DataView(dsDeviceLogs.Tables(0), "LogDate>=#" & tempfromdate.ToString("yyyy-MM-dd 00:00:00") & "# and LogDate<=#" & tempfromdate.ToString("yyyy-MM-dd 23:59:59") & "#", "LogDate Asc", DataViewRowState.CurrentRows)
                End If

                If dvEmployeeLogs1.Count > 0 Then
                    Dim rptdt1 As DataRow
                    rptdt1 = TargetDataset.Tables("AttendanceLog").NewRow()
                    rptdt1("EmployeeCode") = dvEmployeeLogs1(0).Item("EmployeeCode")
                    rptdt1("Grade") = ObjEmployee.Grade
                    rptdt1("EmployeeName") = dvEmployeeLogs1(0).Item("EmployeeName")
                    rptdt1("Department") = dvEmployeeLogs1(0).Item("DepartmentSName")
                    rptdt1("Designation") = dvEmployeeLogs1(0).Item("Designation")
                    rptdt1("Company") = dvEmployeeLogs1(0).Item("CompanySName")
                    rptdt1("AttendanceDate") = CDate(dvEmployeeLogs1(0).Item("AttendanceDate")).ToString("dd-MMM-yyyy")
                    rptdt1("ShiftName") = dvEmployeeLogs1(0).Item("ShiftSName")
                    rptdt1("ShiftBeginTime") = dvEmployeeLogs1(0).Item("BeginTime")
                    rptdt1("ShiftEndTime") = dvEmployeeLogs1(0).Item("EndTime")
                    rptdt1("OutDuration") = ""
                    '' Write the code for In and out time and Device
                    If IsLogReadingAvailable Then
                        If dvLogs.Count > 0 Then
                            ' With one or two punches, In and Out come from the stored attendance
                            ' and the device columns are cleared. XXXX marks IsMissedOutPunch and
                            ' OutDuration, so the shortfall below is not written.
                            If dvLogs.Count >= 1 And dvLogs.Count <= 2 Then

                                If CDate(dvEmployeeLogs1(0).Item("InTime")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                                    'time can't be resolved
                                    rptdt1("InTime") = ""
                                Else
                                    rptdt1("InTime") = CDate(dvEmployeeLogs1(0).Item("InTime")).ToString("HH:mm")
                                End If
                                If CDate(dvEmployeeLogs1(0).Item("OutTime")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                                    'time can't be resolved
                                    rptdt1("OutTime") = ""
                                Else
                                    rptdt1("OutTime") = CDate(dvEmployeeLogs1(0).Item("OutTime")).ToString("HH:mm")
                                End If
                                rptdt1("InDevice") = ""
                                rptdt1("OutDevice") = ""
                                ''''''''''The below mentioned clause is required fot the scenario when only one IN & OUT Time is given'''''''''''''''''''
                                rptdt1("IsMissedOutPunch") = "XXXX"
                                rptdt1("IsMissedOutPunch") = "XXXX"
                                rptdt1("OutDuration") = "XXXX"
                            ElseIf dvLogs.Count = 3 Then
                                ' With three punches, of the logs after the stored InTime, the
                                ' first is shown as OutTime and the last is written into the
                                ' InDevice column as HH:mm.
                                Dim dvLogs1 As New DataView(dvLogs.ToTable, "LogDate>#" & CDate(dvEmployeeLogs1(0).Item("InTime")).ToString("yyyy-MM-dd HH:mm:ss") & "#", "LogDate Asc", DataViewRowState.CurrentRows)
                                If CDate(dvEmployeeLogs1(0).Item("InTime")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                                    'time can't be resolved
                                    rptdt1("InTime") = ""
                                Else
                                    rptdt1("InTime") = CDate(dvEmployeeLogs1(0).Item("InTime")).ToString("HH:mm")
                                End If
                                If CDate(dvLogs1(0).Item("LogDate")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                                    'time can't be resolved
                                    rptdt1("OutTime") = ""
                                Else
                                    rptdt1("OutTime") = CDate(dvLogs1(0).Item("LogDate")).ToString("HH:mm")
                                End If


                                If CDate(dvLogs1(dvLogs1.Count - 1).Item("LogDate")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                                    'time can't be resolved
                                    rptdt1("InDevice") = ""
                                Else
                                    rptdt1("InDevice") = CDate(dvLogs1(dvLogs1.Count - 1).Item("LogDate")).ToString("HH:mm")
                                End If

                                rptdt1("OutDevice") = ""
                                ''''''''''The below mentioned clause is required fot the scenario when only one OUT Time i.d. last time punch Missing.
                                rptdt1("IsMissedOutPunch") = "XXXX"
                            ElseIf dvLogs.Count >= 4 Then
                                ' With four or more punches, of the logs after InTime, the first
                                ' is OutTime, the second-to-last goes into InDevice and the last
                                ' into OutDevice, all as HH:mm. Example: punches at 09:00, 13:00,
                                ' 14:00 and 18:00 with InTime 09:00 give OutTime 13:00, InDevice
                                ' 14:00 and OutDevice 18:00.
                                rptdt1("IsMissedOutPunch") = ""

                                Dim dvLogs1 As New DataView(dvLogs.ToTable, "LogDate>#" & CDate(dvEmployeeLogs1(0).Item("InTime")).ToString("yyyy-MM-dd HH:mm:ss") & "#", "LogDate Asc", DataViewRowState.CurrentRows)
                                If CDate(dvEmployeeLogs1(0).Item("InTime")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                                    'time can't be resolved
                                    rptdt1("InTime") = ""
                                Else
                                    rptdt1("InTime") = CDate(dvEmployeeLogs1(0).Item("InTime")).ToString("HH:mm")
                                End If
                                If CDate(dvLogs1(0).Item("LogDate")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                                    'time can't be resolved
                                    rptdt1("OutTime") = ""
                                Else
                                    rptdt1("OutTime") = CDate(dvLogs1(0).Item("LogDate")).ToString("HH:mm")
                                End If
                                If CDate(dvLogs1(dvLogs1.Count - 2).Item("LogDate")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                                    'time can't be resolved
                                    rptdt1("InDevice") = ""
                                Else
                                    rptdt1("InDevice") = CDate(dvLogs1(dvLogs1.Count - 2).Item("LogDate")).ToString("HH:mm")
                                End If
                                If CDate(dvLogs1(dvLogs1.Count - 1).Item("LogDate")).ToString("yyyy-MM-dd HH:mm") = "1900-01-01 00:00" Then
                                    'time can't be resolved
                                    rptdt1("OutDevice") = ""
                                Else
                                    rptdt1("OutDevice") = CDate(dvLogs1(dvLogs1.Count - 1).Item("LogDate")).ToString("HH:mm")
                                End If
                            End If
                        Else
                            ' With no punches that day, all four columns are cleared and the row
                            ' is marked XXXX.
                            rptdt1("InTime") = ""
                            rptdt1("OutTime") = ""
                            rptdt1("InDevice") = ""
                            rptdt1("OutDevice") = ""
                            ''''''''''The below mentioned clause is required fot the scenario when only one OUT Time i.d. last time punch Missing.
                            rptdt1("IsMissedOutPunch") = "XXXX"
                        End If
                    End If
                    rptdt1("Duration") = objdateformat.ConvertMinuteToProperFormat(dvEmployeeLogs1(0).Item("Duration"))
                    rptdt1("Duration1") = CInt(dvEmployeeLogs1(0).Item("Duration")) + CInt(dvEmployeeLogs1(0).Item("Overtime"))
                    rptdt1("StatusCode") = dvEmployeeLogs1(0).Item("StatusCode").ToString.Trim
                    rptdt1("PunchRecords") = dvEmployeeLogs1(0).Item("PunchRecords")

                    rptdt1("Overtime") = objdateformat.ConvertMinuteToProperFormat(dvEmployeeLogs1(0).Item("Overtime"))
                    rptdt1("Present") = dvEmployeeLogs1(0).Item("Present")
                    rptdt1("Absent") = dvEmployeeLogs1(0).Item("Absent")
                    rptdt1("Holiday") = dvEmployeeLogs1(0).Item("Holiday")
                    rptdt1("WeeklyOff") = dvEmployeeLogs1(0).Item("WeeklyOff")
                    rptdt1("LeaveDuration") = dvEmployeeLogs1(0).Item("LeaveDuration")
                    rptdt1("IsonOD") = Math.Abs(CInt(dvEmployeeLogs1(0).Item("IsonSpecialOff")))
                    rptdt1("PunchRecords") = dvEmployeeLogs1(0).Item("PunchRecords")
                    rptdt1("Total") = objdateformat.ConvertMinuteToProperFormat(CInt(dvEmployeeLogs1(0).Item("Overtime")) + CInt(dvEmployeeLogs1(0).Item("Duration")))
                    ' Shift times are placed on today's date only to measure the shift length, and
                    ' an end earlier than the begin moves to the next day. Example: 22:00 to 06:00
                    ' becomes 480 minutes.
                    Dim ShiftBeginTime As Date = CDate((Now.ToString("yyyy-MM-dd") & " ") & rptdt1("ShiftBeginTime"))
                    Dim ShiftEndTime As Date = CDate((Now.ToString("yyyy-MM-dd") & " ") & rptdt1("ShiftEndTime"))
                    If ShiftBeginTime > ShiftEndTime Then ShiftEndTime = DateAdd(DateInterval.Day, 1, ShiftEndTime)
                    ' Break1 and Break2 minutes are subtracted from the shift span. When the rest
                    ' exceeds the worked Duration and the row is not marked XXXX, the difference
                    ' goes into OutDuration. Example: 09:00 to 18:00 is 540 minutes; minus two
                    ' 30-minute breaks that leaves 480, so 450 worked minutes give 30.
                    Dim shftDuration As Integer = Math.Abs(DateDiff(DateInterval.Minute, ShiftBeginTime, ShiftEndTime)) - CInt(dvEmployeeLogs1(0).Item("Break1Duration")) - CInt(dvEmployeeLogs1(0).Item("Break2Duration"))
                    If shftDuration > CInt(dvEmployeeLogs1(0).Item("Duration")) Then
                        If rptdt1("OutDuration") <> "XXXX" Then
                            rptdt1("OutDuration") = objdateformat.ConvertMinuteToProperFormat(shftDuration - CInt(dvEmployeeLogs1(0).Item("Duration")))
                        End If

                    End If
                    TargetDataset.Tables("AttendanceLog").Rows.Add(rptdt1)
                End If
                tempfromdate = DateAdd(DateInterval.Day, 1, tempfromdate)
            End While

        End If
    End Sub
End Class
