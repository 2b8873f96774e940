' Shows a month of per-day attendance and overtime for filtered employees in a grid, and lets the
' user edit and save one employee's overtime row. Page_Load checks the referrer, the auth token
' and the logged-in user. On the first request it fills the filter dropdowns and month/year
' defaults before PopulateDatagrid runs. PopulateDatagrid turns the filters into a condition
' string, fetches a DataSet for the chosen month and adjusts the day columns to the month's
' length. It records the bound month in lblMonth and lblYear, and RowUpdating reads these back to
' save each day's overtime through AttendenceManagement.UpdateOverTime.
Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

Partial Public Class Manage_EmployeeOTRegister
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Any page other than a Default page needs a referrer; a direct request with no referrer
        ' leaves previousPage empty and is sent to LogOut.aspx.
        If Not Request.FilePath.Contains("Default") Then
            Dim previousPage As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                previousPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If (previousPage = "") Then
                Response.Redirect(("~/LogOut.aspx"))
            End If
        End If
        Session("ShiftEdit") = "Edit"

        ' The session token and the AuthToken cookie must both exist and match; otherwise the user
        ' is logged out, and Response.Redirect ends the request there.
        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect(("~/LogOut.aspx"))
            End If
        Else
            Response.Redirect(("~/LogOut.aspx"))
        End If

        If Session("LoginUser") Is Nothing Then
            ' With no logged-in user, the script sends the parent frame back to the login page
            ' instead of redirecting only this page.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            Call CheckPermission()
            If Not Page.IsPostBack Then
                lbl_Note.Visible = False
                chk_Note.Visible = False
                ' The dropdowns must be bound before drpStatus is set to "Working", and
                ' loadDefaults must fill drpYear and drpMonth before PopulateDatagrid builds its
                ' date from them.
                Call LoadCompany()
                Call LoadDepartment()
                Call LoadDesignation()
                Call LoadStatus()
                Call LoadEmployementType()
                Call loadDefaults()
                drpStatus.SelectedValue = "Working"
                Call PopulateDatagrid()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every clause ends in " and ", and the fixed EmployeeId clause always closes the chain, so
    ''' any mix of filters gives valid syntax. For example, code " E01 " gives "
    ''' Employees.EmployeeCode = 'E01' and   Employees.EmployeeId &gt;0 ". The result is both
    ''' written to the ByRef argument and returned.
    ''' </summary>
    Function GenerateFilterExpression(ByRef FilterExpression As String) As String

        FilterExpression = ""
        If Trim(txtCode.Text) <> "" Then
            ' Single quotes in typed text are doubled so they stay inside the quoted literal.
            FilterExpression = FilterExpression & " Employees.EmployeeCode = '" & Replace(Trim(txtCode.Text), "'", "''") & "' and "
        End If
        If Trim(txtName.Text) <> "" Then
            FilterExpression = FilterExpression & " Employees.EmployeeName Like '%" & Replace(txtName.Text, "'", "''") & "%' and "
        End If

        ' An Id of 0 means no department filter; the company list's "All" entry uses Id 0 for the
        ' same reason.
        If CDbl(drpDepartment.SelectedValue) <> 0 Then
            FilterExpression = FilterExpression & " Departments.DepartmentId=" & drpDepartment.SelectedValue & " and "
        End If

        If CDbl(drpCompny.SelectedValue) <> 0 Then
            FilterExpression = FilterExpression & " Companies.CompanyId=" & drpCompny.SelectedValue & " and "
        End If

        ' Status, employment type and designation are skipped only when their text is exactly
        ' "All", the first item each loader inserts.
        If drpStatus.SelectedValue <> "All" Then
            FilterExpression = FilterExpression & " Employees.Status = '" & Replace(drpStatus.SelectedValue, "'", "''") & "' And "
        End If

        If drpEmployment.SelectedValue <> "All" Then
            FilterExpression = FilterExpression & " Employees.EmployementType = '" & Replace(drpEmployment.SelectedValue, "'", "''") & "' And "
        End If
        If drpDesignation.Text <> "All" Then
            FilterExpression = FilterExpression & " Employees.Designation = '" & Replace(drpDesignation.Text, "'", "''") & "' And "
        End If


        FilterExpression = FilterExpression & "  Employees.EmployeeId >0 "


        Return FilterExpression
    End Function

    Private Sub PopulateDatagrid()
        Dim FilterExpression As String
        Dim dgListCount As Integer = 0
        Dim daysInmonth As Integer
        Dim Em As New eTimeTrackLiteLibrary.Manage.EmployeeManagement
        Dim dt As DataTable
        Dim ds As DataSet
        Dim ErrDesc As ErrorObj
        ' Month and year come from the dropdown strings ("03", "2024") and are converted to
        ' integers, so the grid always starts at day 1 of the chosen month.
        Dim selectedDate As DateTime = New DateTime(drpYear.SelectedValue, drpMonth.SelectedValue, 1, 0, 0, 0)
        ' These labels remember which month the grid was bound for; RowUpdating uses them, not the
        ' dropdowns, so changing the dropdowns before saving does not shift the dates.
        lblMonth.Text = selectedDate.Month
        lblYear.Text = selectedDate.Year
        ds = New DataSet
        ErrDesc = New ErrorObj
        FilterExpression = ""
        GenerateFilterExpression(FilterExpression)


        eTimeTrackLiteLibrary.Manage.AttendenceManagement.GetEmployeeAttendanceOvertimeDetails(ds, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, FilterExpression, ErrDesc, selectedDate)


        ' Day d is shown in grid column d + 2, since the first three columns come before day 1.
        ' Days 1 to 28 are always present.
        Dim n As Integer = 3
        dgListCount = 28
        daysInmonth = System.DateTime.DaysInMonth(selectedDate.Year, selectedDate.Month)
        ' Shows the columns for days 29 up to the month's last day; for April, columns 31 and 32
        ' (days 29 and 30) are made visible.
        While dgListCount < daysInmonth
            Dim i As Integer = dgListCount + n
            dg_AttendanceLogsForOT.Columns(i).Visible = True

            dgListCount += 1
        End While
        ' For the days the month lacks, hides the grid column and adds empty day and "OT" columns
        ' to the table so the grid's bindings still find them. For February in a non-leap year
        ' this adds "29", "OT29" to "31", "OT31" and hides columns 31 to 33.
        While dgListCount < 31

            Dim OTColumnName As String = "OT" & CStr(dgListCount + 1)
            Dim DateColumn As DataColumn = New DataColumn(CStr(dgListCount + 1))
            ds.Tables(0).Columns.Add(DateColumn)
            Dim OTColumn As DataColumn = New DataColumn(OTColumnName)
            ds.Tables(0).Columns.Add(OTColumn)

            Dim index As Integer = dgListCount + n
            dg_AttendanceLogsForOT.Columns(index).Visible = False

            dgListCount += 1
        End While
        dg_AttendanceLogsForOT.DataSource = ds
        dg_AttendanceLogsForOT.DataBind()

    End Sub

    Private Sub LoadCompany()
        Dim Err As New ErrorObj
        Dim arrCompanyIdName As New Collections.ArrayList
        ' An "All" entry with Id 0 goes first, and the library then appends the companies allowed
        ' by the user's CompanyIdList and AccessInvisible settings.
        Dim RecObj As New RecordList
        RecObj.Id = 0
        RecObj.Name = "All"
        arrCompanyIdName.Add(RecObj)
        eTimeTrackLiteLibrary.Manage.CompanyManagement.GetCompanyNamesList(arrCompanyIdName, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, Err)

        ' On a library error the dropdown is left unbound.
        If Err.Message <> "" Then
        Else
            If arrCompanyIdName.Count > 0 Then
                drpCompny.DataSource = arrCompanyIdName
                drpCompny.DataValueField = "Id"
                drpCompny.DataTextField = "Name"
                drpCompny.DataBind()

            End If
        End If
    End Sub

    Private Sub LoadDepartment()
        Dim Err As New ErrorObj
        Dim arrDepartIdName As New Collections.ArrayList
        eTimeTrackLiteLibrary.Manage.DepartmentManagement.GetDepartmentNamesList(arrDepartIdName, Err)

        If Err.Message <> "" Then
        Else
            If arrDepartIdName.Count > 0 Then
                drpDepartment.DataSource = arrDepartIdName
                drpDepartment.DataValueField = "Id"
                drpDepartment.DataTextField = "Name"
                drpDepartment.DataBind()

            End If
        End If
    End Sub

    Private Sub LoadDesignation()
        Dim Err As New ErrorObj
        Dim arrDesignations As New Collections.ArrayList
        ' "All" is inserted before the library adds the designations, so it stays first and is the
        ' value GenerateFilterExpression ignores.
        arrDesignations.Add("All")
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetDesignationFromEmployee(arrDesignations, Err)

        If Err.Message <> "" Then
        Else
            drpDesignation.DataSource = arrDesignations
            drpDesignation.DataBind()
        End If
    End Sub

    Private Sub LoadStatus()
        ' These strings must match the "Working" set in Page_Load and the "All" check in the
        ' filter.
        Dim arrstatus() As String = {"All", "Working", "Resigned"}
        drpStatus.DataSource = arrstatus
        drpStatus.DataBind()
    End Sub

    Private Sub LoadEmployementType()
        Dim Err As New ErrorObj
        Dim arrEmployementType As New Collections.ArrayList
        arrEmployementType.Add("All")
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeementTypeFromEmployee(arrEmployementType, Err)

        If Err.Message <> "" Then
        Else
            drpEmployment.DataSource = arrEmployementType
            drpEmployment.DataBind()
        End If
    End Sub

    Sub loadDefaults()
        Dim i As Integer = 0
        txtCode.Text = ""
        txtName.Text = ""

        drpMonth.Items.Clear()

        ' Months are added as "01" to "12", so the current month is selected below with the same
        ' two-digit padding.
        For i = 0 To 11 Step 1
            If i < 9 Then
                drpMonth.Items.Add("0" & (i + 1).ToString())
            Else
                drpMonth.Items.Add((i + 1).ToString())
            End If
        Next
        If Now.Month < 10 Then
            drpMonth.Text = "0" & Now.Month.ToString()
        Else
            drpMonth.Text = Now.Month.ToString()
        End If

        ' Offers 40 years, from twenty before the current year to nineteen after, with the current
        ' year selected.
        For i = -20 To 19 Step 1
            drpYear.Items.Add((Now.Year + i).ToString())
        Next
        drpYear.Text = Now.Year.ToString()

    End Sub

    Public Sub CheckPermission()
        ' Users whose PermissionNameList lacks "AttendanceLogs" are redirected before any data is
        ' loaded.
        If (CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("AttendanceLogs") = False) Then
            Response.Redirect("~/UserPermissions.aspx")
        Else
            If (CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("AttendanceLogs") = False) Then
                Session("ShiftEdit") = ""
            End If

        End If
    End Sub

    Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)


    End Sub

    ''' <summary>
    ''' Builds the date from the month's day count, for example 2024-02-10 gives 2024-02-29.
    ''' </summary>
    Function LastDayOfMonth(ByVal aDate As Date) As Date
        Dim dRet As DateTime = New DateTime(aDate.Year, aDate.Month, DateTime.DaysInMonth(aDate.Year, aDate.Month))
        LastDayOfMonth = dRet
    End Function

    Protected Sub btnGo_Click(sender As Object, e As EventArgs) Handles btnGo.Click
        Call PopulateDatagrid()
    End Sub

    Public Sub UpdateOT()


    End Sub

    Protected Sub OnPageIndexChanging(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewPageEventArgs) Handles dg_AttendanceLogsForOT.PageIndexChanging
        ' The grid is refetched on every bind, so changing the page index needs a full
        ' PopulateDatagrid.
        dg_AttendanceLogsForOT.PageIndex = e.NewPageIndex
        PopulateDatagrid()
    End Sub
    Protected Sub dg_AttendanceLogsForOT_RowCancelingEdit(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewCancelEditEventArgs) Handles dg_AttendanceLogsForOT.RowCancelingEdit
        ' The note label and checkbox are shown only while a row is in edit mode.
        lbl_Note.Visible = False
        chk_Note.Visible = False
        dg_AttendanceLogsForOT.EditIndex = -1
        Call PopulateDatagrid()
    End Sub
    Protected Sub dg_AttendanceLogsForOT_RowEditing(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewEditEventArgs) Handles dg_AttendanceLogsForOT.RowEditing
        lbl_Note.Visible = True
        chk_Note.Visible = True
        dg_AttendanceLogsForOT.EditIndex = e.NewEditIndex
        Call PopulateDatagrid()
    End Sub
    Protected Sub dg_AttendanceLogsForOT_RowUpdating(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewUpdateEventArgs) Handles dg_AttendanceLogsForOT.RowUpdating
        Dim OtStartingIndex As Integer = 3
        Dim IsAuto As String = ""
        ' The employee code is read from the first cell of the edited row and is used to look up
        ' each day's attendance log.
        Dim EmployeeCode As String = dg_AttendanceLogsForOT.Rows(e.RowIndex).Cells(0).Text
        Dim selectedDate As DateTime = New DateTime(drpYear.SelectedValue, drpMonth.SelectedValue, 1, 0, 0, 0)
        Dim i As Integer
        Dim saveFailed As Boolean = False
        Dim attDate As DateTime = selectedDate
        Dim firstDayOfMonth As DateTime = CDate(selectedDate.ToString("yyyy-MM-01"))

        ' The last day of the month the grid was built for, for example 31 for March, sets how
        ' many days are saved.
        attDate = LastDayOfMonth(New DateTime(CInt(lblYear.Text), CInt(lblMonth.Text), 1))

        ' Runs once per day of the bound month; for 2024 and 2 this is i = 0 to 28, matching
        ' controls txt_1 to txt_29 and chk_1 to chk_29.
        For i = 0 To attDate.Day - 1
            Dim selAttDate As DateTime = New DateTime(CInt(lblYear.Text), CInt(lblMonth.Text), i + 1, 0, 0, 0, 0)
            Dim attendance As New AttendenceLogs
            Dim attendanceLogId As Integer = 0
            Dim AttendanceLogList As New ArrayList
            Dim ErrDesc As New ErrorObj
            Dim TotalOtIndex As Integer = i + OtStartingIndex
            AttendenceManagement.GetEmployeeAttendanceLogDetailsByAttDate(EmployeeCode, selAttDate.ToString("yyyy-MM-dd"), attendance, ErrDesc)
            ' Days whose lookup fails, or whose log status is not "yes", are skipped without
            ' saving.
            If ErrDesc.Message = "" Then
                If attendance.Status = "yes" Then
                    attendanceLogId = attendance.AttendanceLogId
                    ' A fresh list is made on each pass, so each UpdateOverTime call receives
                    ' exactly one log Id.
                    AttendanceLogList.Add(attendanceLogId)
                    Dim TotalOt As Integer = 0
                    Dim IsAutoOT As Boolean = True
                    Dim OTFieldId As String = "txt_" + (i + 1).ToString()
                    Dim OTChkId As String = "chk_" + (i + 1).ToString()
                    Dim OTTxtCtl As TextBox = TryCast(dg_AttendanceLogsForOT.Rows(e.RowIndex).FindControl(OTFieldId), TextBox)
                    Dim OTChkCtl As CheckBox = TryCast(dg_AttendanceLogsForOT.Rows(e.RowIndex).FindControl(OTChkId), CheckBox)
                    ' A "-" in the text box means the day has no overtime to save; otherwise the
                    ' text and the checkbox (auto overtime) are saved.
                    If Not OTTxtCtl.Text = "-" Then

                        IsAutoOT = OTChkCtl.Checked
                        ErrDesc = New ErrorObj
                        AttendenceManagement.UpdateOverTime(AttendanceLogList, OTTxtCtl.Text, IsAutoOT, ErrDesc)
                        ' A failed save does not stop the loop, so later days are still saved; the
                        ' failure is only reported once all days are done.
                        If ErrDesc.Message <> "" Then
                            saveFailed = True
                        End If
                    End If
                End If
            End If

        Next
        If saveFailed Then
            ' Cancelling keeps the row in edit mode so the user can correct it, and the alert
            ' tells them the save did not complete.
            e.Cancel = True
            ClientScript.RegisterStartupScript(Me.GetType(), "OTSaveError", "alert('Overtime could not be saved.');", True)
            Exit Sub
        End If
        lbl_Note.Visible = False
        chk_Note.Visible = False
        ' After every day saves, the row leaves edit mode and the grid is refetched to show the
        ' stored values.
        dg_AttendanceLogsForOT.EditIndex = -1
        PopulateDatagrid()
    End Sub

End Class
