Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Utilities
Imports System.Drawing
Imports eTimeTrackLiteLibrary.Data.Master

Partial Class Admin_Users2
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Per-request flag: InsertRecord and DeleteRecord set it to True when the library reports an
    ''' error and to False on success. A new page instance is created for every request, so the
    ''' value starts as False each time and only describes the operation handled in the current
    ''' request.
    ''' </summary>
    Public IsDirty As Boolean = False
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The referrer check applies to every request path that does not contain "Default". If
        ' there is no referrer, strURLReferrer stays empty and the user is logged out. Only the
        ' last path segment is kept, so a referrer ending in "/Admin/Users2.aspx" gives
        ' "Users2.aspx", which is non-empty and passes.
        If Not Request.FilePath.Contains("Default") Then
            Dim strURLReferrer As String = ""

            If Request.UrlReferrer IsNot Nothing Then
                strURLReferrer = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If

            If strURLReferrer = "" Then
                ' Response.Redirect with a single argument ends the response, so none of the code
                ' below runs after this call.
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The token stored in session must match the AuthToken cookie. A mismatch, or a missing
        ' session value or cookie, sends the user to LogOut.aspx.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            ' With no logged-in user, the script sends the parent window, not only this page, back
            ' to Default.aspx. No server-side redirect happens, so the rest of Page_Load is
            ' skipped only because it sits in the Else branch.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            ' CheckPermission runs on every request, including postbacks, before the first-load
            ' block. This keeps the column changes on the grid in place on each request, and a
            ' user who has lost ViewUsers is redirected even during a postback.
            CheckPermission()

            ' This block runs only on the first load. On postbacks, the hidden login id, the
            ' checkbox states, the grid, the company list and the permission tree are not rebuilt
            ' here.
            If Not Page.IsPostBack = True Then
                ' The current user's id is stored in a hidden field. InsertRecord compares it with
                ' the id of the record being saved so that a user cannot edit their own account.
                Hdn_LoginUserId.Value = CType(Session("LoginUser"), User).UserId
                ' The Access Invisible checkbox is shown and pre-checked only for a user who has
                ' that right. Otherwise it keeps whatever the page markup sets.
                If CType(Session("LoginUser"), User).AccessInvisible = True Then
                    chkAccessInvisible.Visible = True
                    chkAccessInvisible.Checked = True
                End If

                ' Only admins can change the IsAdmin checkbox, so a non-admin cannot grant admin
                ' rights through this form.
                If CType(Session("LoginUser"), User).IsAdmin Then
                    chkIsAdmin.Enabled = True
                Else
                    chkIsAdmin.Enabled = False
                End If

                ' The grid is filled before the company list and the permission tree. The three
                ' calls do not depend on each other's results.
                populateGrid()
                LoadCompany()
                LoadPermission()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enforces the logged-in user's rights on the user grid. ViewUsers is required to stay on the
    ''' page. Without DeleteUsers, the first column headed "Delete" loses its header and its delete
    ''' action. After that, any header still reading "Delete" or "Edit" is blanked, so no column
    ''' shows those captions.
    ''' </summary>
    Public Sub CheckPermission()
        If Not CType(Session("LoginUser"), User).PermissionNameList.Contains("ViewUsers") Then
            ' Response.Redirect ends the request, so the column changes below never run for a user
            ' without ViewUsers.
            Response.Redirect("~/UserPermissions.aspx")
        Else
            If Not CType(Session("LoginUser"), User).PermissionNameList.Contains("DeleteUsers") Then
                Dim i As Integer = 0
                ' The loop stops at the first column headed "Delete". Any later column with the
                ' same header keeps AllowDelete, although the second loop below still blanks its
                ' caption.
                While i < grid_SystemUsers.Columns.Count
                    If grid_SystemUsers.Columns(i).HeaderText = "Delete" Then
                        grid_SystemUsers.Columns(i).HeaderText = ""
                        grid_SystemUsers.Columns(i).AllowDelete = False
                        Exit While
                    End If
                    i = i + 1
                End While
            End If
            Dim ii As Integer = 0
            ' This runs for every user who reaches this point. Once the first loop has cleared the
            ' Delete header, that column no longer matches here, and only the remaining "Delete"
            ' or "Edit" captions are blanked.
            While ii < grid_SystemUsers.Columns.Count
                If grid_SystemUsers.Columns(ii).HeaderText = "Delete" Or grid_SystemUsers.Columns(ii).HeaderText = "Edit" Then
                    grid_SystemUsers.Columns(ii).HeaderText = ""
                End If
                ii = ii + 1
            End While
        End If
    End Sub

    ''' <summary>
    ''' Loads the user list from UserManagement and hands it to ParseGrid for binding. Users marked
    ''' invisible are included or left out according to the logged-in user's AccessInvisible flag.
    ''' </summary>
    Public Sub populateGrid()
        Dim objerror As New ErrorObj
        Dim objdataview As New DataView
        UserManagement.GetUsersListForWeb1(objdataview, CType(Session("LoginUser"), User).AccessInvisible, objerror)
        ' On a library error the method returns without binding, so the grid keeps whatever it
        ' already showed and no message reaches the page.
        If Not objerror.Message = "" Then
            Exit Sub
        End If
        ParseGrid(objdataview)
    End Sub

    ''' <summary>
    ''' Collapses the source view, which may hold several rows per user (one per CompanyId), into
    ''' one grid row per user. Pass one collects the distinct UserIds in the order they first
    ''' appear. Pass two filters the view to each id in turn and builds a comma-terminated list of
    ''' that user's company ids. For example, rows for user 5 with CompanyId 1, 3 and DBNull give
    ''' CompaniesIds "1,3,".
    ''' </summary>
    Sub ParseGrid(ByVal objdataview As DataView)
        Dim companiesid As String = ""
        Dim companiesList As String = ""
        Dim userDataRow As DataRow
        Dim UserDataTable As New DataTable
        UserDataTable.Columns.Add("UserId")
        UserDataTable.Columns.Add("LoginName")
        UserDataTable.Columns.Add("Role")
        UserDataTable.Columns.Add("IsAdmin")
        UserDataTable.Columns.Add("AccessI")
        UserDataTable.Columns.Add("CompaniesIds")
        UserDataTable.Columns.Add("PermissionsIds")
        UserDataTable.Columns.Add("LoginPassword")
        UserDataTable.Columns.Add("IsWebAPI")
        UserDataTable.Columns.Add("C1")

        Dim CurUserId As Integer
        Dim PreUserId As Integer
        Dim PreUserIdArr As New ArrayList
        ' When the view has no table, the id list stays empty and the grid is bound to a table
        ' with columns but no rows.
        If objdataview.Table IsNot Nothing Then
            For Each dr As DataRow In objdataview.Table.Rows
                ' CInt throws if a UserId is DBNull or not numeric, so every source row needs a
                ' usable UserId.
                CurUserId = CInt(dr("UserId"))
                If Not PreUserIdArr.Contains(CurUserId) Then
                    PreUserIdArr.Add(CurUserId)
                End If
            Next
        End If

        ' PreUserId is an Integer, so the filter text needs no quoting. For example, 5 gives
        ' "UserId=5".
        For Each PreUserId In PreUserIdArr.ToArray
            objdataview.RowFilter = "UserId=" & PreUserId

            companiesList = ""

            ' A new row is created for each matching source row, but only the row from the last
            ' iteration is added below. That row carries the full companiesList built up across
            ' all of the user's source rows. The other columns come from that last source row.
            For Each dr As DataRowView In objdataview
                If Not IsDBNull(dr("CompanyId")) Then
                    ' Only non-null CompanyIds are appended. Each one is followed by a comma, so
                    ' the string always ends with a comma when it is non-empty.
                    companiesList &= dr("CompanyId") & ","
                End If
                userDataRow = UserDataTable.NewRow
                userDataRow("UserId") = dr("UserId")
                userDataRow("LoginName") = dr("LoginName")
                userDataRow("Role") = dr("Role")
                userDataRow("IsAdmin") = dr("IsAdmin")
                userDataRow("AccessI") = dr("AccessI")
                userDataRow("CompaniesIds") = companiesList
                userDataRow("PermissionsIds") = companiesid
                userDataRow("IsWebAPI") = dr("IsWebAPI")
                userDataRow("C1") = dr("C1")
            Next
            ' Exactly one row is added per distinct UserId, after all of that user's source rows
            ' have been read.
            UserDataTable.Rows.Add(userDataRow)
        Next
        grid_SystemUsers.DataSource = UserDataTable
        grid_SystemUsers.DataBind()
    End Sub

    ''' <summary>
    ''' Fills the company list box with the companies this user may see, filtered by AccessInvisible
    ''' and the user's CompanyIdList.
    ''' </summary>
    Private Sub LoadCompany()
        Dim objerror As New ErrorObj
        Dim object_Companies As New ArrayList

        CompanyManagement.GetCompanyNamesList(object_Companies, CType(Session("LoginUser"), User).AccessInvisible, CType(Session("LoginUser"), User).CompanyIdList, objerror)
        ' The fetched list is written back to the session user before the error check. On a failed
        ' call, the session therefore holds whatever the list contained at that point, possibly
        ' nothing.
        CType(Session("LoginUser"), User).CompanyList = object_Companies
        If Not objerror.Message = "" Then
            Exit Sub
        End If

        ' Binding happens only when at least one company came back, so an empty result leaves the
        ' list box as the markup defines it. The items must expose Id and Name properties for the
        ' value and text fields.
        If object_Companies.Count > 0 Then
            lst_Companies.DataSource = object_Companies
            lst_Companies.DataValueField = "Id"
            lst_Companies.DataTextField = "Name"
            lst_Companies.DataBind()
        End If
    End Sub

    ''' <summary>
    ''' Builds the permission tree as an HTML string and places it in the TreeView control's Text.
    ''' Each node's label is a raw checkbox element whose onclick calls ob_t2c. Because the markup
    ''' is emitted as literal text, ASP.NET does not process the runat attributes inside it, and
    ''' these checkboxes are not server controls. Each checkbox carries a numeric name attribute.
    ''' </summary>
    Public Sub LoadPermission()
        TreeView.Text = ""
        Dim tree As New obout_ASPTreeView_2_NET.Tree()
        Dim Managehead As String
        ' Code for Roots of Tree View
        Managehead = "<input class='c' type='checkbox' id='chk_AllPermission' enableviewstate='true' onclick='ob_t2c(this)'>All Permissions"
        ' Top-level permission groups below are attached with "root" as their parent id. Leaf
        ' permissions are added with "Branches" as their parent id.
        tree.AddRootNode("Permissions", True, "book.gif")

        Dim TreeNode As String

        TreeNode = "<input class='c' type='checkbox' name='1'  runat='server' id='chk_Users' onclick='ob_t2c(this)'>Users"
        ' Each CRUD group follows the same pattern. A group checkbox is added under root, then
        ' four View/Add/Edit/Delete checkboxes are added under "Branches". The name values are
        ' numbered in sequence within the group (1 to 5 here).
        tree.Add("root", "Branches", TreeNode, False)

        TreeNode = "<input class='c' type='checkbox' name='2' runat='server'  id='chk_ViewUsers' onclick='ob_t2c(this)'>View Users"
        tree.Add("Branches", "ViewBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' name='3' runat='server'  id='chk_AddUsers' onclick='ob_t2c(this)'>Add Users"
        tree.Add("Branches", "EditBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' name='4' runat='server'  id='chk_EditUsers' onclick='ob_t2c(this)'>Edit Users"
        tree.Add("Branches", "DeleteBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' name='5' runat='server'  id='chk_DeleteUsers' onclick='ob_t2c(this)'>Delete Users"
        tree.Add("Branches", "ViewBranches", TreeNode)

        TreeNode = "<input class='c' type='checkbox' name='6'  runat='server'  id='chk_MasterSettings' enableviewstate='true' onclick='ob_t2c(this)'>MasterSettings"
        ' Single-permission entries with no children are added under root with the node id "r1",
        ' for example MasterSettings (name 6) and MailSettings (name 7).
        tree.Add("root", "r1", TreeNode, False)

        TreeNode = "<input class='c' type='checkbox' name='7'  runat='server'  id='chk_MailSettings' enableviewstate='true' onclick='ob_t2c(this)'>MailSettings"
        tree.Add("root", "r1", TreeNode, False)

        TreeNode = "<input class='c' type='checkbox' name='8'  runat='server'  id='chk_Companies' onclick='ob_t2c(this)'>Companies"
        tree.Add("root", "Branches", TreeNode, False)
        TreeNode = "<input class='c' type='checkbox' name='9'  runat='server'   id='chk_ViewCompanies' onclick='ob_t2c(this)'>View Companies"
        tree.Add("Branches", "ViewBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' name='10'  runat='server'   id='chk_AddCompanies' onclick='ob_t2c(this)'>AddCompanies"
        tree.Add("Branches", "EditBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' name='11'  runat='server'   id='chk_EditCompanies' onclick='ob_t2c(this)'>Edit Companies"
        tree.Add("Branches", "DeleteBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' name='12'  runat='server'   id='chk_DeleteCompanies' onclick='ob_t2c(this)'>Delete Companies"
        tree.Add("Branches", "ViewBranches", TreeNode)

        TreeNode = "<input class='c' type='checkbox' name='13'  runat='server'   id='chk_Departments' onclick='ob_t2c(this)'>Departments"
        tree.Add("root", "Branches", TreeNode, False)
        TreeNode = "<input class='c' type='checkbox' name='14'  runat='server'   id='chk_ViewDepartments' onclick='ob_t2c(this)'>View Departments"
        tree.Add("Branches", "EditBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' name='15'  runat='server'   id='chk_AddDepartments' onclick='ob_t2c(this)'>Add Departments"
        tree.Add("Branches", "DeleteBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' name='16'  runat='server'   id='chk_EditDepartments' onclick='ob_t2c(this)'>Edit Departments"
        tree.Add("Branches", "ViewBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' name='17'  runat='server'   id='chk_DeleteDepartments' onclick='ob_t2c(this)'>Delete Departments"
        tree.Add("Branches", "ViewBranches", TreeNode)

        TreeNode = "<input class='c' type='checkbox' name='18'  runat='server'    id='chk_EmpCategories' onclick='ob_t2c(this)'>Emp Categories"
        tree.Add("root", "Branches", TreeNode, False)
        TreeNode = "<input class='c' type='checkbox' name='19'  runat='server'    id='chk_ViewEmpCategories' onclick='ob_t2c(this)'>View Emp Categories"
        tree.Add("Branches", "EditBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' name='20'  runat='server'    id='chk_AddEmpCategories' onclick='ob_t2c(this)'>Add Emp Categories"
        tree.Add("Branches", "DeleteBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' name='21'  runat='server'    id='chk_EditEmpCategories' onclick='ob_t2c(this)'>Edit Emp Categories"
        tree.Add("Branches", "ViewBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' name='22'  runat='server'    id='chk_DeleteEmpCategories' onclick='ob_t2c(this)'>Delete Emp Categories"
        tree.Add("Branches", "ViewBranches", TreeNode)

        TreeNode = "<input class='c' type='checkbox' name='23'  runat='server'    id='chk_Shifts' onclick='ob_t2c(this)'>Shifts"
        tree.Add("root", "Branches", TreeNode, False)
        TreeNode = "<input class='c' type='checkbox' name='24'  runat='server'    id='chk_ViewShifts' onclick='ob_t2c(this)'>View Shifts"
        tree.Add("Branches", "EditBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' name='25'  runat='server'    id='chk_AddShifts' onclick='ob_t2c(this)'>Add Shifts"
        tree.Add("Branches", "DeleteBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' name='26'  runat='server'    id='chk_EditShifts' onclick='ob_t2c(this)'>Edit Shifts"
        tree.Add("Branches", "ViewBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' name='27'  runat='server'    id='chk_DeleteShifts' onclick='ob_t2c(this)'>Delete Shifts"
        tree.Add("Branches", "ViewBranches", TreeNode)

        TreeNode = "<input class='c' type='checkbox' name='28'  runat='server'    id='chk_ShiftCalendars' onclick='ob_t2c(this)'>Shift Calendars"
        tree.Add("root", "Branches", TreeNode, False)
        TreeNode = "<input class='c' type='checkbox' name='29'  runat='server'    id='chk_ViewShiftCalendars' onclick='ob_t2c(this)'>View Shift Calendars"
        tree.Add("Branches", "EditBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' name='30'  runat='server'    id='chk_AddShiftCalendars' onclick='ob_t2c(this)'>Add Shift Calendars"
        tree.Add("Branches", "DeleteBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' name='31'  runat='server'    id='chk_EditShiftCalendars' onclick='ob_t2c(this)'>Edit Shift Calendars"
        tree.Add("Branches", "ViewBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' name='32'  runat='server'    id='chk_DeleteShiftCalendars' onclick='ob_t2c(this)'>Delete Shift Calendars"
        tree.Add("Branches", "ViewBranches", TreeNode)

        TreeNode = "<input class='c' type='checkbox' name='33'  runat='server'    id='chk_Holidays' onclick='ob_t2c(this)'>Holidays"
        tree.Add("root", "Branches", TreeNode, False)
        TreeNode = "<input class='c' type='checkbox' name='34'  runat='server'    id='chk_ViewHolidays' onclick='ob_t2c(this)'>View Holidays"
        tree.Add("Branches", "EditBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' name='35'  runat='server'    id='chk_AddHolidays' onclick='ob_t2c(this)'>Add Holidays"
        tree.Add("Branches", "DeleteBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' name='36'  runat='server'    id='chk_EditHolidays' onclick='ob_t2c(this)'>Edit Holidays"
        tree.Add("Branches", "ViewBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' name='37'  runat='server'    id='chk_DeleteHolidays' onclick='ob_t2c(this)'>Delete Holidays"
        tree.Add("Branches", "ViewBranches", TreeNode)

        TreeNode = "<input class='c' type='checkbox' id='chk_Employees' name='38'  runat='server'    onclick='ob_t2c(this)'>Employees"
        tree.Add("root", "Branches", TreeNode, False)
        TreeNode = "<input class='c' type='checkbox' id='chk_ViewEmployees' name='39'  runat='server'    onclick='ob_t2c(this)'>View Employees"
        tree.Add("Branches", "EditBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' id='chk_AddHolidays' name='40'  runat='server'    onclick='ob_t2c(this)'>Add Employees"
        tree.Add("Branches", "DeleteBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' id='chk_EditEmployees' name='41'  runat='server'    onclick='ob_t2c(this)'>Edit Employees"
        tree.Add("Branches", "ViewBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' id='chk_DeleteEmployees' name='42'  runat='server'    onclick='ob_t2c(this)'>Delete Employees"
        tree.Add("Branches", "ViewBranches", TreeNode)

        TreeNode = "<input class='c' type='checkbox' id='chk_LeaveTypes' name='43'  runat='server'    onclick='ob_t2c(this)'>Leave Types"
        tree.Add("root", "Branches", TreeNode, False)
        TreeNode = "<input class='c' type='checkbox' id='chk_ViewLeaveTypes' name='44'  runat='server'    onclick='ob_t2c(this)'>View Leave Types"
        tree.Add("Branches", "EditBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' id='chk_AddLeaveTypes' name='45'  runat='server'    onclick='ob_t2c(this)'>Add Leave Types"
        tree.Add("Branches", "DeleteBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' id='chk_EditLeaveTypes' name='46'  runat='server'    onclick='ob_t2c(this)'>Edit Leave Types"
        tree.Add("Branches", "ViewBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' id='chk_DeleteLeaveTypes' name='47'  runat='server'    onclick='ob_t2c(this)'>Delete Leave Types"
        tree.Add("Branches", "ViewBranches", TreeNode)

        TreeNode = "<input class='c' type='checkbox' id='chk_DepartmentShifts' name='48'  runat='server'    onclick='ob_t2c(this)'>Department Shifts"
        tree.Add("root", "Branches", TreeNode, False)
        TreeNode = "<input class='c' type='checkbox' id='chk_ViewDepartmentShifts' name='49'  runat='server'    onclick='ob_t2c(this)'>View Department Shifts"
        tree.Add("Branches", "EditBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' id='chk_AddDepartmentShifts' name='50'  runat='server'    onclick='ob_t2c(this)'>Add Department Shifts"
        tree.Add("Branches", "DeleteBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' id='chk_EditDepartmentShifts' name='51'  runat='server'    onclick='ob_t2c(this)'>Edit Department Shifts"
        tree.Add("Branches", "ViewBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' id='chk_DeleteDepartmentShifts' name='52'  runat='server'    onclick='ob_t2c(this)'>Delete Department Shifts"
        tree.Add("Branches", "ViewBranches", TreeNode)


        TreeNode = "<input class='c' type='checkbox' id='chk_EmployeeShifts' name='53'  runat='server'    onclick='ob_t2c(this)'>Employee Shifts"
        tree.Add("root", "Branches", TreeNode, False)
        TreeNode = "<input class='c' type='checkbox' id='chk_ViewEmployeeShifts' name='54'  runat='server'    onclick='ob_t2c(this)'>View Employee Shifts"
        tree.Add("Branches", "EditBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' id='chk_AddEmployeeShifts' name='55'  runat='server'    onclick='ob_t2c(this)'>Add Employee Shifts"
        tree.Add("Branches", "DeleteBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' id='chk_EditEmployeeShifts' name='56'  runat='server'    onclick='ob_t2c(this)'>Edit Employee Shifts"
        tree.Add("Branches", "ViewBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' id='chk_DeleteEmployeeShifts' name='57'  runat='server'    onclick='ob_t2c(this)'>Delete Employee Shifts"
        tree.Add("Branches", "ViewBranches", TreeNode)

        TreeNode = "<input class='c' type='checkbox' id='chk_LeaveEntries' name='58'  runat='server'    onclick='ob_t2c(this)'>Leave Entries"
        tree.Add("root", "Branches", TreeNode, False)
        TreeNode = "<input class='c' type='checkbox' id='chk_ViewLeaveEntries' name='59'  runat='server'    onclick='ob_t2c(this)'>View Leave Entries"
        tree.Add("Branches", "EditBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' id='chk_AddLeaveEntries' name='60'  runat='server'    onclick='ob_t2c(this)'>Add Leave Entries"
        tree.Add("Branches", "DeleteBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' id='chk_EditLeaveEntries' name='61'  runat='server'    onclick='ob_t2c(this)'>Edit Leave Entries"
        tree.Add("Branches", "ViewBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' id='chk_DeleteLeaveEntries' name='62'  runat='server'    onclick='ob_t2c(this)'>Delete Leave Entries"
        tree.Add("Branches", "ViewBranches", TreeNode)

        TreeNode = "<input class='c' type='checkbox' id='chk_OutDoorEntries' name='63'  runat='server'    onclick='ob_t2c(this)'>Out Door Entries"
        tree.Add("root", "Branches", TreeNode, False)
        TreeNode = "<input class='c' type='checkbox' id='chk_ViewOutDoorEntries' name='64'  runat='server'    onclick='ob_t2c(this)'>View Out Door Entries"
        tree.Add("Branches", "EditBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' id='chk_AddOutDoorEntries' name='65'  runat='server'    onclick='ob_t2c(this)'>Add Out Door Entries"
        tree.Add("Branches", "DeleteBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' id='chk_EditOutDoorEntries' name='66'  runat='server'    onclick='ob_t2c(this)'>Edit Out Door Entries"
        tree.Add("Branches", "ViewBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' id='chk_DeleteOutDoorEntries' name='67'  runat='server'    onclick='ob_t2c(this)'>Delete Out Door Entries"
        tree.Add("Branches", "ViewBranches", TreeNode)

        TreeNode = "<input class='c' type='checkbox' id='chk_LogRecords' name='68'  runat='server'    onclick='ob_t2c(this)'>Log Records"
        tree.Add("root", "Branches", TreeNode, False)
        TreeNode = "<input class='c' type='checkbox' id='chk_ViewLogRecords' name='69'  runat='server'    onclick='ob_t2c(this)'>View Log Records"
        tree.Add("Branches", "EditBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' id='chk_AddLogRecords' name='70'  runat='server'    onclick='ob_t2c(this)'>Add Log Records"
        tree.Add("Branches", "DeleteBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' id='chk_EditLogRecords' name='71'  runat='server'    onclick='ob_t2c(this)'>Edit Log Records"
        tree.Add("Branches", "ViewBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' id='chk_DeleteLogRecords' name='72'  runat='server'    onclick='ob_t2c(this)'>Delete Log Records"
        tree.Add("Branches", "ViewBranches", TreeNode)

        ' Name values in this part of the tree are not sequential. For example, Manage Work Code
        ' uses 85 and is placed before OT Register (73) and Attendance Logs (75), so the order on
        ' screen does not follow the numbers.
        TreeNode = "<input class='c' type='checkbox' id='chk_ManageWorkCode' name='85'  runat='server'    onclick='ob_t2c(this)'>Manage Work Code"
        tree.Add("root", "r1", TreeNode, False)

        TreeNode = "<input class='c' type='checkbox' id='chk_OTRegister' name='73'  runat='server'    onclick='ob_t2c(this)'>OT Register"
        tree.Add("root", "r1", TreeNode, False)
        TreeNode = "<input class='c' type='checkbox' id='chk_AttendanceLogs' name='75'  runat='server'    onclick='ob_t2c(this)'>Attendance Logs"
        tree.Add("root", "r1", TreeNode, False)


        TreeNode = "<input class='c' type='checkbox' id='chk_DeviceManagement' name='76'  runat='server'    onclick='ob_t2c(this)'>Device Management"
        tree.Add("root", "r1", TreeNode, False)

        TreeNode = "<input class='c' type='checkbox' id='chk_FTPUploadSettings' name='93'  runat='server'    onclick='ob_t2c(this)'>FTP Upload Settings"
        ' Unlike the neighbouring single entries, this Add call passes only three arguments. The
        ' node therefore uses the library's default for the fourth argument.
        tree.Add("root", "r1", TreeNode)

        TreeNode = "<input class='c' type='checkbox' id='chk_ImportEmployees' name='77'  runat='server'    onclick='ob_t2c(this)'>Import Employees"
        tree.Add("root", "r1", TreeNode, False)
        TreeNode = "<input class='c' type='checkbox' id='chk_ExportEmployees' name='78'  runat='server'    onclick='ob_t2c(this)'>Export Employees"
        tree.Add("root", "r1", TreeNode, False)
        TreeNode = "<input class='c' type='checkbox' id='chk_BackUpDatabase' name='79'  runat='server'    onclick='ob_t2c(this)'>BackUp Database"
        tree.Add("root", "r1", TreeNode, False)
        TreeNode = "<input class='c' type='checkbox' id='chk_BackupRestoreOldLogs' name='80'  runat='server'    onclick='ob_t2c(this)'>Backup Restore OldLogs"
        tree.Add("root", "r1", TreeNode, False)
        TreeNode = "<input class='c' type='checkbox' id='chk_AttendanceRegister' name='81'  runat='server'    onclick='ob_t2c(this)'>Attendance Register"
        tree.Add("root", "r1", TreeNode, False)

        TreeNode = "<input class='c' type='checkbox' id='chk_GenerateReports' name='82'  runat='server'    onclick='ob_t2c(this)'>Generate Reports"
        tree.Add("root", "r1", TreeNode, False)
        TreeNode = "<input class='c' type='checkbox' id='chk_OnlineDownloader' name='83'  runat='server'    onclick='ob_t2c(this)'>Online Downloader"
        tree.Add("root", "r1", TreeNode, False)

        TreeNode = "<input class='c' type='checkbox' id='chk_OnlineDownloader' name='87'  runat='server'    onclick='ob_t2c(this)'>PayrollManagement"
        tree.Add("root", "r1", TreeNode, False)

        TreeNode = "<input class='c' type='checkbox' name='88'  runat='server'  id='chk_AboutUs' enableviewstate='true' onclick='ob_t2c(this)'>AboutUs"
        tree.Add("root", "r1", TreeNode, False)

        TreeNode = "<input class='c' type='checkbox' name='94'  runat='server'  id='chk_AboutUs' enableviewstate='true' onclick='ob_t2c(this)'>AuditLogs"
        tree.Add("root", "r1", TreeNode, False)

        'Geofences
        TreeNode = "<input class='c' type='checkbox' name='95'  runat='server'   id='chk_Geofences' onclick='ob_t2c(this)'>Geofences"
        tree.Add("root", "Branches", TreeNode, False)
        TreeNode = "<input class='c' type='checkbox' name='96'  runat='server'   id='chk_ViewGeofences' onclick='ob_t2c(this)'>View Geofences"
        tree.Add("Branches", "EditBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' name='97'  runat='server'   id='chk_AddGeofences' onclick='ob_t2c(this)'>Add Geofences"
        tree.Add("Branches", "DeleteBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' name='98'  runat='server'   id='chk_EditGeofences' onclick='ob_t2c(this)'>Edit Geofences"
        tree.Add("Branches", "ViewBranches", TreeNode)
        TreeNode = "<input class='c' type='checkbox' name='99'  runat='server'   id='chk_DeleteGeofences' onclick='ob_t2c(this)'>Delete Geofences"
        tree.Add("Branches", "ViewBranches", TreeNode)

        TreeNode = "<input class='c' type='checkbox' id='chk_ImportEmployeeBioPhotos' name='100'  runat='server'    onclick='ob_t2c(this)'>Import Employees Bio Photo"
        tree.Add("root", "r1", TreeNode, False)

        ' The icon, script and style folders are relative paths, resolved from this page's URL by
        ' the browser.
        tree.FolderIcons = "../styles/tree2/icons"
        tree.FolderScript = "../styles/tree2/script"
        tree.FolderStyle = "../styles/tree2/style/Classic"

        ' Selection highlighting is turned off, so clicking a label does not select the node;
        ' permissions are chosen through the checkboxes.
        tree.SelectedEnable = False
        tree.ShowIcons = True
        tree.Width = "230px"
        tree.Height = "195px"

        ' The whole tree is rendered to a string once here. Nothing else in this class reads the
        ' resulting checkbox states directly.
        TreeView.Text = tree.HTML()
    End Sub

    ''' <summary>
    ''' Grid save handler for both adding and editing. Hdn_UserId is 0 for a new user and holds the
    ''' user's id for an edit. Permission, self-edit and password checks run first, then the company
    ''' visibility check, then the email checks, then the library call. The outcome message, success
    ''' or failure, is always returned to the grid in e.Record("Error").
    ''' </summary>
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim objAuditLog As New AuditLogs With {.AuditLogType = "AdminAuditLogs"}
        Dim objerror As New ErrorObj
        Dim currUser As New User
        Dim Companies() As String
        Dim Permissions() As String
        ' CInt throws when the hidden field is empty or not numeric, so the client must always
        ' send a number, with 0 for a new user.
        currUser.UserId = CInt(Hdn_UserId.Value)
        ' A new user (id 0) requires AddUsers, and an existing user requires EditUsers. Either
        ' failure returns before anything is validated or written.
        If currUser.UserId = 0 AndAlso Not CType(Session("LoginUser"), User).PermissionNameList.Contains("AddUsers") Then
            e.Record("Error") = "You don't have permission to add users."
            Exit Sub
        ElseIf currUser.UserId <> 0 AndAlso Not CType(Session("LoginUser"), User).PermissionNameList.Contains("EditUsers") Then
            e.Record("Error") = "You don't have permission to edit users."
            Exit Sub
        End If
        ' The string from the hidden field is compared with the integer id by VB's implicit
        ' conversion. For example, "7" equals 7 and blocks the save. A new user's id of 0 passes
        ' unless the hidden login id is also 0.
        If Hdn_LoginUserId.Value = currUser.UserId Then
            e.Record("Error") = "You can't edit yourself."
            Exit Sub
        End If
        Dim strPasswordError As String = ""
        ' Strength validation runs only when a password was entered. A blank password is allowed
        ' and, on an update, leads to UpdateUserWithoutPassword below.
        If txt_Password.Text <> "" Then
            CommonFunctions.ValidateStrongPassword(txt_Password.Text, strPasswordError)
        End If
        If strPasswordError <> "" Then
            e.Record("Error") = strPasswordError
            Exit Sub
        End If
        Dim flag As Integer = 0
        Dim CompanyList As New ArrayList
        Dim item As String = Hdn_CompaniesId.Value.ToString
        Companies = item.Split(CType(",", Char))
        Dim permissionItem As String = Hdn_PermissionsId.Value.ToString
        Permissions = permissionItem.Split(CType(",", Char))
        ' Split on commas yields empty entries for a trailing comma. For example, "1,3," gives
        ' "1", "3", "". The empty entries are skipped.
        For Each itm As String In Companies
            If Not itm = "" Then
                ' Visibility is checked per company only when the user being saved lacks Access
                ' Invisible. The first invisible company rejects the whole save, and no list is
                ' kept.
                If chkAccessInvisible.Checked <> True Then
                    ' CType to Integer throws if a company token is not numeric.
                    Dim IsCompanyVisible As Boolean = CompanyManagement.CheckCompanyIsVisibleOrNot(CType(itm, Integer), objerror)
                    If IsCompanyVisible = False Then
                        e.Record("Error") = "You can't give permission Of Invisible Companies to user until user have permission to Access Invisible Items"
                        Exit Sub
                    End If
                End If
                CompanyList.Add(itm)
            End If
        Next
        Dim PermissionList As New ArrayList
        ' Permission ids are taken from the hidden field's comma list, with empty tokens dropped
        ' in the same way as companies.
        For Each itm As String In Hdn_PermissionsId.Value.Split(CType(",", Char))
            If Not itm = "" Then
                PermissionList.Add(itm)
            End If
        Next
        ' Apostrophes are removed anywhere in the login, and then the ends are trimmed. For
        ' example, " o'neil " becomes "oneil".
        currUser.Login = Trim(txt_Login.Text.Replace("'", ""))
        ' No hash is read back from the form; an update without a new password keeps the stored one.
        currUser.Password = ""
        If Not Trim(txt_Password.Text) = "" Then
            ' Only the trimmed password is hashed. The plain text is never assigned to the user
            ' object.
            currUser.Password = EncryptPassword.getEncryptedPassword(Trim(txt_Password.Text))
        End If

        currUser.RoleName = Trim(txt_RoleName.Text)
        currUser.C1Email = txt_Email.Text
        currUser.IsAdmin = chkIsAdmin.Checked
        currUser.AccessInvisible = chkAccessInvisible.Checked
        currUser.CompanyList = CompanyList
        currUser.PermissionList = PermissionList
        currUser.ISWebAPI = chkIsWebAPI.Checked
        Dim Result As String = ""
        If currUser.UserId = 0 Then
            ' For a new user, the email is checked only when one is given: first that it is not
            ' already used, then that its format is valid. The password box is cleared on either
            ' failure.
            If Not txt_Email.Text = "" Then
                ' An empty first argument means no existing user is excluded, so any other account
                ' with this email causes a non-empty result.
                Result = UserManagement.CheckExistingEmailId("", txt_Email.Text)
                If Not Result = "" Then
                    e.Record("Error") = Result
                    txt_Password.Text = ""
                    Exit Sub
                End If
                If Not CommonFunctions.IsValidEMailAddress(txt_Email.Text) Then
                    e.Record("Error") = "Please enter Valid eMail Address."
                    txt_Password.Text = ""
                    Exit Sub
                End If
            End If
            ' The audit entry is prepared before AddUser runs and saved afterwards with Success or
            ' Failure. This gives one entry per attempt. The recorded time is taken before the
            ' add.
            objAuditLog.UserName = CType(Session("LoginUser"), User).Login
            objAuditLog.OperationType = "Add User " & currUser.Login
            GenerateAuditLog(objAuditLog)
            UserManagement.AddUser(currUser, objerror)
            If Not objerror.Message = "" Then
                objAuditLog.Description = "Failure."
                AuditLogManagement.AddAuditLogDetails(objAuditLog)
                e.Record("Error") = objerror.Message
                IsDirty = True
                Exit Sub
            End If
            objAuditLog.Description = "Success."
            AuditLogManagement.AddAuditLogDetails(objAuditLog)
            ' The label turns blue only on a successful add. The update branch does not change its
            ' color.
            Lbl_InvalidError.ForeColor = Color.Blue
            e.Record("Error") = "User Added Successfully."
            IsDirty = False
        Else
            If Not txt_Email.Text = "" Then
                ' Passing the user's own id lets the existing address stay on the same account
                ' while blocking it on any other. Only this uniqueness check runs in the update
                ' branch.
                Result = UserManagement.CheckExistingEmailId(currUser.UserId.ToString, txt_Email.Text)
                If Not Result = "" Then
                    e.Record("Error") = Result
                    txt_Password.Text = ""
                    Exit Sub
                End If
            End If
            ' A non-empty password field routes to UpdateUser with the new hash. Otherwise
            ' UpdateUserWithoutPassword is used, which the note above relies on to keep the stored
            ' password. The acting session user is passed to both calls.
            If txt_Password.Text <> "" Then
                UserManagement.UpdateUser(currUser, CType(Session("LoginUser"), User), objerror)
            Else
                UserManagement.UpdateUserWithoutPassword(currUser, CType(Session("LoginUser"), User), objerror)
            End If
            ' Here the audit fields are filled after the update call, so the logged time and URL
            ' reflect the moment after the update, unlike the add branch.
            objAuditLog.OperationType = "Update User " & currUser.Login
            objAuditLog.UserName = CType(Session("LoginUser"), User).Login
            GenerateAuditLog(objAuditLog)
            If Not objerror.Message = "" Then
                objAuditLog.Description = "Failure."
                AuditLogManagement.AddAuditLogDetails(objAuditLog)
                e.Record("Error") = objerror.Message
                IsDirty = True
                Exit Sub
            End If
            objAuditLog.Description = "Success."
            AuditLogManagement.AddAuditLogDetails(objAuditLog)
            e.Record("Error") = "User Updated Successfully. "
            IsDirty = False
        End If
    End Sub

    ''' <summary>
    ''' Grid delete handler. It requires DeleteUsers, refuses to delete the logged-in user, calls
    ''' the library, and records an audit entry for both outcomes. The user name in the log comes
    ''' from Hdn_UserName, not from the database.
    ''' </summary>
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim objAuditLog As New AuditLogs With {.AuditLogType = "AdminAuditLogs"}
        Dim objerror As New ErrorObj
        ' CInt throws on an empty or non-numeric hidden value, and this happens before the
        ' permission check runs.
        Dim UserId As Integer = CInt(Hdn_UserId.Value)
        If Not CType(Session("LoginUser"), User).PermissionNameList.Contains("DeleteUsers") Then
            e.Record("Error") = "You don't have permission to delete users."
            Exit Sub
        End If
        ' The expression is read as (session id = UserId) = True, so it is a plain equality test.
        ' Unlike InsertRecord, the id is taken from the session rather than from Hdn_LoginUserId.
        If CType(Session("LoginUser"), User).UserId = UserId = True Then
            e.Record("Error") = "You can't Delete yourself."
            Exit Sub
        End If

        UserManagement.DeleteUser(UserId, objerror)
        If Not objerror.Message = "" Then
            objAuditLog.UserName = CType(Session("LoginUser"), User).Login
            objAuditLog.OperationType = "Delete User " & Hdn_UserName.Value
            objAuditLog.Description = "Failure."
            ' On both paths the audit entry is filled and saved only after DeleteUser has
            ' returned, so the logged time follows the delete attempt.
            GenerateAuditLog(objAuditLog)
            AuditLogManagement.AddAuditLogDetails(objAuditLog)
            e.Record("Error") = objerror.Message
            IsDirty = True
            Exit Sub
        End If
        objAuditLog.UserName = CType(Session("LoginUser"), User).Login
        objAuditLog.OperationType = "Delete User " & Hdn_UserName.Value
        objAuditLog.Description = "Success."
        GenerateAuditLog(objAuditLog)
        AuditLogManagement.AddAuditLogDetails(objAuditLog)
        e.Record("Error") = "User Deleted Successfully. "
        IsDirty = False
    End Sub

    ''' <summary>
    ''' Wraps Msg in an alert script and registers it as a startup script under the key "regJSval".
    ''' Registering a startup script under a key that is already registered does nothing, so only
    ''' the first message in a request is shown. Msg is inserted between single quotes as it stands.
    ''' </summary>
    Sub ShowMessage(ByVal Msg)
        Dim SB As String
        SB = "<script language=JavaScript> alert('" & Msg & "'); <" & "/script>"
        Page.RegisterStartupScript("regJSval", SB)
    End Sub

    ''' <summary>
    ''' Event handler that reloads the grid from the database through populateGrid, for example
    ''' after a save or delete.
    ''' </summary>
    Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        populateGrid()
    End Sub

    ''' <summary>
    ''' Fills the request-related audit fields: client IP, the server's local time formatted as
    ''' year-month-day with a 24-hour clock (2:05:09 PM becomes "14:05:09"), and the full request
    ''' URL. Callers set UserName, OperationType and Description themselves and save the entry with
    ''' AddAuditLogDetails.
    ''' </summary>
    Private Sub GenerateAuditLog(ByRef objAuditLog As AuditLogs)
        Dim ipadd As String = CommonFunctions.GetIpAddress()

        objAuditLog.IPAddress = ipadd
        objAuditLog.LogDateTime = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
        objAuditLog.URLDetail = Request.Url.AbsoluteUri.ToString

    End Sub

End Class
