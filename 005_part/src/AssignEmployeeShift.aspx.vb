' Lets a logged-in user assign a shift or shift calendar to one or more employees over a date
' range. Every request first passes referrer and auth-token checks, then rebinds the employee
' grid; the shift dropdown and date dropdowns are filled only on the first load. The assign button
' builds one EmployeeShift from the dropdowns and the grid's selected rows and saves it inside a
' shared lock. Changing the shift-type radio list reloads the shift dropdown for that type.
Imports System
Imports System.Collections
Imports System.Data
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Obout.Grid
Imports eTimeTrackLiteLibrary

Partial Class Manage_AssignEmployeeShift
    Inherits System.Web.UI.Page

    Private Shared Lock As New Object


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' For any path not containing "Default", a request with no referrer leaves prevPage empty
        ' and is sent to logout.
        If Not Request.FilePath.Contains("Default") Then 'JUST A PRECAUTION, PLEASE ALSO CHECK Default.aspx.vb
            Dim prevPage As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                prevPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If prevPage = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' Both the session token and the cookie must exist and match; if either is missing or they
        ' differ, the user is sent to logout, and Response.Redirect ends the response by default.
        If Not (Session("AuthToken") Is Nothing Or Request.Cookies("AuthToken") Is Nothing) Then
            If Not (Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value)) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If (Session("LoginUser") Is Nothing) Then
            ' Redirects the parent window rather than this page, so the login page replaces the
            ' whole frameset.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub
        End If
        ' Only the first request fills the shift and date lists, so postbacks keep the user's
        ' selections; the grid below is rebound on every request.
        If Not Page.IsPostBack Then
            LoadShift(rbtn_ShiftOrShiftCalendar.SelectedValue)
            LoadFromAndToDate()
        End If
        PopulateDatagrid()
    End Sub
    Private Sub PopulateDatagrid()
        Dim objErr As New Data.Common.ErrorObj
        Dim dv As New DataView
        ' Errors come back through objErr.Message; when it is non-empty the grid is left unbound
        ' and only the message is shown.
        Manage.EmployeeManagement.GetEmployeeDetailsWithFilterExperession(dv, CType(Session("LoginUser"), Data.Admin.User).CompanyIdList, CType(Session("LoginUser"), Data.Admin.User).AccessInvisible, " EmployeeId>0 ", objErr, " asc")
        If objErr.Message <> "" Then
            lbl_Message.Text = objErr.Message
            Exit Sub
        End If
        ' Renamed so that btn_AssignShift_Click can read row("EmployeeId") from the selected
        ' records by that exact key.
        dv.Table.Columns("EMPLOYEEID").ColumnName = "EmployeeId"
        Dg_Employees.DataSource = dv
        Dg_Employees.DataBind()
    End Sub
    Sub LoadFromAndToDate()
        Utilities.CommonFunctions.LoadCalender(drp_FromYear, drp_Frommonth, drp_Fromday)
        Utilities.CommonFunctions.LoadCalender(drp_ToYear, drp_Tomonth, drp_Today)
        ' Only the day is set to today here; year and month keep whatever LoadCalender selected.
        drp_Fromday.Value = Now.Day
        drp_Today.Value = Now.Day
    End Sub
    Private Sub LoadShift(ByVal ShiftType As String)
        drp_Shift.Items.Clear()
        Dim ShiftList As New ArrayList
        Dim ShifttCalendarList As New ArrayList
        Dim objErr As Data.Common.ErrorObj
        ' The hidden shift fields are cleared on each reload so they never hold values from the
        ' previous shift type.
        hdn_Shiftts.Value = ""
        hdn_ShifttCalendar.Value = ""
        objErr = New Data.Common.ErrorObj()
        eTimeTrackLiteLibrary.Manage.ShiftManagement.GetShiftNamesListByShiftType(ShiftType, ShiftList, objErr)
        If objErr.Message <> "" Then
            lbl_Message.Text = objErr.Message
            Exit Sub
        End If
        ' Each item in ShiftList must expose Id and Name properties for this binding to work.
        drp_Shift.DataSource = ShiftList
        drp_Shift.DataValueField = "Id"
        drp_Shift.DataTextField = "Name"
        drp_Shift.DataBind()
    End Sub

    Protected Sub btn_AssignShift_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_AssignShift.Click
        ' The lock is Shared, so every request in the application waits here, not just repeat
        ' clicks by one user.
        SyncLock Lock 'Needed to avoid double entry when user clicks on the button multiple times
            Dim EmployeeShift As New Data.Master.EmployeeShift
            If drp_Shift.Value = "" Then
                lbl_Message.Text = "Please select a shift"
                Exit Sub
            End If
            EmployeeShift.ShiftId = drp_Shift.Value
            Dim objErr As New Data.Common.ErrorObj
            Dim strFromDate As String = ""
            Dim StrTodate As String = ""
            ' Dates are built as year-month-day strings from the dropdowns and parsed with CDate
            ' only after ValidateTime accepts them.
            strFromDate = drp_FromYear.Value + "-" + drp_Frommonth.Value + "-" + drp_Fromday.Value
            StrTodate = drp_ToYear.Value + "-" + drp_Tomonth.Value + "-" + drp_Today.Value
            If Not eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(strFromDate) Then
                lbl_Message.Text = "Please enter valid from date"
                Exit Sub
            End If
            If Not eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(StrTodate) Then
                lbl_Message.Text = "Please enter valid to date"
                Exit Sub
            End If
            EmployeeShift.FromDate = CDate(strFromDate)
            EmployeeShift.ToDate = CDate(StrTodate)
            EmployeeShift.ShiftType = rbtn_ShiftOrShiftCalendar.SelectedValue
            Dim list As ArrayList = New ArrayList()
            If Not Dg_Employees.SelectedRecords Is Nothing Then
                Dim row As Hashtable
                ' Each selected record is a Hashtable of the row's column values.
                For Each row In Dg_Employees.SelectedRecords
                    list.Add(row("EmployeeId"))
                Next
            End If
            If list.Count = 0 Then
                lbl_Message.Text = "Please Select Atleast One Employee"
                Exit Sub
            End If
            EmployeeShift.EmployeeList = list
            EmployeeShift.LastModifiedBy = CType(Session("LoginUser"), Data.Admin.User).Login

            If EmployeeShift.EmployeeShiftId = 0 Then
                Manage.EmployeeShiftManagement.AddEmployeeShift(EmployeeShift, objErr)
                If objErr.Message <> "" Then
                    lbl_Message.Text = objErr.Message
                Else
                    ' Blue is set only on success; error messages keep the label's existing
                    ' colour.
                    lbl_Message.ForeColor = Drawing.Color.Blue
                    lbl_Message.Text = "Employee Shift Added Successfully. "
                End If
            End If
        End SyncLock
        ' Runs only when the code reaches the end of the lock; every validation Exit Sub above
        ' leaves the grid selection in place so the user can correct and resubmit.
        Dg_Employees.SelectedRecords = Nothing
    End Sub
    Protected Sub rbtn_ShiftOrShiftCalendar_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtn_ShiftOrShiftCalendar.SelectedIndexChanged
        ' Reloads the shift dropdown with the shifts of the newly chosen type.
        LoadShift(rbtn_ShiftOrShiftCalendar.SelectedValue)
    End Sub
End Class
