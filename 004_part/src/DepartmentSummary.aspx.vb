' Builds a department summary attendance report for a chosen date range and set of companies and
' departments, and shows it in a local ReportViewer. Page_Load runs its guards in turn (referrer,
' auth token, login, license limits, permission) and, on the first request only, fills the date,
' company and department pickers. The calculate click validates the dates and passes them as
' hash-wrapped strings to Generate_Department_Summary_Report. That method loads the source
' attendance rows once, adds one aggregated row per department, company and day to the typed
' AttendanceDetails dataset, adds a header row, and binds both tables to DepartmentSummary.rdlc.
' The session values LoginUser, MasterSettings and AuthToken are read throughout.
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections
Imports System.Data
Imports System.Drawing
Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebControl
Imports System.Web.UI.HtmlControls
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities

Partial Class Reports_DepartmentSummary
    Inherits System.Web.UI.Page

#Region "Page Events"
    ''' <summary>
    ''' Each redirect to LogOut ends the response, so later checks only run for requests that passed
    ''' the earlier ones.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' For any path without "Default" in it, a request with no referrer, or whose referrer ends
        ' in an empty segment, is sent to logout, so the page only loads when reached from another
        ' page.
        If Request.FilePath.Contains("Default") = False Then
            Dim PreviousPage As String = ""
            ' Segments splits the referrer path, and the last piece is the referring page name;
            ' for example, a referrer ending in "Reports/Other.aspx" yields "Other.aspx".
            If Request.UrlReferrer IsNot Nothing Then
                PreviousPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If PreviousPage = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' The session token and the AuthToken cookie must both exist and be equal; a missing value
        ' or a mismatch logs the user out.
        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            ' A client script sends the parent window to the login page, replacing the enclosing
            ' frame rather than only this one.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            ' Filling the pickers only on the first request lets postbacks keep the user's
            ' selections; the report area stays hidden until a report is generated.
            If Me.Page.IsPostBack = False Then
                tblReport.Visible = False
                trReportFormat.Visible = False
                CheckLicenseKeyLimit()
                CheckPermission()
                LoadDateInToDateDrp()
                LoadDateInFromDateDrp()
                LoadCompany()
                LoadDepartment()
            End If
        End If
    End Sub
#End Region

#Region "Check License Key"

    ''' <summary>
    ''' Reads live employee and device counts and compares them with the license state held in the
    ''' MasterSettings session object; any breach redirects to the violation page.
    ''' </summary>
    Public Sub CheckLicenseKeyLimit()
        Dim EmployeeCount As Integer = 0
        Dim DeviceCount As Integer = 0
        Dim ErrObj As New Common.ErrorObj
        Manage.EmployeeManagement.getEmployeeAndDeviceCount(EmployeeCount, DeviceCount, ErrObj)
        ' A license that is neither valid nor trial is treated as expired once its expiry date
        ' passes, and is limited to 5 devices and 200 employees.
        If Not CType(Session("MasterSettings"), Data.Admin.MasterSettings).IsValidLicense And Not CType(Session("MasterSettings"), Data.Admin.MasterSettings).IsTrialLicense Then
            Dim ExpiryDate As Date = CType(Session("MasterSettings"), Data.Admin.MasterSettings).ExpiryDate
            ' Both dates are formatted yyyy-MM-dd, so comparing them as strings orders them
            ' chronologically; an expiry of yesterday sorts before today and triggers the
            ' redirect.
            If ExpiryDate.ToString("yyyy-MM-dd") < Now.ToString("yyyy-MM-dd") Or DeviceCount > 5 Or EmployeeCount > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf Not CType(Session("MasterSettings"), Data.Admin.MasterSettings).IsValidLicense And CType(Session("MasterSettings"), Data.Admin.MasterSettings).IsTrialLicense Then
            ' Trial licenses get the same 5-device and 200-employee ceiling but no expiry check.
            If DeviceCount > 5 Or EmployeeCount > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        Else
            ' Valid licenses are checked against the licensed LDevices and LEmployees limits, and
            ' the whole check is skipped when the device count is 990 or more.
            If DeviceCount < 990 AndAlso (DeviceCount > CType(Session("MasterSettings"), Data.Admin.MasterSettings).LDevices Or EmployeeCount > CType(Session("MasterSettings"), Data.Admin.MasterSettings).LEmployees) Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        End If
    End Sub

#End Region

#Region "Check Permission"
    ''' <summary>
    ''' Users whose permission names lack GenerateReports are sent to the permissions page;
    ''' Page_Load only calls this after confirming LoginUser is in session.
    ''' </summary>
    Public Sub CheckPermission()
        Dim LoginUser As Data.Admin.User = CType(Session("LoginUser"), Data.Admin.User)
        If LoginUser.PermissionNameList.Contains("GenerateReports") = False Then

            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub

#End Region

#Region "Set Date and load Company and Department"

    Private Sub LoadDateInToDateDrp()
        ' LoadCalender fills the three lists, and the selections are then set from integers, so
        ' the list values must be unpadded numbers such as "7", not "07".
        Call CommonFunctions.LoadCalender(Me.Drp_ToDateYYYY, Me.Drp_ToDateMM, Me.Drp_ToDateDD)
        Me.Drp_ToDateDD.SelectedValue = Now.Date.Day
        Me.Drp_ToDateMM.SelectedValue = Now.Date.Month
        Me.Drp_ToDateYYYY.SelectedValue = Now.Date.Year
    End Sub

    Private Sub LoadDateInFromDateDrp()
        Call CommonFunctions.LoadCalender(Me.Drp_FromDateYYYY, Me.Drp_FromDateMM, Me.Drp_FromDateDD)
        Try
            Dim ToDate As String = ""
            Dim FromDate As String = ""


            ToDate = Me.Drp_ToDateYYYY.SelectedItem.Value & "-" & Me.Drp_ToDateMM.SelectedItem.Value & "-" & Me.Drp_ToDateDD.SelectedItem.Value
            ' DateAdd clamps to the end of a shorter month, so from the 31st the default from-date
            ' becomes the last day of the previous month.
            FromDate = DateAdd(DateInterval.Month, -1, CDate(Now.ToString("yyyy-MM-dd"))).ToString("yyyy-MM-dd") ' one month back date
            ' CInt drops leading zeros, so "03" becomes 3 and selects the item valued "3"; any
            ' failure here is swallowed, leaving whatever LoadCalender selected.
            Me.Drp_FromDateMM.SelectedValue = CInt(CDate(FromDate).ToString("MM"))
            Me.Drp_FromDateDD.SelectedValue = CInt(CDate(FromDate).ToString("dd"))
            Me.Drp_FromDateYYYY.SelectedValue = CInt(CDate(FromDate).ToString("yyyy"))
        Catch ex As Exception

        End Try

    End Sub

    Private Sub LoadDepartment()

        Dim DepartmentList As New ArrayList

        Dim ErrObj As New Common.ErrorObj
        ' Departments come back as an ArrayList bound through its Id and Name properties; when an
        ' error message is returned, nothing is bound and no message is shown.
        Manage.DepartmentManagement.GetDepartmentNamesList(DepartmentList, ErrObj)
        If ErrObj.Message <> "" Then
        Else
            If DepartmentList.Count > 0 Then
                Me.Lst_Department.DataSource = DepartmentList
                Me.Lst_Department.DataValueField = "Id"
                Me.Lst_Department.DataTextField = "Name"
                Me.Lst_Department.DataBind()
            End If
        End If
        ' Every department starts selected, so the default report covers all of them.
        Dim item As ListItem
        For Each item In Me.Lst_Department.Items
            item.Selected = True
        Next
        DepartmentList.Clear()
        DepartmentList = Nothing
    End Sub

    Private Sub LoadCompany()

        Dim CompanyList As New ArrayList

        Dim ErrObj As New Common.ErrorObj
        ' Companies are filtered by the user's AccessInvisible flag and CompanyIdList, so the list
        ' only offers what the library returns for this user; errors appear in the status label.
        Manage.CompanyManagement.GetCompanyNamesList(CompanyList, CType(Session("LoginUser"), Data.Admin.User).AccessInvisible, CType(Session("LoginUser"), Data.Admin.User).CompanyIdList, ErrObj)
        If ErrObj.Message <> "" Then
            Call DisplayMessageBox(ErrObj.Message)
        Else
            If CompanyList.Count > 0 Then
                Me.Lst_Company.DataSource = CompanyList
                Me.Lst_Company.DataValueField = "Id"
                Me.Lst_Company.DataTextField = "Name"
                Me.Lst_Company.DataBind()
            End If
        End If
        ' As with departments, every company starts selected.
        Dim item As ListItem
        For Each item In Me.Lst_Company.Items
            item.Selected = True
        Next
        CompanyList.Clear()
        CompanyList = Nothing
    End Sub

#End Region

    ''' <summary>
    ''' Only the exact text "Attendance Calculated Successfully" is shown in blue; any other
    ''' non-empty text is shown in red with a bold Error prefix, and an empty string clears the
    ''' label.
    ''' </summary>
    Public Sub DisplayMessageBox(ByVal message As String)
        If message = "Attendance Calculated Successfully" Then
            Me.lblStatus.ForeColor = Drawing.Color.Blue
            Me.lblStatus.Text = message.ToString
        ElseIf message <> "" Then
            Me.lblStatus.ForeColor = Drawing.Color.Red
            Me.lblStatus.Text = "<b>Error:</b>" & message
        Else
            Me.lblStatus.Text = message.ToString
        End If
    End Sub

    Protected Sub btn_Calculate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Calculate.Click
        Dim FromDate As String = ""
        Dim ToDate As String = ""
        Dim FromDateString As String = ""
        Dim ToDateString As String = ""
        ' The checks run in order (from-date valid, to-date valid, from not after to), and the
        ' first failure shows its message and stops.
        FromDateString = Me.Drp_FromDateYYYY.SelectedItem.Value & "-" & Me.Drp_FromDateMM.SelectedItem.Value & "-" & Me.Drp_FromDateDD.SelectedItem.Value
        ToDateString = Me.Drp_ToDateYYYY.SelectedItem.Value & "-" & Me.Drp_ToDateMM.SelectedItem.Value & "-" & Me.Drp_ToDateDD.SelectedItem.Value
        If CommonFunctions.ValidateTime(FromDateString) = False Then
            DisplayMessageBox("Invalid From Date.")
            Exit Sub
        ElseIf CommonFunctions.ValidateTime(ToDateString) = False Then
            DisplayMessageBox("Invalid To Date.")
            Exit Sub
        ElseIf CDate(FromDateString) > CDate(ToDateString) Then
            DisplayMessageBox("To Date  must be Greater than From Date.")
            Exit Sub
        End If
        ' The from-date starts at midnight and the to-date ends at 23:59:59, so the whole last day
        ' falls inside the range.
        FromDate = CDate(Me.Drp_FromDateYYYY.SelectedItem.Value & "-" & Me.Drp_FromDateMM.SelectedItem.Value & "-" & Me.Drp_FromDateDD.SelectedItem.Value).ToString("yyyy-MM-dd") & " 00:00:00"
        ToDate = CDate(Me.Drp_ToDateYYYY.SelectedItem.Value & "-" & Me.Drp_ToDateMM.SelectedItem.Value & "-" & Me.Drp_ToDateDD.SelectedItem.Value).ToString("yyyy-MM-dd") & " 23:59:59"
        ' Any to-date later than today's midnight, which includes today itself at 23:59:59, is
        ' replaced with today's midnight written in the server's default date format.
        If CDate(ToDate) > CDate(Now.ToString("yyyy-MM-dd")) Then
            ToDate = CDate(Now.ToString("yyyy-MM-dd")).ToString
        End If

        ' Both values are wrapped in hashes before being passed on; the report methods turn them
        ' back into dates with CDate.
        FromDate = "#" & FromDate & "#"
        ToDate = "#" & ToDate & "#"

        Generate_Department_Summary_Report(FromDate, ToDate)
    End Sub

    ''' <summary>
    ''' Loads the source rows once, aggregates them for each chosen department and company pair,
    ''' adds the header row, and then either shows the viewer or reports that no records exist.
    ''' </summary>
    Public Sub Generate_Department_Summary_Report(ByVal FromDate As String, ByVal ToDate As String)

        Dim ReportDS1 As Microsoft.Reporting.WebForms.ReportDataSource
        Dim ReportDS2 As Microsoft.Reporting.WebForms.ReportDataSource

        Dim FilterExpression As String = ""
        Dim TotalEmployeesPercentage As Integer = 0

        Dim ErrObject As New Common.ErrorObj
        Dim SourceDataset As DataSet
        Dim TargetDataset As New AttendanceDetails
        ' get list of employee to be processed
        FilterExpression = ""
        SourceDataset = New DataSet
        ' FilterExpression starts empty and LoadReportData appends the date range, so
        ' SourceDataset holds rows for every department and company; these are split by pair
        ' later.
        LoadReportData(FilterExpression, FromDate, ToDate, SourceDataset)

        Dim TotalEmployees As Integer = 0


        ' select all departments
        ' select all companies
        Dim item As ListItem
        ' When the all-companies radio is checked, every company item is used whatever its
        ' selection; otherwise only selected companies are used. The department radio works the
        ' same way inside, so each chosen company is paired with each chosen department.
        For Each item In Me.Lst_Company.Items
            If Me.rdo_SelectAllCompany.Checked = False Then
                If item.Selected = True Then
                    Dim DeptItem As ListItem
                    For Each DeptItem In Me.Lst_Department.Items
                        If Me.rdo_SelectAllDepartment.Checked = False Then
                            If DeptItem.Selected = True Then
                                CalculateDepartmentSummaryReport(CInt(DeptItem.Value), CInt(item.Value), CDate(FromDate), CDate(ToDate), SourceDataset, TargetDataset)
                            End If
                        Else
                            CalculateDepartmentSummaryReport(CInt(DeptItem.Value), CInt(item.Value), CDate(FromDate), CDate(ToDate), SourceDataset, TargetDataset)
                        End If
                    Next

                End If
            Else
                Dim DeptItem As ListItem
                For Each DeptItem In Me.Lst_Department.Items
                    If Me.rdo_SelectAllDepartment.Checked = False Then
                        If DeptItem.Selected = True Then
                            CalculateDepartmentSummaryReport(CInt(DeptItem.Value), CInt(item.Value), CDate(FromDate), CDate(ToDate), SourceDataset, TargetDataset)
                        End If
                    Else
                        CalculateDepartmentSummaryReport(CInt(DeptItem.Value), CInt(item.Value), CDate(FromDate), CDate(ToDate), SourceDataset, TargetDataset)
                    End If
                Next

            End If

        Next 'For Each item In Me.Lst_Company.Items

        GetReportDetails(TargetDataset, FromDate, ToDate, "Department Summary")
        ReportDS1 = New Microsoft.Reporting.WebForms.ReportDataSource
        ReportDS2 = New Microsoft.Reporting.WebForms.ReportDataSource


        ' These names must match the dataset names that DepartmentSummary.rdlc expects, or the
        ' report cannot find its data.
        ReportDS1.Name = "AttendanceDetails_AttendanceLog"
        ReportDS1.Value = TargetDataset.Tables("AttendanceLog")

        ReportDS2.Name = "AttendanceDetails_ReportDetails"
        ReportDS2.Value = TargetDataset.Tables("ReportDetails")

        ' Reset drops any earlier report definition, and the data sources are cleared before the
        ' two new ones are added, so repeated clicks do not stack sources.
        Me.ReportViewer1.Reset()
        Me.ReportViewer1.ProcessingMode = Microsoft.Reporting.WebForms.ProcessingMode.Local
        Me.ReportViewer1.PageCountMode = Microsoft.Reporting.WebForms.PageCountMode.Estimate
        Me.ReportViewer1.BackColor = Color.White
        Me.ReportViewer1.LocalReport.EnableExternalImages = True
        Me.ReportViewer1.LocalReport.DataSources.Clear()
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDS1)
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDS2)
        Me.ReportViewer1.LocalReport.ReportPath = "Reports/DepartmentSummary.rdlc"

        ' The row count is read before the datasets are cleared and disposed; with no aggregated
        ' rows the viewer stays hidden and a message is shown instead.
        If TargetDataset.Tables("AttendanceLog").Rows.Count > 0 Then

            SourceDataset.Tables.Clear()
            SourceDataset.Dispose()
            SourceDataset = Nothing
            TargetDataset.Tables.Clear()
            TargetDataset.Dispose()
            TargetDataset = Nothing
            GeneratePDFReport()
        Else

            SourceDataset.Tables.Clear()
            SourceDataset.Dispose()
            SourceDataset = Nothing
            TargetDataset.Tables.Clear()
            TargetDataset.Dispose()
            TargetDataset = Nothing
            DisplayMessageBox("No Record exists .")
        End If
    End Sub

    ''' <summary>
    ''' For one department and company pair, adds one AttendanceLog row per calendar day from
    ''' Fromdate to ToDate inclusive; a pair with no source rows adds nothing.
    ''' </summary>
    Private Sub CalculateDepartmentSummaryReport(ByVal DepartmentId As Integer, ByVal CompanyId As Integer _
                                                         , ByVal Fromdate As Date, ByVal ToDate As Date, ByVal dsSource As DataSet _
                                                         , ByRef dsTarget As DataSet)

        Dim dvEmpList As DataView
        Dim dvAttendance As DataView
        Dim dRow As DataRow


        Dim CurrentDate As Date = Fromdate
        dvEmpList = New DataView(dsSource.Tables(0), "DepartmentId=" & DepartmentId & " and CompanyId= " & CompanyId, "", DataViewRowState.CurrentRows)
        If dvEmpList.Count > 0 Then

            ' CurrentDate keeps the from-date's midnight time and steps one day at a time, so a
            ' range from the 1st 00:00 to the 3rd 23:59:59 yields three rows. A to-date clipped to
            ' today's midnight still includes today, because equality passes. Days with no
            ' attendance rows still get a row of zeros.
            While CurrentDate <= ToDate
                dRow = dsTarget.Tables("AttendanceLog").NewRow()
                ' ToTable copies the pair's rows into a new table so they can be filtered again by
                ' the single day.
                dvAttendance = New DataView(dvEmpList.ToTable(), "AttendanceDate=#" & CurrentDate.ToString("yyyy-MM-dd") & "#", "", DataViewRowState.CurrentRows)
                Dim rowCount As Integer = 0
                Dim PresentCount As Double = 0.0
                Dim AbsentCount As Double = 0.0
                Dim WeeklyOffCount As Double = 0.0
                Dim HolidayCount As Double = 0.0
                Dim IsonLeaveCount As Double = 0.0
                Dim WeeklyOffPresent As Double = 0.0
                Dim HolidayPresent As Double = 0.0
                Dim IsOD As Integer = 0
                Dim EarlyBY As Integer = 0
                Dim LateBy As Integer = 0
                Dim OverTime As Integer = 0

                ' Present, Absent, WeeklyOff, LeaveDuration and Holiday are summed as fractional
                ' values, while the OD, late, early and overtime figures count rows with a flag or
                ' a positive value. For example, two rows with Present 1 and 0.5 give 1.5.
                While dvAttendance.Count > rowCount
                    PresentCount = PresentCount + CDbl(dvAttendance.Item(rowCount)("Present"))
                    AbsentCount = AbsentCount + CDbl(dvAttendance.Item(rowCount)("Absent"))
                    WeeklyOffCount = WeeklyOffCount + CDbl(dvAttendance.Item(rowCount)("WeeklyOff"))
                    IsonLeaveCount = IsonLeaveCount + CDbl(dvAttendance.Item(rowCount)("LeaveDuration"))
                    HolidayCount = HolidayCount + CDbl(dvAttendance.Item(rowCount)("Holiday"))
                    ' Presence on a weekly off or a holiday also goes into its own total; Present
                    ' 0.5 with WeeklyOff 1 adds 0.5. The off flags are read with CInt, so a value
                    ' of 0.5 rounds to 0 and does not match.
                    If CDbl(dvAttendance.Item(rowCount)("Present")) > 0 And CInt(dvAttendance.Item(rowCount)("WeeklyOff")) > 0 Then
                        WeeklyOffPresent = WeeklyOffPresent + CDbl(dvAttendance.Item(rowCount)("Present"))
                    End If
                    If CDbl(dvAttendance.Item(rowCount)("Present")) > 0 And CInt(dvAttendance.Item(rowCount)("Holiday")) > 0 Then
                        HolidayPresent = HolidayPresent + CDbl(dvAttendance.Item(rowCount)("Present"))
                    End If
                    If CBool(dvAttendance.Item(rowCount)("IsonSpecialOff")) Then
                        IsOD = IsOD + 1
                    End If
                    If CInt(dvAttendance.Item(rowCount)("LateBy")) > 0 Then
                        LateBy = LateBy + 1
                    End If
                    If CInt(dvAttendance.Item(rowCount)("EarlyBy")) > 0 Then
                        EarlyBY = EarlyBY + 1
                    End If
                    If CInt(dvAttendance.Item(rowCount)("OverTime")) > 0 Then
                        OverTime = OverTime + 1
                    End If
                    rowCount = rowCount + 1

                End While

                ' Names come from the pair's first source row, which exists because the loop only
                ' runs when dvEmpList has rows.
                dRow("Department") = dvEmpList(0)("DepartmentSName")
                dRow("Company") = dvEmpList(0)("CompanySName")
                dRow("Present") = CStr(PresentCount)
                dRow("Absent") = CStr(AbsentCount)
                dRow("WeeklyOff") = CStr(WeeklyOffCount)
                dRow("Holiday") = CStr(HolidayCount)
                dRow("IsonLeave") = CStr(IsonLeaveCount)
                dRow("WeeklyOffPresent") = CStr(WeeklyOffPresent)
                dRow("HolidayPresent") = CStr(HolidayPresent)
                dRow("IsonOD") = CStr(IsOD)
                dRow("EarlyBy") = CStr(EarlyBY)
                dRow("LateBy") = CStr(LateBy)
                dRow("OverTime") = CStr(OverTime)
                ' Total is the number of source rows for that day, not the number of employees in
                ' the department.
                dRow("Total") = CStr(dvAttendance.Count)
                dRow("AttendanceDate") = CurrentDate.ToString("dd-MMM-yyyy")
                dsTarget.Tables("AttendanceLog").Rows.Add(dRow)
                dvAttendance.Dispose()
                dvAttendance = Nothing

                CurrentDate = DateAdd(DateInterval.Day, 1, CurrentDate)
            End While
        End If

        dvEmpList.Dispose()
        dvEmpList = Nothing

    End Sub

    ''' <summary>
    ''' Reveals the report table and viewer and keeps ReportProtoType hidden on load.
    ''' </summary>
    Private Sub GeneratePDFReport()
        tblReport.Visible = True
        ReportProtoType.VisibleOnLoad = False
        Me.ReportViewer1.Visible = True


    End Sub

    ''' <summary>
    ''' Adds one header row with the report name, date range, print time and user to the
    ''' ReportDetails table used by the second data source.
    ''' </summary>
    Private Sub GetReportDetails(ByRef TargetDataset As AttendanceDetails, ByVal FromDate As String, ByVal ToDate As String, ByVal ReportName As String)

        Dim drRow As DataRow
        'generating report dataset table
        If TargetDataset.Tables("ReportDetails").Columns.Count = 0 Then
            Dim dt As New DataTable
            Dim col As DataColumn
            col = dt.Columns.Add("ReportName")
            col = dt.Columns.Add("FromDate")
            col = dt.Columns.Add("ToDate")
            col = dt.Columns.Add("PrintDate")
            col = dt.Columns.Add("UserName")
            col = dt.Columns.Add("UserRole")
            dt.TableName = "AttendanceDetails_ReportDetails"
            TargetDataset.Tables.Add("ReportDetails")
        End If

        ' The from and to dates print as "MMM dd yyyy", the print time adds hours and minutes, and
        ' the user's login and role name come from the session.
        drRow = TargetDataset.Tables("ReportDetails").NewRow
        drRow("FromDate") = CDate(FromDate).ToString("MMM dd yyyy")
        drRow("ToDate") = CDate(ToDate).ToString("MMM dd yyyy")
        drRow("ReportName") = ReportName
        drRow("PrintDate") = Now.ToString("MMM dd yyyy HH:mm")
        drRow("UserName") = (CType(Session("LoginUser"), Data.Admin.User)).Login
        drRow("UserRole") = (CType(Session("LoginUser"), Data.Admin.User)).RoleName
        TargetDataset.Tables("ReportDetails").Rows.Add(drRow)

    End Sub

    Private Sub LoadReportData(ByVal FilterExpression As String, ByVal FromDate As String, ByVal ToDate As String, ByRef ObjSourceDataset As DataSet)

        Dim ErrObject As Common.ErrorObj
        ' Only the date part of each bound is used, so the filter covers whole days; because the
        ' incoming expression is empty, the text starts with a space.
        FilterExpression = FilterExpression & " AttendanceDate >= #" & CDate(FromDate).ToString("yyyy-MM-dd") & "# and AttendanceDate <= #" & CDate(ToDate).ToString("yyyy-MM-dd") & "#"
        ErrObject = New Common.ErrorObj
        Manage.ReportManagement.LoadReportData(FilterExpression, ErrObject, ObjSourceDataset)
        If ErrObject.Message <> "" Then
            Call DisplayMessageBox(ErrObject.Message)
        End If
    End Sub

    ''' <summary>
    ''' Any error during disposal is caught and ignored, so unloading the page never fails because
    ''' of it.
    ''' </summary>
    Protected Sub Page_Unload(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Unload

        Try
            MyBase.Dispose()
            Me.ReportViewer1.Dispose()
            MyBase.Dispose()
        Catch ex As Exception

        End Try


    End Sub


End Class
