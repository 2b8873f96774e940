Imports obout_ASPTreeView_2_NET
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Manage
Imports System.Web
Imports System.Web.UI

Partial Class Manage_EditUserPermissions
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Public flag that only btnSave_Click changes: True after a failed update, False after a
    ''' successful one. A new page instance is created for each request, so it starts as False on
    ''' every load and postback.
    ''' </summary>
    Public IsDirty As Boolean = False
    ''' <summary>
    ''' Runs three gates in order: a referrer check, an auth-token check and a logged-in-user check.
    ''' Only then, on the first GET, does it fill the form. Response.Redirect(string) ends the
    ''' response, so a failed gate stops the rest of the method from running.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Any path that does not contain "Default" must arrive from another page. A direct visit
        ' with no referrer is sent to the logout page.
        If Not (Request.FilePath.Contains("Default")) Then
            Dim myurl As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                myurl = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If myurl = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If

        End If

        ' Both the session token and the cookie must be present and hold exactly the same string.
        ' A missing value on either side, or any mismatch, leads to logout.
        If (Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing) Then
            If Not (Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value)) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")

        End If
        If Session("LoginUser") Is Nothing Then
            ' With no logged-in user in the session, a script moves the parent window, not this
            ' page, to the start page. This lets the redirect work when the page is shown inside a
            ' frame.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            ' The form is filled only on the first request. On postbacks the controls keep the
            ' values the user edited, and btnSave_Click reads them as they are.
            If Not Page.IsPostBack Then
                Hdn_EditLoginUserId.Value = CType(Session("LoginUser"), Data.Admin.User).UserId
                ' Only a logged-in user who can access invisible items sees this checkbox. For
                ' such a user it starts checked, and getUserPermissions may change that later.
                If CType(Session("LoginUser"), Data.Admin.User).AccessInvisible = True Then
                    chkEditAccessInvisible.Visible = True
                    chkEditAccessInvisible.Checked = True

                End If

                ' Only an admin can change the edited user's admin flag. For anyone else the
                ' checkbox is shown disabled.
                If CType(Session("LoginUser"), Data.Admin.User).IsAdmin = True Then
                    chkEditIsAdmin.Enabled = True
                Else
                    chkEditIsAdmin.Enabled = False
                End If

                ' The edited user's id and comma-separated company ids come from the query string.
                ' Appending "" turns a missing parameter into an empty string instead of Nothing.
                Hdn_EditUserId.Value = Request.QueryString("Id") & ""
                Hdn_EditCompaniesId.Value = Request.QueryString("CompanyIds") & ""
                ' The order matters. The company list must be bound before CheckUserCompanies can
                ' select items in it. The permission tree must be rendered before
                ' getUserPermissions registers the script that ticks its boxes.
                LoadCompany()
                LoadPermission()
                CheckUserCompanies()
                getUserPermissions()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Marks each bound company whose Value equals one of the ids in Hdn_EditCompaniesId. For
    ''' "1,3", the items with values "1" and "3" become selected. An empty field splits into a
    ''' single "" and selects nothing unless an item has an empty value. Repeated ids just select
    ''' the same item again.
    ''' </summary>
    Private Sub CheckUserCompanies()
        Dim CompanyIds As String = Hdn_EditCompaniesId.Value
        Dim CompagList() As String = CompanyIds.Split(New Char() {","c})
        Dim Comp As String
        Dim i As Integer
        For Each Comp In CompagList
            For i = 0 To lst_EditCompanies.Items.Count - 1
                If Comp = lst_EditCompanies.Items(i).Value Then
                    lst_EditCompanies.Items(i).Selected = True
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Loads the edited user's details and permission ids into the form. It is called on the first
    ''' load and again after a successful save.
    ''' </summary>
    Private Sub getUserPermissions()
        ' Clearing the field first stops a second call from appending the same ids again.
        Hdn_EditPermissionsId.Value = ""
        Dim obj As Data.Common.ErrorObj = New Data.Common.ErrorObj()
        Dim permutable As DataView = New DataView()

        UserManagement.GetUsersPermissionsForWeb(permutable, obj, Hdn_EditUserId.Value)
        Dim dr As DataRow
        If obj.Message <> "" Then
            Label1.Text = obj.Message

        Else
            ' Every row repeats the user's own columns beside a single PermissionId. The text
            ' boxes and checkboxes therefore end up holding the values of the last row. With no
            ' rows nothing is overwritten and the permission field stays empty.
            For Each dr In permutable.Table.Rows
                txt_EditLogin.Text = dr("LoginName").ToString()
                ' The password box is always left blank. btnSave_Click treats a blank box as "keep
                ' the current password".
                txt_EditPassword.Text = ""
                ' The stored password is kept in session under a key that includes the user id. If
                ' the user is saved without typing a new password, btnSave_Click copies this value
                ' back into User.Password.
                Session("EditLoginPassword_" & Hdn_EditUserId.Value) = dr("LoginPassword").ToString()
                txt_EditRoleName.Text = dr("Role").ToString()
                txt_Email.Text = dr("C1").ToString()
                ' These flag columns use "-1" for true. Any other value, including "0", clears the
                ' checkbox.
                If (dr("AccessI") = "-1") Then
                    chkEditAccessInvisible.Checked = True

                Else
                    chkEditAccessInvisible.Checked = False
                End If

                ' Permission ids are gathered only from rows that are not admin. An admin user's
                ' rows leave the permission field empty.
                If (dr("IsAdmin") = "-1") Then
                    chkEditIsAdmin.Checked = True


                Else
                    ' Each id is added with a comma in front. For non-admin rows with PermissionId
                    ' 2 and 3 the field reads ",2,3", and TrimStart below turns that into "2,3".
                    Hdn_EditPermissionsId.Value = Hdn_EditPermissionsId.Value + "," & dr("PermissionId")
                    chkEditIsAdmin.Checked = False
                End If

                If (dr("IsWebAPI") = "-1") Then
                    chkIsWebAPI.Checked = True
                Else
                    chkIsWebAPI.Checked = False
                End If
            Next
            Me.Hdn_EditPermissionsId.Value = Hdn_EditPermissionsId.Value.TrimStart(",")

            ' Asks the browser to run the client function SelectPermissions() after the page
            ' loads. The tree's checkboxes exist only in the browser, so they are ticked there
            ' rather than on the server.
            Me.Page.ClientScript.RegisterStartupScript(Me.GetType, "alert", "SelectPermissions();", True)
        End If
    End Sub
    ''' <summary>
    ''' Fetches the companies the logged-in user may see, using that user's invisible-access flag
    ''' and company id list, and binds them to the list box.
    ''' </summary>
    Private Sub LoadCompany()

        Dim obj As Data.Common.ErrorObj = New Data.Common.ErrorObj()
        Dim listofCompany As ArrayList = New ArrayList()

        Manage.CompanyManagement.GetCompanyNamesList(listofCompany, CType(Session("LoginUser"), Data.Admin.User).AccessInvisible, CType(Session("LoginUser"), Data.Admin.User).CompanyIdList, obj)
        ' The fetched list replaces CompanyList on the session's user object. This happens before
        ' the error check, so it also runs when the call reports an error.
        CType(Session("LoginUser"), Data.Admin.User).CompanyList = listofCompany

        If obj.Message <> "" Then
            Label1.Text = obj.Message

        Else

            ' Binding needs each list entry to have Id and Name members. An empty result leaves
            ' the list box unbound and without items, so CheckUserCompanies has nothing to select.
            If listofCompany.Count > 0 Then
                lst_EditCompanies.DataSource = listofCompany
                lst_EditCompanies.DataValueField = "Id"
                lst_EditCompanies.DataTextField = "Name"
                lst_EditCompanies.DataBind()


            End If
        End If
    End Sub


    ''' <summary>
    ''' Builds the permission tree as an HTML string and writes it into EditTreeview. Each node's
    ''' text is a raw checkbox whose onclick calls the client function ob_t2c. The server never
    ''' reads these checkboxes back. btnSave_Click takes permissions only from
    ''' Hdn_EditPermissionsId, so client script must copy the ticked boxes into that field.
    ''' </summary>
    Sub LoadPermission()


        EditTreeview.Text = ""
        Dim EditPermTreeview As obout_ASPTreeView_2_NET.Tree = New obout_ASPTreeView_2_NET.Tree()
        ' This "All Permissions" checkbox markup is overwritten further down before it is used, so
        ' it never reaches the tree.
        Dim html As String = "<input class='c' type='checkbox' id='chk_AllPermission' enableviewstate='true' onclick='ob_t2c(this)'>All Permissions"


        ' The root node is added first. Every group header below is added under "root".
        EditPermTreeview.AddRootNode("Permissions", True, "book.gif")

        ' Each group follows the same pattern. A header checkbox is added under "root" with node
        ' id "Branches", and then four checkboxes are added under "Branches": view, add, edit and
        ' delete. Each checkbox's name attribute carries a number.
        html = "<input class='c' type='checkbox' name='1'  runat='server' id='chk_Users' onclick='ob_t2c(this)'>Users"
        EditPermTreeview.Add("root", "Branches", html, False)

        html = "<input class='c' type='checkbox' name='2' runat='server'  id='chk_ViewUsers' onclick='ob_t2c(this)'>View Users"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' name='3' runat='server'  id='chk_AddUsers' onclick='ob_t2c(this)'>Add Users"
        EditPermTreeview.Add("Branches", "EditBranches", html)

        html = "<input class='c' type='checkbox' name='4' runat='server'  id='chk_EditUsers' onclick='ob_t2c(this)'>Edit Users"
        EditPermTreeview.Add("Branches", "DeleteBranches", html)

        html = "<input class='c' type='checkbox' name='5' runat='server'  id='chk_DeleteUsers' onclick='ob_t2c(this)'>Delete Users"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        ' Single-item entries are added under "root" with node id "r1" and have no children.
        html = "<input class='c' type='checkbox' name='6'  runat='server'  id='chk_MasterSettings' enableviewstate='true' onclick='ob_t2c(this)'>MasterSettings"
        EditPermTreeview.Add("root", "r1", html, False)


        html = "<input class='c' type='checkbox' name='7'  runat='server'  id='chk_MailSettings' enableviewstate='true' onclick='ob_t2c(this)'>MailSettings"
        EditPermTreeview.Add("root", "r1", html, False)

        html = "<input class='c' type='checkbox' name='8'  runat='server'  id='chk_Companies' onclick='ob_t2c(this)'>Companies"
        EditPermTreeview.Add("root", "Branches", html, False)

        html = "<input class='c' type='checkbox' name='9'  runat='server'   id='chk_ViewCompanies' onclick='ob_t2c(this)'>View Companies"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' name='10'  runat='server'   id='chk_AddCompanies' onclick='ob_t2c(this)'>AddCompanies"
        EditPermTreeview.Add("Branches", "EditBranches", html)

        html = "<input class='c' type='checkbox' name='11'  runat='server'   id='chk_EditCompanies' onclick='ob_t2c(this)'>Edit Companies"
        EditPermTreeview.Add("Branches", "DeleteBranches", html)

        html = "<input class='c' type='checkbox' name='12'  runat='server'   id='chk_DeleteCompanies' onclick='ob_t2c(this)'>Delete Companies"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' name='13'  runat='server'   id='chk_Departments' onclick='ob_t2c(this)'>Departments"
        EditPermTreeview.Add("root", "Branches", html, False)

        html = "<input class='c' type='checkbox' name='14'  runat='server'   id='chk_ViewDepartments' onclick='ob_t2c(this)'>View Departments"
        EditPermTreeview.Add("Branches", "EditBranches", html)

        html = "<input class='c' type='checkbox' name='15'  runat='server'   id='chk_AddDepartments' onclick='ob_t2c(this)'>Add Departments"
        EditPermTreeview.Add("Branches", "DeleteBranches", html)

        html = "<input class='c' type='checkbox' name='16'  runat='server'   id='chk_EditDepartments' onclick='ob_t2c(this)'>Edit Departments"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' name='17'  runat='server'   id='chk_DeleteDepartments' onclick='ob_t2c(this)'>Delete Departments"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' name='18'  runat='server'    id='chk_EmpCategories' onclick='ob_t2c(this)'>Emp Categories"
        EditPermTreeview.Add("root", "Branches", html, False)

        html = "<input class='c' type='checkbox' name='19'  runat='server'    id='chk_ViewEmpCategories' onclick='ob_t2c(this)'>View Emp Categories"
        EditPermTreeview.Add("Branches", "EditBranches", html)

        html = "<input class='c' type='checkbox' name='20'  runat='server'    id='chk_AddEmpCategories' onclick='ob_t2c(this)'>Add Emp Categories"
        EditPermTreeview.Add("Branches", "DeleteBranches", html)

        html = "<input class='c' type='checkbox' name='21'  runat='server'    id='chk_EditEmpCategories' onclick='ob_t2c(this)'>Edit Emp Categories"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' name='22'  runat='server'    id='chk_DeleteEmpCategories' onclick='ob_t2c(this)'>Delete Emp Categories"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' name='23'  runat='server'    id='chk_Shifts' onclick='ob_t2c(this)'>Shifts"
        EditPermTreeview.Add("root", "Branches", html, False)

        html = "<input class='c' type='checkbox' name='24'  runat='server'    id='chk_ViewShifts' onclick='ob_t2c(this)'>View Shifts"
        EditPermTreeview.Add("Branches", "EditBranches", html)

        html = "<input class='c' type='checkbox' name='25'  runat='server'    id='chk_AddShifts' onclick='ob_t2c(this)'>Add Shifts"
        EditPermTreeview.Add("Branches", "DeleteBranches", html)

        html = "<input class='c' type='checkbox' name='26'  runat='server'    id='chk_EditShifts' onclick='ob_t2c(this)'>Edit Shifts"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' name='27'  runat='server'    id='chk_DeleteShifts' onclick='ob_t2c(this)'>Delete Shifts"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' name='28'  runat='server'    id='chk_ShiftCalendars' onclick='ob_t2c(this)'>Shift Calendars"
        EditPermTreeview.Add("root", "Branches", html, False)

        html = "<input class='c' type='checkbox' name='29'  runat='server'    id='chk_ViewShiftCalendars' onclick='ob_t2c(this)'>View Shift Calendars"
        EditPermTreeview.Add("Branches", "EditBranches", html)

        html = "<input class='c' type='checkbox' name='30'  runat='server'    id='chk_AddShiftCalendars' onclick='ob_t2c(this)'>Add Shift Calendars"
        EditPermTreeview.Add("Branches", "DeleteBranches", html)

        html = "<input class='c' type='checkbox' name='31'  runat='server'    id='chk_EditShiftCalendars' onclick='ob_t2c(this)'>Edit Shift Calendars"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' name='32'  runat='server'    id='chk_DeleteShiftCalendars' onclick='ob_t2c(this)'>Delete Shift Calendars"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' name='33'  runat='server'    id='chk_Holidays' onclick='ob_t2c(this)'>Holidays"
        EditPermTreeview.Add("root", "Branches", html, False)

        html = "<input class='c' type='checkbox' name='34'  runat='server'    id='chk_ViewHolidays' onclick='ob_t2c(this)'>View Holidays"
        EditPermTreeview.Add("Branches", "EditBranches", html)

        html = "<input class='c' type='checkbox' name='35'  runat='server'    id='chk_AddHolidays' onclick='ob_t2c(this)'>Add Holidays"
        EditPermTreeview.Add("Branches", "DeleteBranches", html)

        html = "<input class='c' type='checkbox' name='36'  runat='server'    id='chk_EditHolidays' onclick='ob_t2c(this)'>Edit Holidays"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' name='37'  runat='server'    id='chk_DeleteHolidays' onclick='ob_t2c(this)'>Delete Holidays"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' id='chk_Employees' name='38'  runat='server'    onclick='ob_t2c(this)'>Employees"
        EditPermTreeview.Add("root", "Branches", html, False)

        html = "<input class='c' type='checkbox' id='chk_ViewEmployees' name='39'  runat='server'    onclick='ob_t2c(this)'>View Employees"
        EditPermTreeview.Add("Branches", "EditBranches", html)

        html = "<input class='c' type='checkbox' id='chk_AddHolidays' name='40'  runat='server'    onclick='ob_t2c(this)'>Add Employees"
        EditPermTreeview.Add("Branches", "DeleteBranches", html)

        html = "<input class='c' type='checkbox' id='chk_EditEmployees' name='41'  runat='server'    onclick='ob_t2c(this)'>Edit Employees"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' id='chk_DeleteEmployees' name='42'  runat='server'    onclick='ob_t2c(this)'>Delete Employees"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' id='chk_LeaveTypes' name='43'  runat='server'    onclick='ob_t2c(this)'>Leave Types"
        EditPermTreeview.Add("root", "Branches", html, False)

        html = "<input class='c' type='checkbox' id='chk_ViewLeaveTypes' name='44'  runat='server'    onclick='ob_t2c(this)'>View Leave Types"
        EditPermTreeview.Add("Branches", "EditBranches", html)

        html = "<input class='c' type='checkbox' id='chk_AddLeaveTypes' name='45'  runat='server'    onclick='ob_t2c(this)'>Add Leave Types"
        EditPermTreeview.Add("Branches", "DeleteBranches", html)

        html = "<input class='c' type='checkbox' id='chk_EditLeaveTypes' name='46'  runat='server'    onclick='ob_t2c(this)'>Edit Leave Types"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' id='chk_DeleteLeaveTypes' name='47'  runat='server'    onclick='ob_t2c(this)'>Delete Leave Types"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' id='chk_DepartmentShifts' name='48'  runat='server'    onclick='ob_t2c(this)'>Department Shifts"
        EditPermTreeview.Add("root", "Branches", html, False)

        html = "<input class='c' type='checkbox' id='chk_ViewDepartmentShifts' name='49'  runat='server'    onclick='ob_t2c(this)'>View Department Shifts"
        EditPermTreeview.Add("Branches", "EditBranches", html)

        html = "<input class='c' type='checkbox' id='chk_AddDepartmentShifts' name='50'  runat='server'    onclick='ob_t2c(this)'>Add Department Shifts"
        EditPermTreeview.Add("Branches", "DeleteBranches", html)

        html = "<input class='c' type='checkbox' id='chk_EditDepartmentShifts' name='51'  runat='server'    onclick='ob_t2c(this)'>Edit Department Shifts"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' id='chk_DeleteDepartmentShifts' name='52'  runat='server'    onclick='ob_t2c(this)'>Delete Department Shifts"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' id='chk_EmployeeShifts' name='53'  runat='server'    onclick='ob_t2c(this)'>Employee Shifts"
        EditPermTreeview.Add("root", "Branches", html, False)

        html = "<input class='c' type='checkbox' id='chk_ViewEmployeeShifts' name='54'  runat='server'    onclick='ob_t2c(this)'>View Employee Shifts"
        EditPermTreeview.Add("Branches", "EditBranches", html)

        html = "<input class='c' type='checkbox' id='chk_AddEmployeeShifts' name='55'  runat='server'    onclick='ob_t2c(this)'>Add Employee Shifts"
        EditPermTreeview.Add("Branches", "DeleteBranches", html)

        html = "<input class='c' type='checkbox' id='chk_EditEmployeeShifts' name='56'  runat='server'    onclick='ob_t2c(this)'>Edit Employee Shifts"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' id='chk_DeleteEmployeeShifts' name='57'  runat='server'    onclick='ob_t2c(this)'>Delete Employee Shifts"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' id='chk_LeaveEntries' name='58'  runat='server'    onclick='ob_t2c(this)'>Leave Entries"
        EditPermTreeview.Add("root", "Branches", html, False)

        html = "<input class='c' type='checkbox' id='chk_ViewLeaveEntries' name='59'  runat='server'    onclick='ob_t2c(this)'>View Leave Entries"
        EditPermTreeview.Add("Branches", "EditBranches", html)

        html = "<input class='c' type='checkbox' id='chk_AddLeaveEntries' name='60'  runat='server'    onclick='ob_t2c(this)'>Add Leave Entries"
        EditPermTreeview.Add("Branches", "DeleteBranches", html)

        html = "<input class='c' type='checkbox' id='chk_EditLeaveEntries' name='61'  runat='server'    onclick='ob_t2c(this)'>Edit Leave Entries"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' id='chk_DeleteLeaveEntries' name='62'  runat='server'    onclick='ob_t2c(this)'>Delete Leave Entries"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' id='chk_OutDoorEntries' name='63'  runat='server'    onclick='ob_t2c(this)'>Out Door Entries"
        EditPermTreeview.Add("root", "Branches", html, False)

        html = "<input class='c' type='checkbox' id='chk_ViewOutDoorEntries' name='64'  runat='server'    onclick='ob_t2c(this)'>View Out Door Entries"
        EditPermTreeview.Add("Branches", "EditBranches", html)

        html = "<input class='c' type='checkbox' id='chk_AddOutDoorEntries' name='65'  runat='server'    onclick='ob_t2c(this)'>Add Out Door Entries"
        EditPermTreeview.Add("Branches", "DeleteBranches", html)

        html = "<input class='c' type='checkbox' id='chk_EditOutDoorEntries' name='66'  runat='server'    onclick='ob_t2c(this)'>Edit Out Door Entries"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' id='chk_DeleteOutDoorEntries' name='67'  runat='server'    onclick='ob_t2c(this)'>Delete Out Door Entries"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' id='chk_LogRecords' name='68'  runat='server'    onclick='ob_t2c(this)'>Log Records"
        EditPermTreeview.Add("root", "Branches", html, False)

        html = "<input class='c' type='checkbox' id='chk_ViewLogRecords' name='69'  runat='server'    onclick='ob_t2c(this)'>View Log Records"
        EditPermTreeview.Add("Branches", "EditBranches", html)

        html = "<input class='c' type='checkbox' id='chk_AddLogRecords' name='70'  runat='server'    onclick='ob_t2c(this)'>Add Log Records"
        EditPermTreeview.Add("Branches", "DeleteBranches", html)

        html = "<input class='c' type='checkbox' id='chk_EditLogRecords' name='71'  runat='server'    onclick='ob_t2c(this)'>Edit Log Records"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' id='chk_DeleteLogRecords' name='72'  runat='server'    onclick='ob_t2c(this)'>Delete Log Records"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        ' From here on the name numbers no longer follow display order. For example, this entry
        ' carries 85 although it sits between entries carrying 72 and 73.
        html = "<input class='c' type='checkbox' id='chk_ManageWorkCode' name='85'  runat='server'    onclick='ob_t2c(this)'>Manage Work Code"
        EditPermTreeview.Add("root", "r1", html, False)


        html = "<input class='c' type='checkbox' id='chk_OTRegister' name='73'  runat='server'    onclick='ob_t2c(this)'>OT Register"
        EditPermTreeview.Add("root", "r1", html, False)

        html = "<input class='c' type='checkbox' id='chk_AttendanceLogs' name='75'  runat='server'    onclick='ob_t2c(this)'>Attendance Logs"
        EditPermTreeview.Add("root", "r1", html, False)

        html = "<input class='c' type='checkbox' id='chk_DeviceManagement' name='76'  runat='server'    onclick='ob_t2c(this)'>Device Management"
        EditPermTreeview.Add("root", "r1", html, False)

        html = "<input class='c' type='checkbox' id='chk_FTPUploadSettings' name='93'  runat='server'    onclick='ob_t2c(this)'>FTP Upload Settings"
        ' This is the only root-level entry added without the final False argument. It uses the
        ' three-argument form of Add, like the child nodes do.
        EditPermTreeview.Add("root", "r1", html)

        html = "<input class='c' type='checkbox' id='chk_ImportEmployees' name='77'  runat='server'    onclick='ob_t2c(this)'>Import Employees"
        EditPermTreeview.Add("root", "r1", html, False)

        html = "<input class='c' type='checkbox' id='chk_ExportEmployees' name='78'  runat='server'    onclick='ob_t2c(this)'>Export Employees"
        EditPermTreeview.Add("root", "r1", html, False)

        html = "<input class='c' type='checkbox' id='chk_BackUpDatabase' name='79'  runat='server'    onclick='ob_t2c(this)'>BackUp Database"
        EditPermTreeview.Add("root", "r1", html, False)

        html = "<input class='c' type='checkbox' id='chk_BackupRestoreOldLogs' name='80'  runat='server'    onclick='ob_t2c(this)'>Backup Restore OldLogs"
        EditPermTreeview.Add("root", "r1", html, False)

        html = "<input class='c' type='checkbox' id='chk_AttendanceRegister' name='81'  runat='server'    onclick='ob_t2c(this)'>Attendance Register"
        EditPermTreeview.Add("root", "r1", html, False)

        html = "<input class='c' type='checkbox' id='chk_GenerateReports' name='82'  runat='server'    onclick='ob_t2c(this)'>Generate Reports"
        EditPermTreeview.Add("root", "r1", html, False)

        html = "<input class='c' type='checkbox' id='chk_OnlineDownloader' name='83'  runat='server'    onclick='ob_t2c(this)'>Online Downloader"
        EditPermTreeview.Add("root", "r1", html, False)

        html = "<input class='c' type='checkbox' id='chk_OnlineDownloader' name='87'  runat='server'    onclick='ob_t2c(this)'>PayrollManagement"
        EditPermTreeview.Add("root", "r1", html, False)

        html = "<input class='c' type='checkbox' name='88'  runat='server'  id='chk_AboutUs' enableviewstate='true' onclick='ob_t2c(this)'>AboutUs"
        EditPermTreeview.Add("root", "r1", html, False)

        html = "<input class='c' type='checkbox' name='94'  runat='server'  id='chk_AuditLogs' enableviewstate='true' onclick='ob_t2c(this)'>AuditLogs"
        EditPermTreeview.Add("root", "r1", html, False)

        ' Geofences follows the same header-plus-four-children pattern as the groups above. Its
        ' numbers run from 95 to 99.
        html = "<input class='c' type='checkbox' name='95'  runat='server'   id='chk_Geofences' onclick='ob_t2c(this)'>Geofences"
        EditPermTreeview.Add("root", "Branches", html, False)

        html = "<input class='c' type='checkbox' name='96'  runat='server'   id='chk_ViewGeofences' onclick='ob_t2c(this)'>View Geofences"
        EditPermTreeview.Add("Branches", "EditBranches", html)

        html = "<input class='c' type='checkbox' name='97'  runat='server'   id='chk_AddGeofences' onclick='ob_t2c(this)'>Add Geofences"
        EditPermTreeview.Add("Branches", "DeleteBranches", html)

        html = "<input class='c' type='checkbox' name='98'  runat='server'   id='chk_EditGeofences' onclick='ob_t2c(this)'>Edit Geofences"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' name='99'  runat='server'   id='chk_DeleteGeofences' onclick='ob_t2c(this)'>Delete Geofences"
        EditPermTreeview.Add("Branches", "ViewBranches", html)

        html = "<input class='c' type='checkbox' id='chk_ImportEmployeeBioPhotos' name='100'  runat='server'    onclick='ob_t2c(this)'>Import Employees Bio Photo"
        EditPermTreeview.Add("root", "r1", html, False)


        ' The style folder paths are relative to this page's folder. They point one level up into
        ' the tree2 style directories.
        EditPermTreeview.FolderIcons = "../styles/tree2/icons"
        EditPermTreeview.FolderScript = "../styles/tree2/script"
        EditPermTreeview.FolderStyle = "../styles/tree2/style/Classic"
        EditPermTreeview.SelectedEnable = False
        EditPermTreeview.ShowIcons = True
        EditPermTreeview.Width = "230px"
        EditPermTreeview.Height = "195px"
        ' The tree is emitted as plain HTML text. It is built again on every first load, and a
        ' postback that does not rebuild it leaves whatever the EditTreeview control keeps.
        EditTreeview.Text = EditPermTreeview.HTML

    End Sub
    ''' <summary>
    ''' Registers a JavaScript alert showing Msg under the fixed key "regJSval". Scripts registered
    ''' under the same key are emitted only once, so only the first call in a request takes effect.
    ''' </summary>
    Sub ShowMessage(ByVal Msg)
        Dim str As String
        str = "<script language=JavaScript> alert('" & Msg & "'); <" & "/script>"
        Page.RegisterStartupScript("regJSval", str)
    End Sub
    ''' <summary>
    ''' Saves the edited user. The checks run in order: not editing oneself, having the EditUsers
    ''' permission, password strength, company visibility, then email validity and uniqueness. The
    ''' first check that fails writes Label1 and jumps to Last, so nothing is saved.
    ''' </summary>
    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Dim obj As Data.Common.ErrorObj = New Data.Common.ErrorObj()
        Dim User As Data.Admin.User = New Data.Admin.User()
        User.UserId = Hdn_EditUserId.Value
        ' The logged-in user's id is compared with the edited user's id, and a match stops the
        ' save.
        If CType(Session("LoginUser"), Data.Admin.User).UserId = User.UserId Then
            Label1.Text = "You can't edit yourself."
            GoTo Last
        End If
        ' The permission is checked by name against the session user's PermissionNameList. This is
        ' separate from the numeric ids being edited on this page.
        If Not CType(Session("LoginUser"), Data.Admin.User).PermissionNameList.Contains("EditUsers") Then
            Label1.Text = "You don't have permission to edit users."
            GoTo Last
        End If
        Dim strPwdError As String = ""
        ' Strength is checked only when a new password was typed. A blank box skips the check and
        ' leaves strPwdError empty, and an empty result means the password passed.
        If (txt_EditPassword.Text <> "") Then
            Utilities.CommonFunctions.ValidateStrongPassword(txt_EditPassword.Text, strPwdError)
        End If
        If strPwdError <> "" Then
            Label1.Text = strPwdError
            GoTo Last
        End If

        Dim counter As Integer = 0
        Dim companylist As ArrayList = New ArrayList()
        ' Trailing commas are removed before splitting so that no empty last entry is produced.
        ' Empty entries that remain are skipped in the loops below.
        Hdn_EditCompaniesId.Value = Me.Hdn_EditCompaniesId.Value.TrimEnd(",")
        Hdn_EditPermissionsId.Value = Me.Hdn_EditPermissionsId.Value.TrimEnd(",")
        Dim CompanyIdArray() As String = Hdn_EditCompaniesId.Value.ToString().Split(New Char() {","c})
        Dim companyid As String
        Dim ispresent As Boolean
        Dim permissionId As String
        Dim PermissionList() As String = Hdn_EditPermissionsId.Value.ToString().Split(New Char() {","c})

        ' Each non-empty company id goes into companylist. If the edited user is not allowed
        ' invisible items, every id must first pass CheckCompanyIsVisibleOrNot. One invisible
        ' company stops the whole save.
        For Each companyid In CompanyIdArray
            If companyid <> "" Then
                If chkEditAccessInvisible.Checked = False Then
                    ispresent = CompanyManagement.CheckCompanyIsVisibleOrNot(companyid, obj)
                    If ispresent = False Then
                        Label1.Text = "You can't give permission Of Invisible Companies to user until user have permission to Access Invisible Items"
                        GoTo Last
                    End If
                End If

                companylist.Add(companyid)
            End If
        Next
        Dim AuditLog As Data.Master.AuditLogs = New Data.Master.AuditLogs()
        AuditLog.AuditLogType = "AdminAuditLogs"
        Dim permissionslist As ArrayList = New ArrayList()
        ' The field is split again here, not through PermissionList. For "4,7" this gives
        ' permissionslist {"4","7"}. A blank field gives an empty list.
        For Each permissionId In Hdn_EditPermissionsId.Value.Split(New Char() {","c})
            If permissionId <> "" Then
                permissionslist.Add(permissionId)
            End If
        Next

        ' Apostrophes are removed from the login name and surrounding spaces are trimmed.
        User.Login = Trim(txt_EditLogin.Text.Replace("'", ""))
        ' The default is the password that getUserPermissions kept in session. It is replaced only
        ' when a new non-blank password was typed, and then by its getEncryptedPassword result.
        User.Password = Convert.ToString(Session("EditLoginPassword_" & Hdn_EditUserId.Value))
        If Trim(txt_EditPassword.Text) <> "" Then
            User.Password = eTimeTrackLiteLibrary.Utilities.EncryptPassword.getEncryptedPassword(Trim(txt_EditPassword.Text))
        End If
        User.RoleName = Trim(txt_EditRoleName.Text)
        User.C1Email = txt_Email.Text
        User.IsAdmin = chkEditIsAdmin.Checked
        User.AccessInvisible = chkEditAccessInvisible.Checked
        User.CompanyList = companylist
        User.PermissionList = permissionslist
        User.ISWebAPI = chkIsWebAPI.Checked

        ' A user id of 0 means no user was chosen. The check happens only after the User object
        ' has been filled, and no update is attempted.
        If User.UserId = 0 Then
            Label1.Text = "User not selected from grid"
        Else
            Label1.Text = ""
            ' Email checks run only when the box is not empty. A blank email skips both the format
            ' check and the uniqueness check.
            If txt_Email.Text <> "" Then
                If Utilities.CommonFunctions.IsValidEMailAddress(txt_Email.Text) = False Then
                    Label1.Text = "Please enter Valid eMail Address."
                    txt_EditPassword.Text = ""
                    GoTo Last
                End If

                ' The edited user's id is passed along with the address. Any non-empty message
                ' that comes back is shown and stops the save. The password box is cleared on both
                ' email failures.
                Dim msg As String = UserManagement.CheckExistingEmailId(User.UserId.ToString(), txt_Email.Text)
                Label1.Text = ""
                If msg <> "" Then
                    Label1.Text = msg
                    txt_EditPassword.Text = ""
                    GoTo Last
                End If
            End If

            ' A typed password calls UpdateUser. Otherwise UpdateUserWithoutPassword is used, and
            ' the password already set on User is the stored one.
            If txt_EditPassword.Text <> "" Then
                UserManagement.UpdateUser(User, Session("LoginUser"), obj)
            Else
                UserManagement.UpdateUserWithoutPassword(User, Session("LoginUser"), obj)
            End If

            ' A non-empty ErrorObj message means the update failed. The message is shown and
            ' IsDirty is set.
            If obj.Message <> "" Then
                Label1.Text = obj.Message
                IsDirty = True
            Else
                ' On success an audit entry is recorded. It holds the acting user's login and the
                ' updated login, and GenerateAuditLog must fill the IP address, time and URL
                ' before AddAuditLogDetails stores it.
                AuditLog.UserName = CType(Session("LoginUser"), Data.Admin.User).Login
                AuditLog.OperationType = "Update User " & User.Login
                AuditLog.Description = "Success."
                GenerateAuditLog(AuditLog)
                Manage.AuditLogManagement.AddAuditLogDetails(AuditLog)

                Label1.Text = "User Updated Successfully. "
                ' The user is reloaded from the store. This refreshes the form, the session
                ' password and the script that ticks the permission tree.
                getUserPermissions()
                IsDirty = False
            End If
        End If
Last:
    End Sub

    ''' <summary>
    ''' Adds the request-specific fields to an audit entry: the client IP from GetIpAddress, the
    ''' current local server time as text in year-month-day 24-hour format, and the full request
    ''' URL.
    ''' </summary>
    Private Sub GenerateAuditLog(ByRef objAuditLog As Data.Master.AuditLogs)
        Dim IpAddress As String = Utilities.CommonFunctions.GetIpAddress()
        objAuditLog.IPAddress = IpAddress
        objAuditLog.LogDateTime = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
        objAuditLog.URLDetail = Request.Url.AbsoluteUri.ToString()
    End Sub

End Class
