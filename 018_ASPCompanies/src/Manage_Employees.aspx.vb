' An ASP.NET page that lists employees in a grid, filtered by company, designation, employment
' type and status, and fills the dropdowns and comma-joined hidden fields that its editing
' controls use. Page_Load first checks the referrer, the session-versus-cookie auth token and the
' logged-in user, then permissions, and on the first request binds the lookup lists and applies
' filter values from the query string. PopulateDatagrid then reads the filter selections, so the
' filter dropdowns must be bound before it runs. The loaders read the logged-in User from
' Session("LoginUser"), and each one skips binding when ErrorObj comes back with a message.
Imports eTimeTrackLiteLibrary
Imports System.Web.UI


Partial Public Class Manage_Employees
    Inherits System.Web.UI.Page

#Region "Global Variable "

#End Region

    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            Return CType(Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property

    ''' <summary>
    ''' The guards run in order: referrer, auth token, then login user. Response.Redirect(url) ends
    ''' the response, so the later steps never run after a redirect.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' A request whose path lacks "Default" must carry a referrer. Direct navigation leaves
        ' lastReferredPageName empty and sends the user to LogOut.aspx.
        If Not Request.FilePath.Contains("Default") Then
            Dim lastReferredPageName As String = ""
            ' This takes the last URL segment. For example, a referrer of /app/Home.aspx gives
            ' "Home.aspx".
            If Not Request.UrlReferrer Is Nothing Then lastReferredPageName = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            If lastReferredPageName = "" Then Response.Redirect("~/LogOut.aspx")
        End If
        ' The session token must equal the AuthToken cookie value. If either one is missing, or
        ' they differ, the user is sent to LogOut.aspx.
        If (Not Session("AuthToken") Is Nothing) AndAlso (Not Request.Cookies("AuthToken") Is Nothing) Then
            If Not (Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value)) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginUser") Is Nothing Then
            ' This writes a script that moves the parent frame to Default.aspx instead of
            ' redirecting this frame. Return stops all binding.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Return
        End If
        ' A post that carries a value in hidSourceID ends the load here, after the session and
        ' permission checks and before any list or grid binding.
        If Request.Form(Me.hidSourceID.UniqueID) <> "" Then
            CheckPermission()
            Return
        End If

        ' These two calls run on every request, postbacks included. The lookup lists below are
        ' bound only on the first request.
        LoadLocation()
        CheckPermission()

        If Not Page.IsPostBack Then
            CheckPermission()
            ' When the master setting says the employee code and the device code are the same, the
            ' device code box is disabled.
            If (CType(Session("MasterSettings"), eTimeTrackLiteLibrary.Data.Admin.MasterSettings)).IsEmpCodeAndEmpCodeInDeviceIsSame Then
                txt_DeviceCode.Enabled = False
            End If
            LoadValueInDOJandDORAndDOC()

            ' These loaders must run before the query-string checks below, because FindByValue can
            ' only match items that are already bound.
            LoadCompany()
            LoadShiftGroup()
            LoadCategory()
            LoadStatus()
            LoadShiftRoster()
            LoadEmployementType()
            LoadDesignation()
            LoadSubDepartment()
            LoadDivision()
            LoadGrade()
            LoadTeam()
            ' A query-string value is applied only if it matches an existing item. An unknown
            ' value, such as Company=99 with no company 99, leaves the default "All" selected.
            If Not Request.QueryString("Company") Is Nothing AndAlso Not drp_FilterCompany.Items.FindByValue(Request.QueryString("Company")) Is Nothing Then
                drp_FilterCompany.SelectedValue = Request.QueryString("Company")
            End If
            If Not Request.QueryString("Designation") Is Nothing AndAlso Not drp_FilterDesignation.Items.FindByValue(Request.QueryString("Designation")) Is Nothing Then
                drp_FilterDesignation.SelectedValue = Request.QueryString("Designation")
            End If
            If Not Request.QueryString("Status") Is Nothing AndAlso Not drp_FilterStatus.Items.FindByValue(Request.QueryString("Status")) Is Nothing Then
                drp_FilterStatus.SelectedValue = Request.QueryString("Status")
            End If

            If Not Request.QueryString("Type") Is Nothing AndAlso Not drp_FilterEmployementType.Items.FindByValue(Request.QueryString("Type")) Is Nothing Then
                drp_FilterEmployementType.SelectedValue = Request.QueryString("Type")
            End If

        End If
        ' The grid is rebound on every request, so a postback reflects the current filter
        ' selections.
        PopulateDatagrid()
        LoadDepartment()
        LoadGeofence()
    End Sub

    ''' <summary>
    ''' Grid columns are matched by their header text. The DeleteEmployees pass must therefore run
    ''' before the final loop blanks those headers. Once they are blanked, a later call in the same
    ''' request finds no "Delete" column to change.
    ''' </summary>
    Public Sub CheckPermission()
        'View Employee
        If Not CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("ViewEmployees") Then
            Response.Redirect("~/UserPermissions.aspx")
            Return
        End If
        If Not CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("DeleteEmployees") Then
            ' Without DeleteEmployees, the Delete column keeps its place in the grid but has
            ' deleting turned off.
            For i As Integer = 0 To Dg_Employee.Columns.Count - 1
                If Dg_Employee.Columns(i).HeaderText = "Delete" Then
                    Dg_Employee.Columns(i).HeaderText = ""
                    Dg_Employee.Columns(i).AllowDelete = False
                End If
            Next
        End If

        ' Edit and Delete headers are blanked for every user, whatever their permissions.
        For i As Integer = 0 To Dg_Employee.Columns.Count - 1
            If (Dg_Employee.Columns(i).HeaderText = "Delete" Or Dg_Employee.Columns(i).HeaderText = "Edit") Then
                Dg_Employee.Columns(i).HeaderText = ""
            End If
        Next
    End Sub

    ''' <summary>
    ''' This builds a filter expression and passes it, with the user's company list and
    ''' AccessInvisible flag, to the employee query, then binds the renamed result to Dg_Employee.
    ''' </summary>
    Private Sub PopulateDatagrid()
        Dim errorObj As New Data.Common.ErrorObj
        Dim where As String
        Dim dvEmployee As New DataView
        where = ""
        ' The base clause means every later clause can begin with " and ". For example, company 3
        ' and designation Manager give " EmployeeId>0  and CompanyId=3  and Designation='Manager'
        ' ".
        where = " EmployeeId>0 "
        ' A company value of 0 is the "All" entry that LoadCompany inserts, so it adds no clause.
        If drp_FilterCompany.SelectedValue <> "" AndAlso CDbl(drp_FilterCompany.SelectedValue) <> 0 Then
            where += " and CompanyId=" & drp_FilterCompany.SelectedValue & " "
        End If
        ' Text values have single quotes doubled before they are placed between quotes. For
        ' example, Director's Office becomes 'Director''s Office'.
        If Not drp_FilterDesignation.SelectedItem Is Nothing AndAlso drp_FilterDesignation.SelectedItem.Text <> "All" Then
            where += " and Designation='" & drp_FilterDesignation.SelectedValue.Replace("'", "''") & "' "
        End If
        If drp_FilterEmployementType.SelectedItem.Text <> "All" Then
            where += " and EmployementType='" & drp_FilterEmployementType.SelectedValue.Replace("'", "''") & "' "
        End If
        If drp_FilterStatus.SelectedItem.Text <> "All" Then
            where += " and EmployeesStatus='" & drp_FilterStatus.SelectedValue.Replace("'", "''") & "' "
        End If
        Manage.EmployeeManagement.GetEmployeeDetailsWithFilterExperession(dvEmployee, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, where, errorObj, " asc")

        If Not dvEmployee.Table Is Nothing Then
            ' The query returns upper-case column names. Each listed column is renamed to mixed
            ' case, and the rename fails if any listed column is absent.
            dvEmployee.Table.Columns.Item("EMPLOYEEID").ColumnName = "EmployeeId"
            dvEmployee.Table.Columns.Item("COMPANYID").ColumnName = "CompanyId"
            dvEmployee.Table.Columns.Item("DEPARTMENTID").ColumnName = "DepartmentId"
            dvEmployee.Table.Columns.Item("EMPLOYEENAME").ColumnName = "EmployeeName"
            dvEmployee.Table.Columns.Item("EMPLOYEECODE").ColumnName = "EmployeeCode"
            dvEmployee.Table.Columns.Item("DEVICEEXPIRYRULE").ColumnName = "DeviceExpiryRule"
            dvEmployee.Table.Columns.Item("DEVICEEXPIRYSTARTDATE").ColumnName = "DeviceExpiryStartDate"
            dvEmployee.Table.Columns.Item("DEVICEEXPIRYENDDATE").ColumnName = "DeviceExpiryEndDate"
            dvEmployee.Table.Columns.Item("GEOFENCEID").ColumnName = "GeofenceId"

            dvEmployee.Table.Columns.Item("MARITALSTATUS").ColumnName = "MaritalStatus"
            dvEmployee.Table.Columns.Item("NATIONALITY").ColumnName = "Nationality"
            dvEmployee.Table.Columns.Item("PASSPORTNUMBER").ColumnName = "PassportNumber"
            dvEmployee.Table.Columns.Item("OVERALLEXPERIENCE").ColumnName = "OverallExperience"
            dvEmployee.Table.Columns.Item("QUALIFICATIONS").ColumnName = "Qualifications"
            dvEmployee.Table.Columns.Item("REFERENCEDETAIL").ColumnName = "ReferenceDetail"
            dvEmployee.Table.Columns.Item("EMERGENCYCONTACT").ColumnName = "EmergencyContact"

            ' ToTable copies the view's rows into a new table that is used as the grid's data
            ' source.
            Dim dtEmployee As DataTable = dvEmployee.ToTable()
            ' If the query reported an error, the grid is not rebound on this request.
            If errorObj.Message = "" Then
                Dg_Employee.DataSource = dtEmployee
                Dg_Employee.DataBind()
            End If
            dtEmployee.Dispose()
            dvEmployee.Dispose()
            dtEmployee = Nothing
            dvEmployee = Nothing
        End If
    End Sub

    ''' <summary>
    ''' This binds the accessible companies to drp_company and joins their ids and names into hidden
    ''' fields. For example, companies (1,"A") and (2,"B") give "1,2" and "A,B". It then binds the
    ''' same list, with "All" added, to the filter dropdown.
    ''' </summary>
    Private Sub LoadCompany()
        Dim errorObj As New Data.Common.ErrorObj
        Dim companyList As New ArrayList
        Dim defaultCompany As Data.Common.RecordList
        Manage.CompanyManagement.GetCompanyNamesList(companyList, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, errorObj)
        ' On error, neither company dropdown is bound.
        If errorObj.Message <> "" Then Return
        If companyList.Count > 0 Then
            drp_company.DataSource = companyList
            drp_company.DataValueField = "Id"
            drp_company.DataTextField = "Name"
            drp_company.DataBind()

            For Each rec As Data.Common.RecordList In companyList
                ' Values are appended to whatever the hidden fields already hold.
                hdn_CompaniesIds.Value &= rec.Id & ","
                hdn_Companies.Value &= rec.Name & ","
            Next
            If hdn_CompaniesIds.Value <> "" Then
                ' This removes the trailing comma left by the loop.
                hdn_CompaniesIds.Value = hdn_CompaniesIds.Value.Remove(hdn_CompaniesIds.Value.LastIndexOf(","))
                hdn_Companies.Value = hdn_Companies.Value.Remove(hdn_Companies.Value.LastIndexOf(","))
            End If
        End If

        ' The "All" entry with Id 0 is inserted only after drp_company is bound, so just the
        ' filter dropdown offers it.
        defaultCompany = New Data.Common.RecordList
        defaultCompany.Id = 0
        defaultCompany.Name = "All"
        companyList.Insert(0, defaultCompany)

        drp_FilterCompany.DataSource = companyList
        drp_FilterCompany.DataValueField = "Id"
        drp_FilterCompany.DataTextField = "Name"
        drp_FilterCompany.DataBind()
    End Sub

    ''' <summary>
    ''' This binds the shift rosters with a "None" entry, Id 0, as the first choice.
    ''' </summary>
    Private Sub LoadShiftRoster()
        Dim errorObj As New Data.Common.ErrorObj
        Dim shiftRoster As Data.Common.RecordList
        Dim shiftRotaList As New ArrayList
        Manage.ShiftRotationMasterManagement.GetShiftRosterNamesList(shiftRotaList, errorObj)

        shiftRoster = New Data.Common.RecordList
        shiftRoster.Id = 0
        shiftRoster.Name = "None"
        shiftRotaList.Insert(0, shiftRoster)

        ' The "None" entry is added before this check, but on error nothing is bound at all.
        If errorObj.Message <> "" Then Return
        drp_ShiftRoster.DataSource = shiftRotaList
        drp_ShiftRoster.DataValueField = "Id"
        drp_ShiftRoster.DataTextField = "Name"
        drp_ShiftRoster.DataBind()
    End Sub

    ''' <summary>
    ''' The "None" entry is part of the list, so the count is always above zero and the hidden
    ''' fields start with it. For example, one group (4,"Day") gives "0,4" and "None,Day".
    ''' </summary>
    Private Sub LoadShiftGroup()
        Dim errorObj As New Data.Common.ErrorObj
        Dim shiftGroup As Data.Common.RecordList
        Dim shiftGroupList As New ArrayList
        Manage.ShiftGroupManagement.GetShiftGroupNamesList(shiftGroupList, errorObj)

        shiftGroup = New Data.Common.RecordList
        shiftGroup.Id = 0
        shiftGroup.Name = "None"
        shiftGroupList.Insert(0, shiftGroup)

        If errorObj.Message <> "" Then Return
        If shiftGroupList.Count > 0 Then
            drp_ShiftGroup.DataSource = shiftGroupList
            drp_ShiftGroup.DataValueField = "Id"
            drp_ShiftGroup.DataTextField = "Name"
            drp_ShiftGroup.DataBind()

            For Each rec As Data.Common.RecordList In shiftGroupList
                hdn_ShiftGroupIds.Value &= rec.Id & ","
                hdn_ShiftGroup.Value &= rec.Name & ","
            Next
            If hdn_ShiftGroupIds.Value <> "" Then
                hdn_ShiftGroupIds.Value = hdn_ShiftGroupIds.Value.Remove(hdn_ShiftGroupIds.Value.LastIndexOf(","))
                hdn_ShiftGroup.Value = hdn_ShiftGroup.Value.Remove(hdn_ShiftGroup.Value.LastIndexOf(","))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unlike the shift lists, categories get no placeholder. An empty result leaves drp_category
    ''' and its hidden fields unbound.
    ''' </summary>
    Private Sub LoadCategory()
        Dim errorObj As New Data.Common.ErrorObj
        Dim categoryList As New ArrayList
        Manage.CategoryManagement.GetCategoryNamesList(categoryList, errorObj)

        If errorObj.Message <> "" Then Return
        If categoryList.Count > 0 Then
            drp_category.DataSource = categoryList
            drp_category.DataValueField = "Id"
            drp_category.DataTextField = "Name"
            drp_category.DataBind()

            For Each rec As eTimeTrackLiteLibrary.Data.Common.RecordList In categoryList
                hdn_CategoriesIds.Value &= rec.Id & ","
                hdn_Categories.Value &= rec.Name & ","
            Next
            If hdn_CategoriesIds.Value <> "" Then
                hdn_CategoriesIds.Value = hdn_CategoriesIds.Value.Remove(hdn_CategoriesIds.Value.LastIndexOf(","))
                hdn_Categories.Value = hdn_Categories.Value.Remove(hdn_Categories.Value.LastIndexOf(","))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Designations are plain strings, used as both option value and text. The hidden fields are
    ''' cleared first, so repeated calls do not pile up values the way the company fields can.
    ''' </summary>
    Public Sub LoadDesignation()
        Dim designation As String
        drp_Designation.Options.Clear()
        Dim errorObj As New Data.Common.ErrorObj
        Dim designationList As New ArrayList
        Manage.EmployeeManagement.GetDesignationFromEmployee(designationList, errorObj)
        hdn_DesignationIds.Value = ""
        hdn_Designation.Value = ""
        If errorObj.Message <> "" Then Return

        For Each designation In designationList
            ' Double quotes are stripped from each designation before it is used as an option and
            ' added to the hidden lists.
            designation = designation.Replace("""", "")
            drp_Designation.AddOption(designation, designation, "")
            hdn_DesignationIds.Value &= designation & ","
            hdn_Designation.Value &= designation & ","
        Next
        If hdn_DesignationIds.Value <> "" Then
            hdn_DesignationIds.Value = hdn_DesignationIds.Value.Remove(hdn_DesignationIds.Value.LastIndexOf(","))
            hdn_Designation.Value = hdn_Designation.Value.Remove(hdn_Designation.Value.LastIndexOf(","))
        End If

        ' "All" is added only after the options and hidden fields are built, so only the filter
        ' dropdown offers it. PopulateDatagrid skips the designation clause when this text is
        ' selected.
        designationList.Insert(0, "All")
        drp_FilterDesignation.DataSource = designationList
        drp_FilterDesignation.DataBind()
        drp_FilterDesignation.SelectedItem.Text = "All"
    End Sub

    ''' <summary>
    ''' This follows the LoadDesignation pattern for sub-department names: it clears the list,
    ''' strips double quotes, adds each name as both option value and text, and joins the names into
    ''' the hidden fields. It adds no "All" entry and binds no filter dropdown.
    ''' </summary>
    Public Sub LoadSubDepartment()
        Dim locationName As String
        drp_SubDepartment.Options.Clear()
        Dim errorObj As New Data.Common.ErrorObj
        Dim subDepartmentList As New ArrayList
        Manage.EmployeeManagement.GetSubDepartmentFromEmployee(subDepartmentList, errorObj)
        hdn_SubDepartmentIds.Value = ""
        hdn_SubDepartments.Value = ""
        If errorObj.Message <> "" Then Return

        For Each locationName In subDepartmentList
            locationName = locationName.Replace("""", "")
            drp_SubDepartment.AddOption(locationName, locationName, "")
            hdn_SubDepartmentIds.Value &= locationName & ","
            hdn_SubDepartments.Value &= locationName & ","
        Next
        If hdn_SubDepartmentIds.Value <> "" Then
            hdn_SubDepartmentIds.Value = hdn_SubDepartmentIds.Value.Remove(hdn_SubDepartmentIds.Value.LastIndexOf(","))
            hdn_SubDepartments.Value = hdn_SubDepartments.Value.Remove(hdn_SubDepartments.Value.LastIndexOf(","))
        End If
    End Sub

End Class
