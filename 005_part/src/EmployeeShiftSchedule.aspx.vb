Imports Obout.Grid
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Employee
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Manage
Imports System.Text
Imports System.Web.UI.WebControls

''' <summary>
''' Shows, filters, edits and exports a month-by-day shift schedule for employees, scoped to the
''' companies and visibility of the signed-in user. Page_Load checks the session token against its
''' cookie, the login user and permissions. On a first request it fills the filter lists and the 31
''' day dropdowns, then applies filter values passed in the query string. The filter controls become
''' a condition string that, with the user's company scope and the chosen month, goes to
''' GetEmployeeShiftsSchedule; the result fills the grid, is exported as tab-separated text, or
''' confirms that an employee may be edited. The month shown is kept in lblMonth and lblYear, and
''' saves read it back from there, so an edit lands on the month the grid shows even if the
''' dropdowns have changed since.
''' </summary>
Public Class Manage_EmployeeShiftSchedule
    Inherits System.Web.UI.Page

    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents MyHeader As header
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents drpCompny As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Label2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents drpDepartment As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Label8 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents drpMonth As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Label9 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents drpYear As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Label3 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtCode As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Label4 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtName As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Label5 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents drpDesignation As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Label7 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents drpStatus As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents Label6 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents drpEmployment As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents btnUpdate As Global.System.Web.UI.WebControls.Button
    ''' <summary>
    ''' When the posted form carries a non-empty value for this field, Page_Load takes its short
    ''' path and does no loading or binding.
    ''' </summary>
    Protected WithEvents hidSourceID As Global.System.Web.UI.WebControls.HiddenField
    ''' <summary>
    ''' Together with lblYear, this holds the month last bound to the grid or exported, as the
    ''' number without zero padding; UpdateShift_Click and AssignShift convert both back with CInt.
    ''' </summary>
    Protected WithEvents lblMonth As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblYear As Global.System.Web.UI.WebControls.Label
    Protected WithEvents btnImport As Global.System.Web.UI.WebControls.Button
    Protected WithEvents btnExport As Global.System.Web.UI.WebControls.Button
    Protected WithEvents tplEditBtn As Global.Obout.Grid.GridTemplate
    Protected WithEvents Dg_EmployeeShifts As Global.Obout.Grid.Grid
    ''' <summary>
    ''' Holds the EmployeeId of the row being edited; UpdateShift_Click and AssignShift read it with
    ''' CInt, so it must be numeric.
    ''' </summary>
    Protected WithEvents ipEditId As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' DropDownList1 to DropDownList31 are found by name inside tableEdit, and DropDownListN edits
    ''' day N of the month shown.
    ''' </summary>
    Protected WithEvents DropDownList1 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList2 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList3 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList4 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList5 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList6 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList7 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList8 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList9 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList10 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList11 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList12 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList13 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList14 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList15 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList16 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList17 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList18 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList19 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList20 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList21 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList22 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList23 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList24 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList25 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList26 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList27 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList28 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList29 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList30 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents DropDownList31 As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents UpdateShift As Global.System.Web.UI.WebControls.Button
    Protected WithEvents tableEdit As Global.System.Web.UI.HtmlControls.HtmlTable
    Protected WithEvents flyoutEdit As Global.OboutInc.Flyout2.Flyout
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' In the short path only the token, login and permission checks run. Event handlers such
        ' as UpdateShift_Click still fire afterwards and rely on state restored from view state.
        If Request.Form(hidSourceID.UniqueID) <> "" Then
            If Session("AuthToken") Is Nothing OrElse Request.Cookies("AuthToken") Is Nothing OrElse Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
            If Session("LoginUser") Is Nothing Then
                Response.Redirect("~/LogOut.aspx")
            End If
            CheckPermission()
        Else
            ' This is set before CheckPermission runs further down, which clears it again for
            ' users without AddEmployeeShifts. If the order were swapped, those users would keep
            ' the value "Edit".
            Session("ShiftEdit") = "Edit"
            ' A request outside Default needs a referrer whose last path segment is not empty. A
            ' missing referrer leaves the string empty and logs the user out.
            If Not Request.FilePath.Contains("Default") Then ' Not called from Default.aspx.
                Dim itIsAllRight As String = ""
                If Not Request.UrlReferrer Is Nothing Then
                    itIsAllRight = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
                End If

                If itIsAllRight = "" Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            End If
            ' The session token and the cookie token must both exist and match exactly;
            ' Response.Redirect ends the request, so nothing below runs after a failed check.
            If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
                If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            Else
                Response.Redirect("~/LogOut.aspx")
            End If

            ' With no login user, a script sends the parent window to Default.aspx instead of
            ' redirecting on the server, and the lists and grid are not loaded.
            If Session("LoginUser") Is Nothing Then
                Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Else
                CheckPermission()
                ' The lists must be bound before the query-string values are assigned, because
                ' SelectedValue can pick only among bound items.
                If Not Page.IsPostBack Then
                    LoadCompany()
                    LoadDepartment()
                    LoadDesignation()
                    LoadStatus()
                    LoadEmployementType()
                    loadDefaults()

                    ' Working is the default status; a Status value in the query string replaces
                    ' it.
                    drpStatus.SelectedValue = "Working"
                    ' Company is applied only when the list contains the value; otherwise the
                    ' first item, "All", stays selected.
                    If Not Request.QueryString("Company") Is Nothing AndAlso Not drpCompny.Items.FindByValue(Request.QueryString("Company")) Is Nothing Then

                        drpCompny.SelectedValue = Request.QueryString("Company")

                    End If
                    ' These values normally come from the redirect in btnUpdate_Click, so they
                    ' match items that were bound from the same sources.
                    If Not Request.QueryString("Department") Is Nothing Then

                        drpDepartment.SelectedValue = Request.QueryString("Department")

                    End If
                    If Not Request.QueryString("Month") Is Nothing Then

                        drpMonth.SelectedValue = Request.QueryString("Month")

                    End If
                    If Not Request.QueryString("Year") Is Nothing Then

                        drpYear.SelectedValue = Request.QueryString("Year")

                    End If
                    If Not Request.QueryString("Code") Is Nothing Then

                        txtCode.Text = Request.QueryString("Code")

                    End If
                    If Not Request.QueryString("Name") Is Nothing Then

                        txtName.Text = Request.QueryString("Name")

                    End If

                    If Not Request.QueryString("Designation") Is Nothing Then

                        drpDesignation.SelectedValue = Request.QueryString("Designation")

                    End If
                    If Not Request.QueryString("Status") Is Nothing Then

                        drpStatus.SelectedValue = Request.QueryString("Status")

                    End If
                    If Not Request.QueryString("Type") Is Nothing Then

                        drpEmployment.SelectedValue = Request.QueryString("Type")

                    End If

                    ' The grid is bound only here, on a first request. Changing a filter goes
                    ' through btnUpdate_Click's redirect and comes back to this point.
                    PopulateDatagrid()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills FilterExpression by reference and also returns the same string. Each active filter
    ''' adds a clause ending in "and", and the chain is closed by the EmployeeId condition. Example:
    ''' code E1 and department 4 give " Employees.EmployeeCode = 'E1' and
    ''' Departments.DepartmentId=4 and   Employees.EmployeeId &gt;0 ".
    ''' </summary>
    Public Function GenerateFilterExpression(ByRef FilterExpression As String) As String

        FilterExpression = ""

        If Trim(txtCode.Text) <> "" Then
            ' The code is trimmed and must match exactly. Single quotes are doubled so they stay
            ' inside the SQL literal.
            FilterExpression = FilterExpression & " Employees.EmployeeCode = '" & Replace(Trim(txtCode.Text), "'", "''") & "' and "
        End If
        If Trim(txtName.Text) <> "" Then
            ' The name is not trimmed and matches anywhere in EmployeeName through the surrounding
            ' % wildcards.
            FilterExpression = FilterExpression & " Employees.EmployeeName Like '%" & Replace(txtName.Text, "'", "''") & "%' and "
        End If

        ' 0 is the Id of the "All" row that LoadDepartment and LoadCompany put into their lists,
        ' so no clause is added when it is selected.
        If drpDepartment.SelectedValue <> 0 Then
            FilterExpression = FilterExpression & " Departments.DepartmentId=" & drpDepartment.SelectedValue & " and "
        End If
        If drpCompny.SelectedValue <> 0 Then
            FilterExpression = FilterExpression & " Companies.CompanyId=" & drpCompny.SelectedValue & " and "
        End If
        ' "All" is the first item in the status, employment and designation lists, and it adds no
        ' clause.
        If drpStatus.SelectedValue <> "All" Then
            FilterExpression = FilterExpression & " Employees.Status = '" & Replace(drpStatus.SelectedValue, "'", "''") & "' And "
        End If
        If drpEmployment.SelectedValue <> "All" Then
            FilterExpression = FilterExpression & " Employees.EmployementType = '" & Replace(drpEmployment.SelectedValue, "'", "''") & "' And "
        End If

        ' For a DropDownList, Text returns the selected value; these designation items are plain
        ' strings, so text and value are the same.
        If drpDesignation.Text <> "All" Then
            FilterExpression = FilterExpression & " Employees.Designation = '" & Replace(drpDesignation.Text, "'", "''") & "' And "
        End If

        ' Closing the chain here keeps the trailing "and" of the last clause valid, and it gives a
        ' usable condition even when no filter is set.
        FilterExpression = FilterExpression & "  Employees.EmployeeId >0 "

        Return FilterExpression
    End Function

    Private Sub PopulateDatagrid()
        Dim FilterExpression As String
        Dim dayOffset As Integer = 0
        '-------------lblMonth---------------
        Dim objEmployeeMg As New eTimeTrackLiteLibrary.Manage.EmployeeManagement
        ' The month values are "01" to "12" and convert to integers, so "03" with year 2024 gives
        ' the first of March 2024.
        Dim termDate As Date = New Date(drpYear.SelectedValue, drpMonth.SelectedValue, 1, 0, 0, 0)
        ' Saved so that UpdateShift_Click and AssignShift save into this month and not the current
        ' dropdown selection.
        lblMonth.Text = termDate.Month
        lblYear.Text = termDate.Year
        Dim ds As DataSet = New DataSet()
        Dim objError As ErrorObj = New ErrorObj()

        FilterExpression = ""
        GenerateFilterExpression(FilterExpression)

        ' The results are limited to the user's CompanyIdList and AccessInvisible flag in addition
        ' to the filter condition.
        EmployeeShiftManagement.GetEmployeeShiftsSchedule(ds, CType(Session("LoginUser"), Admin.User).CompanyIdList, CType(Session("LoginUser"), Admin.User).AccessInvisible, FilterExpression, objError, termDate)

        ' The grid has three columns before the day columns, so day d sits in column d + 2, which
        ' is dayOffset + startField with dayOffset = d - 1.
        Dim startField As Integer = 3

        dayOffset = 28
        ' Days 1 to 28 exist in every month. Days 29 to 31 are shown again when the month has
        ' them, because Enabled persists in view state and a shorter month bound earlier would
        ' otherwise leave those dropdowns disabled.
        While dayOffset < DateTime.DaysInMonth(termDate.Year, termDate.Month)
            CType(Dg_EmployeeShifts.Columns(dayOffset + startField), DataControlField).Visible = True
            Dim theBox As DropDownList = CType(tableEdit.FindControl("DropDownList" & (dayOffset + 1)), DropDownList)
            theBox.Enabled = True
            dayOffset += 1
        End While

        ' For each day past the end of the month, this adds a column named with the day number,
        ' hides that day in the grid and disables its dropdown. For a 28-day month, dayOffset 28
        ' to 30 adds "29", "30" and "31". The table must not already contain those names, or Add
        ' throws.
        While dayOffset < 31

            Dim r As DataColumn
            r = New DataColumn(CStr(dayOffset + 1))
            ds.Tables(0).Columns.Add(r)
            CType(Dg_EmployeeShifts.Columns(dayOffset + startField), DataControlField).Visible = False
            Dim theBox As DropDownList = CType(tableEdit.FindControl("DropDownList" & (dayOffset + 1)), DropDownList)
            theBox.Enabled = False
            dayOffset += 1
        End While


        'Bind the DataSet to the Grid
        Dg_EmployeeShifts.Columns(3).Width = "30px"
        ' The grid binds to the table with columns named "1" to "31".
        Dg_EmployeeShifts.DataSource = ds
        Dg_EmployeeShifts.DataBind()


    End Sub

    Private Sub LoadCompany()

        'Load all Companies in Combobox
        Dim objError As New ErrorObj

        Dim allCompanies As New ArrayList

        Dim rec As RecordList = New RecordList
        rec.Id = 0
        rec.Name = "All"
        allCompanies.Add(rec)

        ' The list passed in already holds the "All" entry with Id 0.
        CompanyManagement.GetCompanyNamesList(allCompanies, CType(Session("LoginUser"), Admin.User).AccessInvisible, CType(Session("LoginUser"), Admin.User).CompanyIdList, objError)

        ' If the lookup reports an error, the dropdown is left unbound.
        If objError.Message <> "" Then
            Exit Sub
        End If

        If allCompanies.Count > 0 Then

            drpCompny.DataSource = allCompanies
            drpCompny.DataValueField = "Id"
            drpCompny.DataTextField = "Name"
            drpCompny.DataBind()
        End If

    End Sub

    Private Sub LoadDepartment()


        'Load all Departments in Combobox
        Dim objError As New ErrorObj()
        Dim allDepartments As New ArrayList()

        DepartmentManagement.GetDepartmentNamesList(allDepartments, objError)
        Dim empty As New Common.RecordList
        empty.Id = 0
        empty.Name = "All"
        ' "All" is inserted at the top after the fetch, so it is first whatever the lookup
        ' returned. It is added before the error check, but on error the list is not bound anyway.
        allDepartments.Insert(0, empty)
        If objError.Message <> "" Then
            Exit Sub
        End If

        If allDepartments.Count > 0 Then

            drpDepartment.DataSource = allDepartments
            drpDepartment.DataValueField = "Id"
            drpDepartment.DataTextField = "Name"
            drpDepartment.DataBind()
        End If

    End Sub

    Private Sub LoadDesignation()
        Dim objError As New ErrorObj
        Dim Designation As New ArrayList
        ' "All" goes in first and is what GenerateFilterExpression treats as no filter; the items
        ' are strings, so value and text are equal.
        Designation.Add("All")
        EmployeeManagement.GetDesignationFromEmployee(Designation, objError)
        If objError.Message <> "" Then
            Exit Sub
        End If

        drpDesignation.DataSource = Designation
        drpDesignation.DataBind()
    End Sub


    Private Sub LoadStatus()
        ' A fixed list; Page_Load then selects Working.
        Dim Status() As String = {"All", "Working", "Resigned"}
        drpStatus.DataSource = Status
        drpStatus.DataBind()
    End Sub

    Private Sub LoadEmployementType()
        Dim objError As New ErrorObj
        Dim Employement As New ArrayList
        ' As with designations, "All" is the first plain-string item and means no filter.
        Employement.Add("All")
        EmployeeManagement.GetEmployeementTypeFromEmployee(Employement, objError)
        If objError.Message <> "" Then
            Exit Sub
        End If

        drpEmployment.DataSource = Employement
        drpEmployment.DataBind()
    End Sub
    Public Sub loadDefaults()
        txtCode.Text = ""
        txtName.Text = ""
        drpMonth.Items.Clear()
        Dim index As Integer = 0
        While index < 12
            ' & binds more loosely than +, so index 0 gives "0" & 1 = "01", and indexes 0 to 8
            ' give "01" to "09", followed by "10" to "12".
            If index < 9 Then
                drpMonth.Items.Add("0" & index + 1)
            Else
                drpMonth.Items.Add(CStr(index + 1))
            End If


            index = index + 1
        End While
        ' The current month is padded the same way, so 3 becomes "03" and matches an item.
        If Now.Month < 10 Then
            drpMonth.Text = "0" & Now.Month
        Else
            drpMonth.Text = Now.Month
        End If

        ' Offers 40 years, from 20 before the current year to 19 after it.
        index = -20
        While index < 20
            drpYear.Items.Add(CStr(Now.Year + index))
            index = index + 1
        End While
        drpYear.Text = Now.Year


        index = 0
        'load All ShiftName
        Dim objError As New ErrorObj
        Dim Shiftnames As New DataSet


        ShiftManagement.GetShiftNamesListByShiftTypeToDataview("Shift", Shiftnames, objError)
        ' A "-" row is added as the no-shift choice. It exists only in this bound copy, so
        ' AssignShift finds no match for it and stores shift id 0.
        Dim nRow As DataRow = Shiftnames.Tables(0).NewRow
        nRow("ShiftSName") = "-"
        Shiftnames.Tables(0).Rows.Add(nRow)
        Dim i As Integer = 1
        Dim theBox As DropDownList
        ' All 31 dropdowns get the same shift list, with the short shift name as both text and
        ' value; PopulateDatagrid later enables or disables days 29 to 31.
        While i <= 31
            theBox = CType(tableEdit.FindControl("DropDownList" & i), DropDownList)
            theBox.DataSource = Shiftnames.Tables(0)
            theBox.DataTextField = "ShiftSName"
            theBox.DataValueField = "ShiftSName"
            theBox.DataBind()
            i = i + 1
        End While

    End Sub


    Public Sub CheckPermission()

        ' Without ViewEmployeeShifts the user is redirected. With view but no AddEmployeeShifts,
        ' the edit flag is cleared and import is hidden.
        If Not CType(Session("LoginUser"), Admin.User).PermissionNameList.Contains("ViewEmployeeShifts") Then
            Response.Redirect("~/UserPermissions.aspx")
        ElseIf Not CType(Session("LoginUser"), Admin.User).PermissionNameList.Contains("AddEmployeeShifts") Then
            Session("ShiftEdit") = ""
            btnImport.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the current filters and month selection.
    ''' </summary>
    Sub RebindGrid(ByVal sender As Object, ByVal e As EventArgs)
        PopulateDatagrid()
    End Sub

    Protected Sub UpdateShift_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UpdateShift.Click
        ' Saving needs AddEmployeeShifts even though viewing does not.
        If Not CType(Session("LoginUser"), Admin.User).PermissionNameList.Contains("AddEmployeeShifts") Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
        Dim ds As New DataSet()
        Dim objError As New ErrorObj()
        ' Loads the schedule for only the edited employee, in the month shown, under the user's
        ' company scope and visibility.
        EmployeeShiftManagement.GetEmployeeShiftsSchedule(ds, CType(Session("LoginUser"), Admin.User).CompanyIdList, CType(Session("LoginUser"), Admin.User).AccessInvisible, " Employees.EmployeeId = " & CInt(ipEditId.Value) & " ", objError, New Date(CInt(lblYear.Text), CInt(lblMonth.Text), 1, 0, 0, 0))
        ' An empty result means the employee is outside what this user may see, so nothing is
        ' saved and the request is redirected.
        If ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
        ' The shifts are saved first, and the grid is then rebound so it shows the new values.
        AssignShift()
        PopulateDatagrid()

    End Sub

    Public Sub AssignShift()
        Dim objError As New ErrorObj
        Dim schedules As New ArrayList
        Dim dayOffset As Integer = 0
        Dim shift As DataRow()
        Dim yearValue As Integer = CInt(lblYear.Text)
        Dim monthValue As Integer = CInt(lblMonth.Text)
        Dim Shiftnames As New DataSet
        ' This copy has no "-" row, so unmatched names resolve to shift id 0.
        ShiftManagement.GetShiftNamesListByShiftTypeToDataview("Shift", Shiftnames, objError)
        Dim objEmpManag As New EmployeeManagement
        ' Only the days that exist in the saved month are read: 30 dropdowns for a 30-day month.
        While dayOffset < DateTime.DaysInMonth(yearValue, monthValue)
            Dim theBox As DropDownList = CType(tableEdit.FindControl("DropDownList" & (dayOffset + 1)), DropDownList)

            Dim shftId As Integer = 0


            ' Single quotes in the selected name are doubled for the DataTable.Select expression;
            ' if several shifts share a short name, the first match wins.
            shift = Shiftnames.Tables(0).Select("ShiftSName = '" & Replace(theBox.SelectedValue, "'", "''") & "'")
            If shift.Length > 0 Then
                shftId = CInt(shift(0).Item("ShiftId"))
            End If
            Dim theDate As New Date(yearValue, monthValue, dayOffset + 1, 0, 0, 0, 0)


            ' Each entry is the shift id, an apostrophe, and the date as yyyy-MM-dd. Shift 5 on
            ' day 7 becomes 5'yyyy-MM-dd with that day's date.
            schedules.Add(shftId & "'" & theDate.ToString("yyyy-MM-dd"))
            dayOffset += 1
        End While
        ' The whole month for the employee in ipEditId is passed in one call, one entry per day in
        ' order.
        EmployeeShiftManagement.UpdateEmployeeShiftScheduleShifts(CInt(ipEditId.Value), schedules)

    End Sub

    Protected Sub btnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Dim objError As New ErrorObj
        Dim FilterExpression As String
        FilterExpression = ""
        GenerateFilterExpression(FilterExpression)
        ' Only the selected month and year are passed on; the filters are not part of the URL.
        Response.Redirect("../Utilities/ImportEmployeeShiftSchedule.aspx?Month=" & drpMonth.SelectedValue & "&Year=" & drpYear.SelectedValue)
    End Sub

    Protected Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click
        Dim FilterExpression As String
        '-------------lblMonth---------------
        Dim objEmployeeMg As New eTimeTrackLiteLibrary.Manage.EmployeeManagement
        ' This repeats the query from PopulateDatagrid and also updates lblMonth and lblYear, so
        ' later saves target the exported month.
        Dim termDate As Date = New Date(drpYear.SelectedValue, drpMonth.SelectedValue, 1, 0, 0, 0)
        lblMonth.Text = termDate.Month
        lblYear.Text = termDate.Year
        Dim ds As DataSet = New DataSet()
        Dim objError As ErrorObj = New ErrorObj()

        FilterExpression = ""
        GenerateFilterExpression(FilterExpression)

        EmployeeShiftManagement.GetEmployeeShiftsSchedule(ds, CType(Session("LoginUser"), Admin.User).CompanyIdList, CType(Session("LoginUser"), Admin.User).AccessInvisible, FilterExpression, objError, termDate)
        Dim s As StringBuilder = New StringBuilder()
        ' The header always lists Day1 to Day31, while each row below has only as many day fields
        ' as the month has days.
        s.AppendLine("EmployeeCode" & ControlChars.Tab & "EmployeeName" & ControlChars.Tab & "Day1" & ControlChars.Tab & "Day2" & ControlChars.Tab & "Day3" & ControlChars.Tab & "Day4" & ControlChars.Tab & "Day5" & ControlChars.Tab & "Day6" & ControlChars.Tab & "Day7" & ControlChars.Tab & "Day8" & ControlChars.Tab & "Day9" & ControlChars.Tab & "Day10" & ControlChars.Tab & "Day11" & ControlChars.Tab & "Day12" & ControlChars.Tab & "Day13" & ControlChars.Tab & "Day14" & ControlChars.Tab & "Day15" & ControlChars.Tab & "Day16" & ControlChars.Tab & "Day17" & ControlChars.Tab & "Day18" & ControlChars.Tab & "Day19" & ControlChars.Tab & "Day20" & ControlChars.Tab & "Day21" & ControlChars.Tab & "Day22" & ControlChars.Tab & "Day23" & ControlChars.Tab & "Day24" & ControlChars.Tab & "Day25" & ControlChars.Tab & "Day26" & ControlChars.Tab & "Day27" & ControlChars.Tab & "Day28" & ControlChars.Tab & "Day29" & ControlChars.Tab & "Day30" & ControlChars.Tab & "Day31")
        Dim i As Integer
        For i = 0 To ds.Tables(0).Rows.Count - 1
            Dim dr As DataRow = ds.Tables(0).Rows(i)
            Dim allrowdata As String = dr("EmployeeCode") & ControlChars.Tab & dr("EmployeeName")
            Dim j As Integer
            ' Day columns are read by their numeric names "1" up to the last day of the month.
            For j = 1 To DateTime.DaysInMonth(termDate.Year, termDate.Month)
                ' The "-" placeholder is written as an empty cell, while real shift names are
                ' written as they are.
                If dr("" & j & "").ToString() = "-" Then
                    allrowdata += ControlChars.Tab
                Else
                    allrowdata += ControlChars.Tab & dr("" & j & "").ToString()
                End If
            Next
            s.AppendLine(allrowdata)
        Next

        ' Clears any buffered page output so the download contains only the text built here.
        Response.ClearContent()
        Response.Buffer = True
        Response.AddHeader("content-disposition", _
        String.Format("attachment; filename={0}", "EmployeeShiftSchedule.xls"))
        ' The content is tab-separated text, sent as an attachment named with an .xls extension
        ' and an Excel content type.
        Response.ContentType = "application/excel"
        Response.Write(s.ToString())
        ' Ends the response so no page markup is added after the export.
        Response.End()
    End Sub

    ''' <summary>
    ''' Returns midnight on the month's final day: for any date in a 30-day month the day is 30, and
    ''' for February of a leap year it is 29.
    ''' </summary>
    Public Function LastDayOfMonth(ByVal aDate As Date) As Date
        ' set return value to the last day of the month
        ' for any date passed in to the method
        Dim dtTo As New Date(aDate.Year, aDate.Month, Date.DaysInMonth(aDate.Year, aDate.Month))

        ' return the last day of the month
        Return dtTo


    End Function


    Protected Sub btnUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        ' Rather than rebinding in place, this reloads the page with every filter URL-encoded in
        ' the query string, so Page_Load's first-request branch restores the filters and binds the
        ' grid.
        Response.Redirect("EmployeeShiftSchedule.aspx?Company=" & Server.UrlEncode(drpCompny.SelectedValue) & "&Department=" & Server.UrlEncode(drpDepartment.SelectedValue) & "&Month=" & Server.UrlEncode(drpMonth.SelectedValue) & "&Year=" & Server.UrlEncode(drpYear.SelectedValue) & "&Code=" & Server.UrlEncode(txtCode.Text) & "&Name=" & Server.UrlEncode(txtName.Text) & "&Designation=" & Server.UrlEncode(drpDesignation.SelectedValue) & "&Status=" & Server.UrlEncode(drpStatus.SelectedValue) & "&Type=" & Server.UrlEncode(drpEmployment.SelectedValue))
    End Sub
End Class
