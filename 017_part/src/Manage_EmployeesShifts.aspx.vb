Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' Web page that lists employee shift assignments in an Obout grid and lets the user change or
''' remove them. The listing, the update handler and the delete handler all build their query from
''' GetFilterExpression, so they work on the same set of rows.
''' </summary>
Public Class Manage_EmployeesShifts
    Inherits System.Web.UI.Page

    Protected Column2 As Obout.Grid.Column
    Protected Column1 As Obout.Grid.Column
    Protected Column7 As Obout.Grid.Column
    Protected Column4 As Obout.Grid.Column
    Protected Column5 As Obout.Grid.Column
    Protected Column6 As Obout.Grid.Column
    Protected Column3 As Obout.Grid.Column
    Protected Column8 As Obout.Grid.Column
    Protected Column9 As Obout.Grid.Column
    Protected Column10 As Obout.Grid.Column
    Protected Column11 As Obout.Grid.Column
    Protected Column12 As Obout.Grid.Column
    Protected Column13 As Obout.Grid.Column
    Protected Column14 As Obout.Grid.Column
    Protected Column15 As Obout.Grid.Column
    Protected WithEvents tplEditActualLeavesBtn As Obout.Grid.GridTemplate
    Protected WithEvents tplAddBtn As Obout.Grid.GridTemplate
    Protected WithEvents Dg_EmployeeShifts As Obout.Grid.Grid
    Protected WithEvents txt_EmployeeName As System.Web.UI.WebControls.TextBox
    Protected WithEvents drp_FromDateday As System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_FromDatemonth As System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_FromDateYear As System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_ToDateday As System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_ToDatemonth As System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_ToDateYear As System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents rbtn_ShiftOrShiftCalender As System.Web.UI.WebControls.RadioButtonList
    Protected WithEvents drp_Shift As System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents Lbl_InvalidError As System.Web.UI.WebControls.Label
    ''' <summary>
    ''' Id of the shift assignment being edited or deleted. InsertRecord and DeleteRecord take the
    ''' id from here rather than from the grid record.
    ''' </summary>
    Protected WithEvents hdn_EmployeeShiftId As System.Web.UI.WebControls.HiddenField
    ''' <summary>
    ''' LoadShift fills this with the ids of plain shifts as a comma-separated list, in the same
    ''' order as the names in hdn_Shiftts.
    ''' </summary>
    Protected WithEvents hdn_ShifttsIds As System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_Shiftts As System.Web.UI.WebControls.HiddenField
    ''' <summary>
    ''' Ids of shift calendars, kept in the same order as the names in hdn_ShifttCalendar.
    ''' </summary>
    Protected WithEvents hdn_ShifttCalendarIds As System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_ShifttCalendar As System.Web.UI.WebControls.HiddenField
    ''' <summary>
    ''' Employee id that InsertRecord writes into the updated assignment.
    ''' </summary>
    Protected WithEvents hdn_EmployeeId As System.Web.UI.WebControls.HiddenField
    Protected WithEvents Flyout1 As OboutInc.Flyout2.Flyout
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' The checks run in a fixed order: token, then session, then permissions, then first-load
    ''' data. A failed session check writes its script and exits, so the later steps never run.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        '-----------------Check Authentication---------------------------
        If Not Session("AuthToken") Is Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        '------------------Check Session State---------------------------
        If Session("LoginEmployee") Is Nothing Then
            ' Sends the parent window, not only this page, back to Default.aspx.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub
        End If

        '--------------Call Function For Checking Permission-------------
        CheckPermission()

        ' The date selects, the shift lists and the first grid binding are filled only on the
        ' initial request. Later reloads of the grid go through RebindGrid.
        If Not Page.IsPostBack Then

            LoadFromAndToDate()
            LoadShift()

            PopulateDatagrid()
        End If
    End Sub

    ''' <summary>
    ''' Applies only to users with no departments. The first loop finds the first "Delete" column,
    ''' turns off its delete action and blanks its header. The second loop then blanks any header
    ''' still reading "Edit" or "Delete".
    ''' </summary>
    Public Sub CheckPermission()
        If CType(Session("LoginEmployee"), Employee).EmployeeDepartmentList.Count = 0 Then
            For i As Integer = 0 To Dg_EmployeeShifts.Columns.Count - 1
                If Dg_EmployeeShifts.Columns(i).HeaderText = "Delete" Then
                    Dg_EmployeeShifts.Columns(i).HeaderText = ""
                    Dg_EmployeeShifts.Columns(i).AllowDelete = False
                    Exit For
                End If
            Next
            For i As Integer = 0 To Dg_EmployeeShifts.Columns.Count - 1
                If Dg_EmployeeShifts.Columns(i).HeaderText = "Delete" Or Dg_EmployeeShifts.Columns(i).HeaderText = "Edit" Then
                    Dg_EmployeeShifts.Columns(i).HeaderText = ""
                End If
            Next


        End If
    End Sub

    ''' <summary>
    ''' Grid handler that updates an existing assignment. The ownership lookup runs only when the
    ''' user has departments. For a user with none, the view stays empty and the update is always
    ''' refused.
    ''' </summary>
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim objError As New ErrorObj
        Dim objManagementSystem As New EmployeeShift
        Dim strFromDate As String
        Dim strToDate As String

        objManagementSystem.EmployeeShiftId = hdn_EmployeeShiftId.Value
        Dim objDvOwnShift As New DataView
        If CType(Session("LoginEmployee"), Employee).EmployeeDepartmentList.Count > 0 Then
            ' Appends the row id to the page's normal filter, so a row is found only if the user
            ' could already see it in the grid.
            EmployeeShiftManagement.GetEmployeeShiftDetailsWithFilterExperession(objDvOwnShift, CType(Session("LoginEmployee"), Employee).CompanyId, True, GetFilterExpression() & " and EmployeeShiftId=" & objManagementSystem.EmployeeShiftId, objError, " ASC")
        End If
        If objError.Message <> "" OrElse objDvOwnShift.Count = 0 Then
            e.Record("Error") = "You do not have permission to update this record."
            Exit Sub
        End If

        ' Joins the year, month and day select values with hyphens. The result is checked by
        ' ValidateTime before it is assigned.
        strFromDate = drp_FromDateYear.Value & "-" & drp_FromDatemonth.Value & "-" & drp_FromDateday.Value
        ' A bad from date stops the handler before the to date is read. Every outcome, success
        ' included, is reported through the record's Error field.
        If CommonFunctions.ValidateTime(strFromDate) = False Then
            e.Record("Error") = "Please enter valid from date."
            Exit Sub
        Else
            objManagementSystem.FromDate = strFromDate
        End If
        strToDate = drp_ToDateYear.Value & "-" & drp_ToDatemonth.Value & "-" & drp_ToDateday.Value
        If CommonFunctions.ValidateTime(strToDate) = False Then
            e.Record("Error") = "Please enter valid to date."
            Exit Sub
        Else
            objManagementSystem.ToDate = strToDate
        End If

        ' The shift type and shift id come from the grid record, while the dates and the employee
        ' come from page controls.
        objManagementSystem.ShiftType = CType(e.Record("ShiftType"), String)
        objManagementSystem.ShiftId = CType(e.Record("ShiftId"), Integer)
        objManagementSystem.EmployeeId = hdn_EmployeeId.Value

        EmployeeShiftManagement.UpdateEmployeeShiftById(objManagementSystem, objError)

        If objError.Message <> "" Then
            e.Record("Error") = objError.Message
        Else
            e.Record("Error") = "EmployeeShift Updated Successfully. "
        End If

    End Sub

    ''' <summary>
    ''' Grid callback that reloads the rows using the current filter.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As EventArgs)
        PopulateDatagrid()
    End Sub

    ''' <summary>
    ''' Uses the same ownership check as InsertRecord, so a user with no departments can never
    ''' delete.
    ''' </summary>
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim objError As New ErrorObj
        Dim IdArraylist As New ArrayList
        Dim intEmployeeShiftId As Integer

        ' CType raises an exception if the hidden field is empty or not numeric.
        intEmployeeShiftId = CType(hdn_EmployeeShiftId.Value, Integer)
        Dim objDvOwnShift As New DataView
        If CType(Session("LoginEmployee"), Employee).EmployeeDepartmentList.Count > 0 Then
            EmployeeShiftManagement.GetEmployeeShiftDetailsWithFilterExperession(objDvOwnShift, CType(Session("LoginEmployee"), Employee).CompanyId, True, GetFilterExpression() & " and EmployeeShiftId=" & intEmployeeShiftId, objError, " ASC")
        End If
        If objError.Message <> "" OrElse objDvOwnShift.Count = 0 Then
            e.Record("Error") = "You do not have permission to delete this record."
            Exit Sub
        End If
        ' DeleteEmployeeShiftById takes a list of ids, so the single id is wrapped in a
        ' one-element list.
        IdArraylist.Add(intEmployeeShiftId)

        EmployeeShiftManagement.DeleteEmployeeShiftById(IdArraylist, objError)
        If objError.Message <> "" Then
            e.Record("Error") = objError.Message
        Else
            e.Record("Error") = "Employee Shift Deleted Successfully. "
        End If
    End Sub

    ''' <summary>
    ''' If the lookup returns an error, the message is shown in an alert and the grid is left
    ''' unbound.
    ''' </summary>
    Private Sub PopulateDatagrid()

        Dim objError As New ErrorObj
        Dim objDvEmployeeShift As New DataView

        Dim strExpression As String
        strExpression = GetFilterExpression()

        EmployeeShiftManagement.GetEmployeeShiftDetailsWithFilterExperession(objDvEmployeeShift, CType(Session("LoginEmployee"), Employee).CompanyId, True, strExpression, objError, " ASC")

        If objError.Message <> "" Then
            ShowError(objError.Message)
        Else
            Dg_EmployeeShifts.DataSource = objDvEmployeeShift
            Dg_EmployeeShifts.DataBind()
        End If
    End Sub

    ''' <summary>
    ''' Builds the filter text used by every grid query. For departments 3 and 8 it returns "
    ''' DepartmentId in(3,8) and   EmployeeId&gt;0 ". For a user with no departments and employee id
    ''' 12 it returns "EmployeeId=12 and   EmployeeId&gt;0 ".
    ''' </summary>
    Public Function GetFilterExpression() As String
        Dim strExpression As String = ""
        Dim arrDepartmentIds As New ArrayList

        arrDepartmentIds = CType(Session("LoginEmployee"), Employee).EmployeeDepartmentList
        If CType(Session("LoginEmployee"), Employee).EmployeeDepartmentList.Count > 0 Then
            'Departments

            strExpression = " DepartmentId in("
            For Each DepartmentId As Integer In arrDepartmentIds
                strExpression = strExpression & DepartmentId & ","
            Next
            ' The list has at least one entry here, so a comma always exists. Cutting at the last
            ' comma removes the trailing separator before the bracket is closed.
            strExpression = strExpression.Remove(strExpression.LastIndexOf(",")) & ") and "
        Else
            strExpression = "EmployeeId=" & CType(Session("LoginEmployee"), Employee).EmployeeId & " and "
        End If

        strExpression = strExpression & "  EmployeeId>0 "

        Return strExpression
    End Function

    Private Sub ShowError(ByVal Message As String)
        ' JavaScriptStringEncode escapes quotes and line breaks so the message fits inside the
        ' single-quoted alert. The fixed key "LoadError" means only the first script registered
        ' under it in a request is emitted.
        ClientScript.RegisterStartupScript(Me.GetType(), "LoadError", "alert('" & System.Web.HttpUtility.JavaScriptStringEncode(Message) & "');", True)
    End Sub

    ''' <summary>
    ''' Fills the day, month and year selects for both the from date and the to date.
    ''' </summary>
    Public Sub LoadFromAndToDate()
        CommonFunctions.LoadCalender(drp_FromDateYear, drp_FromDatemonth, drp_FromDateday)
        CommonFunctions.LoadCalender(drp_ToDateYear, drp_ToDatemonth, drp_ToDateday)
    End Sub

    ''' <summary>
    ''' Builds the hidden lists the client side uses for shift choices. For shifts (1, "A") and (2,
    ''' "B"), the id list becomes "1,2" and the name list becomes "A,B".
    ''' </summary>
    Private Sub LoadShift()
        Dim lstShift As New ArrayList
        Dim lstShiftCalendar As New ArrayList

        hdn_Shiftts.Value = ""
        hdn_ShifttCalendar.Value = ""
        Dim objError As New ErrorObj
        ShiftManagement.GetShiftNamesListByShiftType("Shift", lstShift, objError)
        ' A failed lookup is shown as an alert, but the loop still runs over whatever the list
        ' holds.
        If objError.Message <> "" Then ShowError(objError.Message)
        For Each record As RecordList In lstShift

            hdn_ShifttsIds.Value = hdn_ShifttsIds.Value & record.Id & ","
            hdn_Shiftts.Value = hdn_Shiftts.Value & record.Name & ","
        Next

        ' The same error object is passed on to the shift calendar lookup.
        ShiftManagement.GetShiftNamesListByShiftType("ShiftCalendar", lstShiftCalendar, objError)
        If objError.Message <> "" Then ShowError(objError.Message)
        For Each record As RecordList In lstShiftCalendar

            hdn_ShifttCalendarIds.Value = hdn_ShifttCalendarIds.Value & record.Id & ","
            hdn_ShifttCalendar.Value = hdn_ShifttCalendar.Value & record.Name & ","
        Next
        ' The trailing comma is trimmed only when a comma exists, so an empty result leaves the
        ' value unchanged.
        If hdn_ShifttsIds.Value.LastIndexOf(",") >= 0 Then hdn_ShifttsIds.Value = hdn_ShifttsIds.Value.Remove(hdn_ShifttsIds.Value.LastIndexOf(","))
        If hdn_Shiftts.Value.LastIndexOf(",") >= 0 Then hdn_Shiftts.Value = hdn_Shiftts.Value.Remove(hdn_Shiftts.Value.LastIndexOf(","))
        If hdn_ShifttCalendarIds.Value.LastIndexOf(",") >= 0 Then hdn_ShifttCalendarIds.Value = hdn_ShifttCalendarIds.Value.Remove(hdn_ShifttCalendarIds.Value.LastIndexOf(","))
        If hdn_ShifttCalendar.Value.LastIndexOf(",") >= 0 Then hdn_ShifttCalendar.Value = hdn_ShifttCalendar.Value.Remove(hdn_ShifttCalendar.Value.LastIndexOf(","))

    End Sub

End Class
