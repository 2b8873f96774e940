' Lets a logged-in employee who heads departments view and edit monthly overtime for employees in
' those departments. Page_Load first requires the session and cookie auth tokens to match. On the
' first request it fills the hidden fields and dropdowns, then binds the grid. PopulateDatagrid
' builds a filter through GenerateFilterExpression and fetches overtime for the month chosen in
' drpYear and drpMonth. It stores that month in lblMonth and lblYear and hides day columns past
' the month's end. The paging, edit, cancel and update handlers set grid state and then rebind
' through PopulateDatagrid. RowUpdating reads the month from the labels, so it acts on the last
' bound month, not on the current dropdown choice.
Imports System.Data
Imports System.Web.UI.WebControls

Partial Class Manage_EmployeeOTRegister
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' A missing session token, a missing cookie or a mismatch each redirect to the logout
        ' page, which by default ends the response.
        If Session("AuthToken") IsNot Nothing Then
            If (Request.Cookies("AuthToken") IsNot Nothing) Then
                If (Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value)) Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            Else
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        'Session Checking
        If Session("LoginEmployee") Is Nothing Then
            ' Without a logged-in employee, a script sends the parent window to the default page
            ' and the rest of the load is skipped.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            ' Later postbacks keep control values from view state, so defaults are set only once.
            If Not Page.IsPostBack Then
                hdn_EmployeeName.Value = DirectCast(Session("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).EmployeeName
                ' A non-empty department list marks the user as a department head. The login name
                ' is stored only in that branch.
                If DirectCast(Session("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).EmployeeDepartmentList.Count > 0 Then
                    hdn_IsDepartmentHead.Value = "true"
                    hdn_DepartmentHeadId.Value = DirectCast(Session("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).EmployeeId
                    hdn_LoginEmpName.Value = DirectCast(Session("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).EmployeeName
                Else
                    hdn_IsDepartmentHead.Value = "false"
                    hdn_DepartmentHeadId.Value = "0"
                End If
                lbl_Note.Visible = False
                chk_Note.Visible = False
                ' Order matters: LoadStatus must run before drpStatus is set to "Working", and
                ' loadDefaults must fill drpYear and drpMonth before PopulateDatagrid builds a
                ' date from them.
                LoadDepartment()
                LoadDesignation()
                LoadStatus()
                LoadEmployementType()
                loadDefaults()
                drpStatus.SelectedValue = "Working"
                PopulateDatagrid()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Builds a condition of clauses that each end in "and", so the next clause can append. The
    ''' last clause has none. The ByRef argument is set and also returned. Example: company 5,
    ''' departments 2 and 7, status Working, nothing else chosen, gives "Companies.CompanyId=5 and
    ''' Departments.DepartmentId in(2,7) and Employees.Status = 'Working' And Employees.EmployeeId
    ''' &gt;0 and EmployeeId&lt;&gt;(own id)".
    ''' </summary>
    Public Function GenerateFilterExpression(ByRef FilterExpression As String) As String
        FilterExpression = ""
        FilterExpression = " Companies.CompanyId=" & DirectCast(Session("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).CompanyId & " and "

        Dim DepartmentIdList As New ArrayList
        DepartmentIdList = DirectCast(Session("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).EmployeeDepartmentList
        FilterExpression += " Departments.DepartmentId in("

        ' Each item is a department id from the login's department list, cast to Integer.
        For Each EmployeeId As Integer In DepartmentIdList
            FilterExpression += EmployeeId & ","
        Next
        ' With no departments, NULL stands in so the list matches nothing.
        If DepartmentIdList.Count = 0 Then
            FilterExpression += "NULL,"
        End If
        ' The last comma is the loop's trailing one.
        FilterExpression = FilterExpression.Remove(FilterExpression.LastIndexOf(",")) + ") and "
        ' Single quotes are doubled so the text stays inside the SQL literal. The code is matched
        ' exactly after trimming, and the name as an untrimmed substring.
        If (Trim(txtCode.Text) <> "") Then
            FilterExpression += " Employees.EmployeeCode = '" & Trim(txtCode.Text).Replace("'", "''") & "' and "
        End If

        If (Trim(txtName.Text) <> "") Then
            FilterExpression += " Employees.EmployeeName Like '%" & txtName.Text.Replace("'", "''") & "%' and "
        End If

        ' A value of 0, or none when the list is empty, means no department filter.
        If (Val(drpDepartment.SelectedValue) <> 0) Then
            ' The selected department id is appended without quotes.
            FilterExpression += " Departments.DepartmentId=" & drpDepartment.SelectedValue & " and "
        End If

        If (drpStatus.SelectedValue <> "All") Then
            FilterExpression += " Employees.Status = '" & drpStatus.SelectedValue.Replace("'", "''") & "' And "
        End If

        If (drpEmployment.SelectedValue <> "All") Then
            FilterExpression += " Employees.EmployementType = '" & drpEmployment.SelectedValue.Replace("'", "''") & "' And "
        End If

        ' Designation is compared by the selected text, which equals the value for a list bound
        ' from plain strings.
        If (drpDesignation.Text <> "All") Then
            FilterExpression += " Employees.Designation = '" & drpDesignation.Text.Replace("'", "''") & "' And "
        End If

        FilterExpression += "  Employees.EmployeeId >0  and "


        ' Leaves the logged-in employee out of the list.
        FilterExpression += " EmployeeId<>" & DirectCast(Session("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).EmployeeId & " "




        Return FilterExpression
    End Function
    Private Sub PopulateDatagrid()
        Dim FilterExpression As String
        Dim count As Integer = 0

        Dim objEmployeeManagement As New eTimeTrackLiteLibrary.Manage.EmployeeManagement
        Dim objDs As DataSet
        ' Builds the first of the chosen month from the two dropdown strings.
        Dim thisMonthDate As New DateTime(drpYear.SelectedValue, drpMonth.SelectedValue, 1, 0, 0, 0)
        lblMonth.Text = thisMonthDate.Month
        lblYear.Text = thisMonthDate.Year
        objDs = New DataSet
        Dim objErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        FilterExpression = ""

        GenerateFilterExpression(FilterExpression)

        eTimeTrackLiteLibrary.Manage.AttendenceManagement.GetEmployeeAttendanceOvertimeDetails(objDs, DirectCast(Session("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).CompanyId, True, FilterExpression, objErr, thisMonthDate)

        ' Day d sits in grid column d + 2, so the first three columns hold other data. Days 1 to
        ' 28 are never hidden here.
        Dim intOffset As Integer = 3

        count = 28

        Dim DaysInMonth As Integer = System.DateTime.DaysInMonth(thisMonthDate.Year, thisMonthDate.Month)

        ' After the loop, count equals DaysInMonth, or stays 28 when the month has 28 days. For a
        ' 30-day month, columns 31 and 32 are shown. The While loop then adds table columns "31"
        ' and "OT31" and hides grid column 34.
        For count = 28 To DaysInMonth - 1
            Dim GridColIndex As Integer = count + intOffset
            dg_AttendanceLogsForOT.Columns(GridColIndex).Visible = True
        Next
        While (count < 31)
            Dim datecolumn As String
            datecolumn = "OT" & (count + 1).ToString
            ' The integer becomes the column name, such as "29". The table then has a day column
            ' and an OT column for every day up to 31, even in a shorter month.
            Dim objtimein As New DataColumn(count + 1)
            objDs.Tables(0).Columns.Add(objtimein)
            Dim objtimeout As New DataColumn(datecolumn)
            objDs.Tables(0).Columns.Add(objtimeout)
            Dim GridColIndex As Integer = count + intOffset
            dg_AttendanceLogsForOT.Columns(GridColIndex).Visible = False

            count = count + 1


        End While

        ' The no-data label is shown only when the query returns no rows.
        If objDs.Tables(0).Rows.Count > 0 Then
            lbl_Data.Visible = False
        Else
            lbl_Data.Visible = True
        End If

        dg_AttendanceLogsForOT.DataSource = objDs
        dg_AttendanceLogsForOT.DataBind()
    End Sub
    ''' <summary>
    ''' Builds "DepartmentId In (2,7)" from the login's department list. On an error message, or an
    ''' empty result, the dropdown is left unbound.
    ''' </summary>
    Private Sub LoadDepartment()
        Dim objErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ObjList As New ArrayList()
        Dim FilterExpression As String = ""
        Dim DepartmentIdList As New ArrayList
        DepartmentIdList = DirectCast(Session("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).EmployeeDepartmentList
        For i As Integer = 0 To DepartmentIdList.Count - 1
            FilterExpression = FilterExpression + "," + CStr(CInt(DepartmentIdList(i)))
        Next
        FilterExpression = FilterExpression.TrimStart(","c)
        FilterExpression = " DepartmentId In (" & FilterExpression & ") "
        eTimeTrackLiteLibrary.Manage.DepartmentManagement.GetDepartmentNamesListESS(ObjList, FilterExpression, objErr)
        If objErr.Message <> "" Then
            Exit Sub
        End If
        If ObjList.Count > 0 Then
            drpDepartment.DataSource = ObjList
            drpDepartment.DataValueField = "Id"
            drpDepartment.DataTextField = "Name"

            drpDepartment.DataBind()

        End If
    End Sub
    Private Sub LoadDesignation()
        Dim ErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim DesignationList As New ArrayList
        ' "All" goes first so it stays at the top after the fetch appends the designations. It
        ' disables the designation filter.
        DesignationList.Add("All")
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetDesignationFromEmployee(DesignationList, ErrorObj)
        If ErrorObj.Message <> "" Then
            Exit Sub
        End If

        drpDesignation.DataSource = DesignationList
        drpDesignation.DataBind()


    End Sub
    Private Sub LoadStatus()
        ' "All" turns off the status filter. The other two values are matched literally.
        Dim statusList() As String = {"All", "Working", "Resigned"}

        drpStatus.DataSource = statusList
        drpStatus.DataBind()

    End Sub
    Private Sub LoadEmployementType()
        Dim ErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim EmployementTypeList As New ArrayList
        EmployementTypeList.Add("All")
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeementTypeFromEmployee(EmployementTypeList, ErrorObj)
        If ErrorObj.Message <> "" Then
            Exit Sub
        End If

        drpEmployment.DataSource = EmployementTypeList
        drpEmployment.DataBind()


    End Sub
    ''' <summary>
    ''' Months are two-digit strings "01" to "12", so the current month is selected by matching the
    ''' same padded text. Years run from 20 before to 19 after the current year, 40 entries.
    ''' </summary>
    Public Sub loadDefaults()
        Dim i As Integer = 0

        txtCode.Text = ""
        txtName.Text = ""
        drpMonth.Items.Clear()
        i = 0
        While (i < 12)
            If (i < 9) Then
                drpMonth.Items.Add("0" & (i + 1))
            Else
                drpMonth.Items.Add((i + 1))
            End If
            i = i + 1
        End While

        If (Now.Month < 10) Then
            drpMonth.Text = "0" & Now.Month
        Else
            drpMonth.Text = Now.Month
        End If

        i = -20
        While (i < 20)
            drpYear.Items.Add(Now.Year + i)
            i = i + 1
        End While
        drpYear.Text = Now.Year
    End Sub
    ''' <summary>
    ''' Returns the last day of the given date's month. For example, any day in a 30-day month gives
    ''' day 30 of that month.
    ''' </summary>
    Public Function LastDayOfMonth(ByVal aDate As Date) As Date
        LastDayOfMonth = New Date(aDate.Year, aDate.Month, DateTime.DaysInMonth(aDate.Year, aDate.Month))

    End Function

    Protected Sub btnGo_Click(sender As Object, e As EventArgs) Handles btnGo.Click
        PopulateDatagrid()

    End Sub

    Protected Sub OnPageIndexChanging(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewPageEventArgs) Handles dg_AttendanceLogsForOT.PageIndexChanging
        ' The new page index must be set before rebinding so the right page renders.
        dg_AttendanceLogsForOT.PageIndex = e.NewPageIndex
        PopulateDatagrid()
    End Sub
    Protected Sub dg_AttendanceLogsForOT_RowCancelingEdit(sender As Object, e As GridViewCancelEditEventArgs) Handles dg_AttendanceLogsForOT.RowCancelingEdit
        lbl_Note.Visible = False
        chk_Note.Visible = False
        ' EditIndex -1 leaves edit mode. The note controls are hidden again.
        dg_AttendanceLogsForOT.EditIndex = -1
        PopulateDatagrid()
    End Sub

    Protected Sub dg_AttendanceLogsForOT_RowEditing(sender As Object, e As GridViewEditEventArgs) Handles dg_AttendanceLogsForOT.RowEditing
        lbl_Note.Visible = True
        chk_Note.Visible = True
        ' The row enters edit mode only after the rebind, which renders its text boxes and
        ' checkboxes.
        dg_AttendanceLogsForOT.EditIndex = e.NewEditIndex
        PopulateDatagrid()
    End Sub

    Protected Sub dg_AttendanceLogsForOT_RowUpdating(sender As Object, e As GridViewUpdateEventArgs) Handles dg_AttendanceLogsForOT.RowUpdating
        Dim i As Integer
        Dim intOffset As Integer = 3
        Dim controlId As String = ""
        Dim EmployeeId As String
        ' The employee id is taken from the text of the first cell of the edited row.
        EmployeeId = dg_AttendanceLogsForOT.Rows(e.RowIndex).Cells(0).Text
        Dim fromDate As New DateTime(CInt(lblYear.Text), CInt(lblMonth.Text), 1, 0, 0, 0)

        ' Round-trips through a string that still gives the first of the month. toDate is then
        ' that month's last day.
        fromDate = CDate(fromDate.ToString("yyyy-MM-01"))

        Dim toDate As DateTime = fromDate.AddMonths(1).AddDays(-1)

        ' Runs once per day of the month last shown in the grid. For example, a 30-day month
        ' gives days 1 to 30.
        For i = 0 To toDate.Day - 1
            Dim thisMonthDate As New DateTime(CInt(lblYear.Text), CInt(lblMonth.Text), i + 1, 0, 0, 0, 0)
            Dim objAttendenceLogs As New eTimeTrackLiteLibrary.Data.Master.AttendenceLogs
            Dim LogId As Integer
            LogId = 0
            Dim LogId_ As New ArrayList
            Dim objErr As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            Dim GridColIndex As Integer = i + intOffset

            ' Each day's attendance log is looked up. Only logs with Status "yes" are updated,
            ' through the row's txt_(day) text box and chk_(day) checkbox.
            eTimeTrackLiteLibrary.Manage.AttendenceManagement.GetEmployeeAttendanceLogDetailsByAttDate(EmployeeId, thisMonthDate.ToString("yyyy-MM-dd"), objAttendenceLogs, objErr)
            If objErr.Message = "" Then
                If objAttendenceLogs.Status = "yes" Then
                    LogId = objAttendenceLogs.AttendanceLogId
                    LogId_.Add(LogId)
                    Dim CheckControlId As String
                    Dim chk As CheckBox
                    Dim control As TextBox
                    Dim ot As Integer = 0
                    Dim OT_control As String
                    Dim nightduty As Boolean = True

                    controlId = "txt_" & (i + 1).ToString
                    CheckControlId = "chk_" & (i + 1).ToString

                    control = TryCast(dg_AttendanceLogsForOT.Rows(e.RowIndex).FindControl(controlId), TextBox)

                    chk = TryCast(dg_AttendanceLogsForOT.Rows(e.RowIndex).FindControl(CheckControlId), CheckBox)


                    ' A text of "-" means no overtime entry, so that day is skipped.
                    If control.Text <> "-" Then

                        nightduty = chk.Checked
                        objErr = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                        ' Each call gets a list holding only this day's log id and a fresh error
                        ' object. On failure, the JS-encoded message is alerted, the update is
                        ' cancelled and the row stays in edit mode. Days already saved in this
                        ' loop stay saved.
                        eTimeTrackLiteLibrary.Manage.AttendenceManagement.UpdateOverTime(LogId_, control.Text, nightduty, objErr)
                        If objErr.Message <> "" Then
                            ClientScript.RegisterStartupScript(Me.GetType(), "OTUpdateError", "alert('" & System.Web.HttpUtility.JavaScriptStringEncode(objErr.Message) & "');", True)
                            e.Cancel = True
                            Exit Sub
                        End If

                    End If
                End If
            End If


        Next

        ' The row leaves edit mode and the grid rebinds only after every day succeeds.
        lbl_Note.Visible = False
        chk_Note.Visible = False
        dg_AttendanceLogsForOT.EditIndex = -1
        PopulateDatagrid()
    End Sub
End Class
