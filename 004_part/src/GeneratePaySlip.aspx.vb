' Runs a pay slip report page that first checks the request, then fills the filter controls and
' provides helpers that shape report data. Page_Load checks the referrer, session token, login,
' license limits and permission, in that order, before it loads the year, month and filter lists
' on the first request only. GetFilterExpression turns the filter controls into one condition
' string joined by " and " and closed by " EmployeeId>0". GetReportDetails and
' CalculateEmployeeDetails each add a row to the ReportDetails or EmployeeDetails table of an
' AttendanceDetails dataset. The Load methods share the objError field, and Page_Unload disposes
' the viewer.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Data
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary.Utilities
Imports System.IO
Imports Microsoft.Reporting.WebForms
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.ComponentModel
Partial Class Reports_GeneratePaySlip
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Shared by the Load methods. LoadLocation, LoadCategory and LoadDepartment replace it before
    ''' use, while LoadCompany reuses whatever it holds, so changing the call order in
    ''' Page_Load changes which error state it starts from.
    ''' </summary>
    Dim objError As New ErrorObj
    ''' <summary>
    ''' Appended in parentheses to the report name by GetReportDetails. While unassigned it is
    ''' Nothing, which VB compares as equal to "", so the plain name is used.
    ''' </summary>
    Dim ReportType As String
    Dim ObjSourceDataset As New DataSet
    ''' <summary>
    ''' The ReportName parameter of GetReportDetails hides this field, so that method never reads
    ''' it.
    ''' </summary>
    Dim ReportName As String
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Any page whose path lacks "Default" must be reached from another page. The last segment
        ' of the referrer URL is taken, and a missing referrer or an empty final segment sends the
        ' user to logout.
        If Not Request.FilePath.Contains("Default") Then
            Dim referrer As String = ""
            If Request.UrlReferrer IsNot Nothing Then referrer = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            If referrer = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' The token in session must match the AuthToken cookie exactly, and a missing session
        ' token or cookie also logs out. Response.Redirect ends the response, so the steps below
        ' never run after a redirect.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginUser") Is Nothing Then
            ' Writes script that moves the parent window, not this page, back to Default.aspx.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            If Not IsPostBack Then
                tblReport.Visible = False
                trReportFormat.Visible = False
                ' The license and permission checks run before any list is loaded, so a redirect
                ' happens before any database lists are read.
                CheckLicenseKeyLimit()
                CheckPermission()
                LoadYearMonth()
                LoadCompany()
                LoadDepartment()
                LoadCategory()
                LoadEmployeeType()
                LoadDesignation()
                LoadLocation()
            End If
        End If
    End Sub
    Public Sub CheckLicenseKeyLimit()
        Dim EmployeeCount As Integer = 0
        Dim DeviceCount As Integer = 0
        ' This local ErrorObj hides the shared field, so the license check leaves the field's
        ' error state untouched.
        Dim objError As New ErrorObj
        EmployeeManagement.getEmployeeAndDeviceCount(EmployeeCount, DeviceCount, objError)
        ' Covers three cases: invalid non-trial license, invalid trial license, and valid license.
        ' Only the first case also checks the expiry date.
        If ((CType(Session("MasterSettings"), MasterSettings).IsValidLicense = False) And (CType(Session("MasterSettings"), MasterSettings).IsTrialLicense = False)) Then
            Dim date1 As Date = CType(Session("MasterSettings"), MasterSettings).ExpiryDate
            ' Both dates are formatted as fixed-width year-month-day text, which sorts in calendar
            ' order, so the string comparison acts as a date comparison. Any one of expiry, more
            ' than 5 devices or more than 200 employees redirects.
            If date1.ToString("yyyy-MM-dd") < Now.ToString("yyyy-MM-dd") Or DeviceCount > 5 Or EmployeeCount > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        ElseIf ((CType(Session("MasterSettings"), MasterSettings).IsValidLicense = False) And (CType(Session("MasterSettings"), MasterSettings).IsTrialLicense = True)) Then
            If DeviceCount > 5 Or EmployeeCount > 200 Then
                Response.Redirect("~/LicenseKeyViolation.aspx")
            End If
        Else
            ' With a valid license, a device count of 990 or more skips the limit check entirely.
            ' Otherwise, for example, LDevices of 10 and 11 devices redirects.
            If (DeviceCount < 990) Then
                If DeviceCount > CType(Session("MasterSettings"), MasterSettings).LDevices Or EmployeeCount > CType(Session("MasterSettings"), MasterSettings).LEmployees Then
                    Response.Redirect("~/LicenseKeyViolation.aspx")
                End If
            End If
        End If
    End Sub
    Public Sub CheckPermission()
        ' The logged-in user needs "GenerateReports" in PermissionNameList, or they are sent to
        ' the permissions page.
        If (CType(Session("LoginUser"), User).PermissionNameList.Contains("GenerateReports") = False) Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub
    Public Sub LoadYearMonth()
        'Load Years drop down
        CommonFunctions.LoadYearsDropDown(drp_Year)
        ' Defaults the selections to the current year and month. The integers are converted to
        ' strings for SelectedValue.
        drp_Year.SelectedValue = Now.Year
        'Load Months drop down
        CommonFunctions.LoadMonthsDropDown(drp_Month)
        drp_Month.SelectedValue = Now.Month

    End Sub
    Public Sub DisplayMessageBox(ByVal message As String)
        ' A non-empty message is shown in bold with an "Error:" prefix, and an empty one clears
        ' the label. The label renders the text as markup.
        If message <> "" Then
            lblStatus.Text = "<b>Error:</b>" + message
        Else
            lblStatus.Text = message.ToString
        End If
    End Sub

    Private Sub GeneratePDFReport()
        ' Shows the report table and viewer and hides the ReportProtoType element on load.
        tblReport.Visible = True
        ReportProtoType.VisibleOnLoad = False
        ReportViewer1.Visible = True
    End Sub

    Private Sub LoadDepartment()
        ' Replaces the shared error object so an earlier failure does not block this load. On
        ' error the list is left unbound and empty.
        objError = New ErrorObj
        Dim DepartmentList As New ArrayList
        DepartmentManagement.GetDepartmentNamesList(DepartmentList, objError)
        If objError.Message <> "" Then
            Exit Sub
        End If
        If DepartmentList.Count > 0 Then
            Lst_FilterDepartment.DataSource = DepartmentList
            Lst_FilterDepartment.DataValueField = "Id"
            Lst_FilterDepartment.DataTextField = "Name"
            Lst_FilterDepartment.DataBind()
        End If
    End Sub

    Private Sub LoadCompany()
        Dim CompanyList As New ArrayList
        ' Passes the logged-in user's AccessInvisible flag and CompanyIdList to the company
        ' lookup.
        CompanyManagement.GetCompanyNamesList(CompanyList, CType(Session("LoginUser"), User).AccessInvisible, CType(Session("LoginUser"), User).CompanyIdList, objError)
        If objError.Message = "" Then
            If CompanyList.Count > 0 Then
                Lst_FilterCompany.DataSource = CompanyList
                Lst_FilterCompany.DataValueField = "Id"
                Lst_FilterCompany.DataTextField = "Name"
                Lst_FilterCompany.DataBind()
            End If
        End If
        ' DataBind has already copied the entries into the list box, so clearing the ArrayList
        ' leaves the control filled.
        CompanyList.Clear()
        CompanyList = Nothing
    End Sub

    Private Sub LoadDesignation()
        Dim objError As New ErrorObj
        Dim DesignationList As New ArrayList
        EmployeeManagement.GetDesignationFromEmployee(DesignationList, objError)
        If objError.Message = "" Then
            If DesignationList.Count > 0 Then
                ' DataBind is never called here, so the items come only from the loop. Each item's
                ' text and value are the same string, which is why GetFilterExpression can compare
                ' SelectedValue with "All".
                drp_EmployeeDesignation.DataSource = DesignationList
                ' "All" is added first, so it is the default selection and means no designation
                ' filter.
                drp_EmployeeDesignation.Items.Add("All")
                For Each Designation As String In DesignationList
                    drp_EmployeeDesignation.Items.Add(Designation)
                Next
            End If
        End If
        DesignationList.Clear()
        DesignationList = Nothing
    End Sub

    Private Sub LoadLocation()
        ' Uses the shared field rather than a local, resetting it before the lookup.
        objError = New ErrorObj
        Dim LocationList As New ArrayList
        EmployeeManagement.GetLocationFromEmployee(LocationList, objError)
        If objError.Message = "" Then
            If LocationList.Count > 0 Then
                drp_EmployeeLocation.DataSource = LocationList
                drp_EmployeeLocation.Items.Add("All")
                For Each Location As String In LocationList
                    drp_EmployeeLocation.Items.Add(Location)
                Next
            End If
        End If
        LocationList.Clear()
        LocationList = Nothing
    End Sub

    Private Sub LoadCategory()
        objError = New ErrorObj
        Dim CategoryList As New ArrayList
        Dim objRecord As New RecordList
        ' The seed record with Id 0 goes in before the library call appends the real categories.
        ' "All" is therefore first with value "0", which GetFilterExpression treats as no category
        ' filter, and Count is never zero.
        objRecord.Id = 0
        objRecord.Name = "All"
        CategoryList.Add(objRecord)
        CategoryManagement.GetCategoryNamesList(CategoryList, objError)
        If objError.Message = "" Then
            If CategoryList.Count > 0 Then
                drp_EmployeeCategory.DataSource = CategoryList
                drp_EmployeeCategory.DataValueField = "Id"
                drp_EmployeeCategory.DataTextField = "Name"
                drp_EmployeeCategory.DataBind()
            End If
        End If
        CategoryList.Clear()
        CategoryList = Nothing
        objRecord = Nothing
    End Sub

    Private Sub LoadEmployeeType()
        Dim objError As New ErrorObj
        Dim EmployeeTypeList As New ArrayList
        EmployeeManagement.GetEmployeementTypeFromEmployee(EmployeeTypeList, objError)
        If objError.Message = "" Then
            If EmployeeTypeList.Count > 0 Then
                drp_EmployeeType.DataSource = EmployeeTypeList
                ' Same pattern as designation: "All" first, then each type string as both text and
                ' value.
                drp_EmployeeType.Items.Add("All")
                For Each EmployeeType As String In EmployeeTypeList
                    drp_EmployeeType.Items.Add(EmployeeType)
                Next
            End If
        End If
        EmployeeTypeList.Clear()
        EmployeeTypeList = Nothing
    End Sub

    ''' <summary>
    ''' Appends to the caller's string. Each clause ends in " and ", and the final "
    ''' EmployeeId&gt;0" closes the chain, so the result is always well formed. For example, exact
    ''' code E1 with companies 3 and 5 gives " EmployeeCode='E1' and  CompanyId In(3,5) and
    ''' EmployeeId&gt;0". Returns False, after showing a message, only when a department or company
    ''' filter is on with nothing to select.
    ''' </summary>
    Private Function GetFilterExpression(ByRef FilterExpression As String) As Boolean
        If chk_FilterEmployee.Checked Then
            If chk_Exact.Checked Then
                If txt_EmployeeCode.Text <> "" Then
                    ' Single quotes are doubled so a value such as O'Neil becomes O''Neil inside
                    ' the quoted literal.
                    FilterExpression = FilterExpression + " EmployeeCode='" + txt_EmployeeCode.Text.Replace("'", "''") + "' and "
                End If
                If txt_EmployeeName.Text <> "" Then
                    FilterExpression = FilterExpression + " EmployeeName='" + txt_EmployeeName.Text.Replace("'", "''") + "' and "
                End If
            Else
                If txt_EmployeeCode.Text <> "" Then
                    ' Without Exact, the code and name match anywhere in the field through Like
                    ' '%...%'.
                    FilterExpression = FilterExpression + " EmployeeCode Like '%" + txt_EmployeeCode.Text.Replace("'", "''") + "%' and "
                End If
                If txt_EmployeeName.Text <> "" Then
                    FilterExpression = FilterExpression + " EmployeeName Like '%" + txt_EmployeeName.Text.Replace("'", "''") + "%' and "
                End If
            End If

            If drp_EmployeeDesignation.SelectedValue <> "All" Then
                ' These are also substring matches, so a designation such as "Manager" also
                ' matches any designation containing it.
                FilterExpression = FilterExpression + " Designation Like '%" + drp_EmployeeDesignation.Text.Replace("'", "''") + "%' and "
            End If

            If drp_EmployeeLocation.SelectedValue <> "All" Then
                FilterExpression = FilterExpression + " Location Like '%" + drp_EmployeeLocation.Text.Replace("'", "''") + "%' and "
            End If
            If drp_EmployeeType.SelectedValue <> "All" Then
                FilterExpression = FilterExpression + " EmployementType Like '%" + drp_EmployeeType.Text.Replace("'", "''") + "%' and "
            End If
            If drp_EmployeeCategory.SelectedValue <> "0" Then
                ' Category is compared as a number, unquoted, using the Id bound from
                ' LoadCategory.
                FilterExpression = FilterExpression + " CategoryId=" + drp_EmployeeCategory.SelectedValue + " and "
            End If

        End If
        If chk_FilterDepartment.Checked Then
            ' Requires the list box's Rows setting to be non-zero before reading selections.
            If Lst_FilterDepartment.Rows <> 0 Then
                Dim DepartmentList As String = ""
                For Each li As System.Web.UI.WebControls.ListItem In Lst_FilterDepartment.Items
                    If li.Selected Then
                        DepartmentList = DepartmentList + li.Value + ","
                    End If
                Next

                ' When "select all" is checked, no department clause is added, even if some items
                ' are selected.
                If rdo_SelectAllDepartment.Checked = False Then
                    If DepartmentList <> "" Then
                        ' Drops the trailing comma, for example "2,7," becomes "2,7".
                        DepartmentList = DepartmentList.Substring(0, DepartmentList.Length - 1)
                        FilterExpression = FilterExpression + " DepartmentId In(" + DepartmentList + ") and "
                    Else
                        DisplayMessageBox("Please select Atleast One Department.")
                        Return False
                    End If
                End If
            Else
                DisplayMessageBox("Please select Atleast One Department.")
                Return False
            End If
        End If
        If chk_FilterCompany.Checked Then
            If Lst_FilterCompany.Rows <> 0 Then
                Dim CompanyList As String = ""
                Dim SelectedCount As Integer = 0
                For Each li As System.Web.UI.WebControls.ListItem In Lst_FilterCompany.Items
                    If li.Selected Then
                        CompanyList = CompanyList + li.Value + ","
                    End If
                Next

                ' Mirrors the department logic: "select all" adds no clause, and an empty
                ' selection is an error.
                If rdo_SelectAllCompany.Checked = False Then
                    If CompanyList <> "" Then
                        CompanyList = CompanyList.Substring(0, CompanyList.Length - 1)
                        FilterExpression = FilterExpression + " CompanyId In(" + CompanyList + ") and "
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
        FilterExpression = FilterExpression + " EmployeeId>0"
        Return True
    End Function

    Protected Sub btn_GenerateReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_GenerateReport.Click
    End Sub

    Private Sub GetReportDetails(ByRef TargetDataset As AttendanceDetails, ByVal FromDate As String, ByVal ToDate As String, ByVal ReportName As String)
        Dim RowSource As DataRow
        ' The columns are created only on the first call, copied by name from a temporary table as
        ' untyped columns. Later calls just add rows.
        If TargetDataset.Tables("ReportDetails").Columns.Count = 0 Then
            Dim ReportDetailsTable As New DataTable
            ReportDetailsTable.Columns.Add("ReportName")
            ReportDetailsTable.Columns.Add("FromDate")
            ReportDetailsTable.Columns.Add("ToDate")
            ReportDetailsTable.Columns.Add("PrintDate")
            ReportDetailsTable.Columns.Add("UserName")
            ReportDetailsTable.Columns.Add("UserRole")
            ReportDetailsTable.TableName = "AttendanceDetails_ReportDetails"
            For Each Col As DataColumn In ReportDetailsTable.Columns
                TargetDataset.Tables("ReportDetails").Columns.Add(Col.ColumnName)
            Next
        End If
        RowSource = TargetDataset.Tables("ReportDetails").NewRow
        ' The employee details report shows today's date for both ends and ignores FromDate and
        ' ToDate. Other reports convert the strings with CType, which throws if they cannot be
        ' read as dates.
        If ReportName = "Employee Details Report" Then
            RowSource.Item("FromDate") = Now.ToString("MMM dd yyyy")
            RowSource.Item("ToDate") = Now.ToString("MMM dd yyyy")
        Else
            RowSource.Item("FromDate") = CType(FromDate, Date).ToString("MMM dd yyyy")
            RowSource.Item("ToDate") = CType(ToDate, Date).ToString("MMM dd yyyy")
        End If

        ' For the random check report the ReportName column is left unset.
        If ReportName = "Random Check Report" Then
        Else
            If ReportType = "" Then
                RowSource.Item("ReportName") = ReportName
            Else
                ' For example, name "Pay Slip" with ReportType "X" gives "Pay Slip (X)".
                RowSource.Item("ReportName") = ReportName + " " + "(" + ReportType + ")"
            End If
        End If
        RowSource.Item("PrintDate") = Now.ToString("MMM dd yyyy HH:mm")
        RowSource.Item("UserName") = CType(Session("LoginUser"), User).Login
        RowSource.Item("UserRole") = CType(Session("LoginUser"), User).RoleName
        TargetDataset.Tables("ReportDetails").Rows.Add(RowSource)
    End Sub

    ''' <summary>
    ''' Adds exactly one EmployeeDetails row per call, with dates as dd-MMM-yyyy text.
    ''' </summary>
    Private Sub CalculateEmployeeDetails(ByVal objEmployee As Employee, ByRef dsTarget As AttendanceDetails)
        'Filling Employee Details
        Dim rowEmpDetail As DataRow
        rowEmpDetail = dsTarget.Tables("EmployeeDetails").NewRow
        rowEmpDetail.Item("EmployeeId") = objEmployee.EmployeeId
        rowEmpDetail.Item("EmployeeCode") = objEmployee.EmployeeCode
        rowEmpDetail.Item("EmployeeName") = objEmployee.EmployeeName
        rowEmpDetail.Item("Department") = objEmployee.DepartmentSName
        rowEmpDetail.Item("Company") = objEmployee.CompanySName
        rowEmpDetail.Item("EmployementType") = objEmployee.EmployementType
        rowEmpDetail.Item("Gender") = objEmployee.Gender
        rowEmpDetail.Item("DOB") = objEmployee.DOB.ToString("dd-MMM-yyyy")
        ' The formatted birth date is read back as a Date, and the placeholder value the code
        ' checks for is blanked, so no real birth date is shown for it.
        If CType(rowEmpDetail.Item("DOB"), Date).ToString("yyyy-MM-dd") = "1900-01-01" Then
            rowEmpDetail.Item("DOB") = ""
        End If
        rowEmpDetail.Item("DOJ") = objEmployee.DOJ.ToString("dd-MMM-yyyy")
        rowEmpDetail.Item("DOC") = objEmployee.DOC.ToString("dd-MMM-yyyy")
        ' A leaving date is shown only when Status is anything other than "Working".
        If objEmployee.Status <> "Working" Then
            rowEmpDetail.Item("DOR") = objEmployee.DOR.ToString("dd-MMM-yyyy")
        Else
            rowEmpDetail.Item("DOR") = ""
        End If
        rowEmpDetail.Item("Designation") = objEmployee.Designation
        rowEmpDetail.Item("Category") = objEmployee.CategorySName
        rowEmpDetail.Item("FatherName") = objEmployee.FatherName
        rowEmpDetail.Item("MotherName") = objEmployee.MotherName
        rowEmpDetail.Item("ContactNumber") = objEmployee.ContactNo
        rowEmpDetail.Item("ResidentialAddress") = objEmployee.ResidentialAddress
        rowEmpDetail.Item("PermanentAddress") = objEmployee.PermanentAddress
        rowEmpDetail.Item("BirthPlace") = objEmployee.PlaceOfBirth
        rowEmpDetail.Item("Email") = objEmployee.Email
        rowEmpDetail.Item("Nomenee1") = objEmployee.Nomenee1
        rowEmpDetail.Item("Nomenee2") = objEmployee.Nomenee2
        rowEmpDetail.Item("Remarks") = objEmployee.Remarks
        rowEmpDetail.Item("Location") = objEmployee.Location
        Try
            If File.Exists(System.AppDomain.CurrentDomain.BaseDirectory + "\Photos\" + objEmployee.EmployeeCode + ".jpg") Then
                rowEmpDetail.Item("Logo") = "file:///" + System.AppDomain.CurrentDomain.BaseDirectory + "\Photos\" + objEmployee.EmployeeCode + ".jpg"
            Else
                rowEmpDetail.Item("Logo") = "file:///" & System.AppDomain.CurrentDomain.BaseDirectory & "\Photos\" & "noPhoto.jpg"
            End If
        Catch ex As Exception

        End Try
        dsTarget.Tables("EmployeeDetails").Rows.Add(rowEmpDetail)
    End Sub

    Protected Sub Page_Unload(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Unload
        ' Disposes the page and the report viewer when the request ends. Any exception during
        ' disposal is ignored.
        Try
            MyBase.Dispose()
            Me.ReportViewer1.Dispose()
            MyBase.Dispose()
        Catch ex As Exception


        End Try
    End Sub
End Class
