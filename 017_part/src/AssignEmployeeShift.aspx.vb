Imports eTimeTrackLiteLibrary

Partial Class Manage_AssignEmployeeShift
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Each request first checks that the session and cookie AuthToken values both exist and match;
    ''' on any mismatch or absence the user is redirected to LogOut.aspx, and Response.Redirect ends
    ''' the response there.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        ' Without a LoginEmployee in session, a script reloads the parent window to Default.aspx
        ' instead of rendering this page.
        If Not Session("LoginEmployee") Is Nothing Then

            ' Shifts, date pickers and the grid are filled only on first load; on postbacks their
            ' values come back from the page state.
            If Not Page.IsPostBack Then
                LoadShift()
                LoadFromAndToDate()
                PopulateDatagrid()
            End If
        Else
            Response.Write("<script type='text/javascript'>window.parent.location.href='./Default.aspx'</script>")
        End If
    End Sub
    Private Sub PopulateDatagrid()
        Dim ObjError As New Data.Common.ErrorObj
        Dim Ds As New DataView
        Dim filterExpr As String
        filterExpr = GetFilterExpression()
        ' The filter built by GetFilterExpression limits the employees listed, sorted ascending.
        Manage.EmployeeManagement.GetEmployeeDetailsWithFilterExperession(Ds, CStr(CType(Session("LoginEmployee"), Data.Master.Employee).CompanyId), True, filterExpr, ObjError, " asc")
        ' On error the grid is left unbound and no message is shown.
        If ObjError.Message <> "" Then
            Return
        Else
            ' The rename gives selected grid records the "EmployeeId" key that
            ' btn_AssignShift_Click reads.
            Ds.Table.Columns("EMPLOYEEID").ColumnName = "EmployeeId"
            Dg_Employees.DataSource = Ds
            Dg_Employees.DataBind()
        End If

    End Sub
    ''' <summary>
    ''' Builds a DataView filter, e.g. departments 3 and 7 with login employee 12 give "
    ''' DepartmentId in(3,7) and EmployeeId&lt;&gt;12 and   EmployeeId&gt;0 ".
    ''' </summary>
    Function GetFilterExpression() As String
        Dim FilterExpr As String
        Dim DepartmentIDs As ArrayList 'List of departmentids of employee for whom access to current user is permitted.
        Dim DepartmentID As Integer
        FilterExpr = ""
        DepartmentIDs = New ArrayList
        DepartmentIDs = CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeDepartmentList

        ' With no permitted departments the filter falls back to the login employee alone.
        If CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeDepartmentList.Count > 0 Then
            FilterExpr = " DepartmentId in("
            For Each DepartmentID In DepartmentIDs
                FilterExpr = FilterExpr & DepartmentID & ","
            Next

            ' The Count check guarantees at least one trailing comma to strip before closing the
            ' list.
            FilterExpr = FilterExpr.Remove(FilterExpr.LastIndexOf(",")) & ") and EmployeeId<>" & CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeId & " and "

        Else
            FilterExpr = "EmployeeId=" & CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeId & " and "
        End If

        ' Both branches end in " and ", so this clause is always needed to complete the
        ' expression.
        FilterExpr = FilterExpr & "  EmployeeId>0 "
        Return FilterExpr

    End Function
    ''' <summary>
    ''' Both date pickers start on today's day of the month.
    ''' </summary>
    Sub LoadFromAndToDate()
        Utilities.CommonFunctions.LoadCalender(drp_FromYear, drp_Frommonth, drp_Fromday)
        Utilities.CommonFunctions.LoadCalender(drp_ToYear, drp_Tomonth, drp_Today)
        drp_Fromday.Value = CStr(Now.Day)
        drp_Today.Value = CStr(Now.Day)
    End Sub
    ''' <summary>
    ''' Publishes shift and shift-calendar lists to hidden fields as comma-separated strings, with
    ''' the ids and names in matching order.
    ''' </summary>
    Private Sub LoadShift()
        Dim ShiftList As New ArrayList
        Dim ShiftCalendarList As New ArrayList
        hdn_Shiftts.Value = ""
        hdn_ShifttCalendar.Value = ""
        Dim ObjError As New Data.Common.ErrorObj
        ' Both lookups report into the same ObjError.
        Manage.ShiftManagement.GetShiftNamesListByShiftType("Shift", ShiftList, ObjError)
        For Each Shift As Data.Common.RecordList In ShiftList
            hdn_ShifttsIds.Value = hdn_ShifttsIds.Value & Shift.Id & ","
            hdn_Shiftts.Value = hdn_Shiftts.Value & Shift.Name & ","
        Next
        Manage.ShiftManagement.GetShiftNamesListByShiftType("ShiftCalendar", ShiftCalendarList, ObjError)
        For Each ShiftCalendar As Data.Common.RecordList In ShiftCalendarList
            hdn_ShifttCalendarIds.Value = hdn_ShifttCalendarIds.Value & ShiftCalendar.Id & ","
            hdn_ShifttCalendar.Value = hdn_ShifttCalendar.Value & ShiftCalendar.Name & ","
        Next

        ' Strips the trailing comma, e.g. "1,2," becomes "1,2"; an empty value has LastIndexOf -1
        ' and stays as it is.
        If hdn_ShifttsIds.Value.LastIndexOf(",") >= 0 Then hdn_ShifttsIds.Value = hdn_ShifttsIds.Value.Remove(hdn_ShifttsIds.Value.LastIndexOf(","))
        If hdn_Shiftts.Value.LastIndexOf(",") >= 0 Then hdn_Shiftts.Value = hdn_Shiftts.Value.Remove(hdn_Shiftts.Value.LastIndexOf(","))
        If hdn_ShifttCalendarIds.Value.LastIndexOf(",") >= 0 Then hdn_ShifttCalendarIds.Value = hdn_ShifttCalendarIds.Value.Remove(hdn_ShifttCalendarIds.Value.LastIndexOf(","))
        If hdn_ShifttCalendar.Value.LastIndexOf(",") >= 0 Then hdn_ShifttCalendar.Value = hdn_ShifttCalendar.Value.Remove(hdn_ShifttCalendar.Value.LastIndexOf(","))
    End Sub

    ''' <summary>
    ''' The shift id and type come from hidden fields set on the client; CInt requires hdn_ShiftId
    ''' to hold a number.
    ''' </summary>
    Protected Sub btn_AssignShift_Click(sender As Object, e As System.EventArgs) Handles btn_AssignShift.Click
        Dim EmployeeShift As New Data.Master.EmployeeShift
        EmployeeShift.ShiftId = CInt(hdn_ShiftId.Value)
        Dim ObjError As New Data.Common.ErrorObj
        Dim FromDate As String = ""
        Dim ToDate As String = ""
        Dim EmployeeIdList As ArrayList
        ' Dates are joined as year-month-day and must pass ValidateTime before CDate converts
        ' them.
        FromDate = drp_FromYear.Value & "-" & drp_Frommonth.Value & "-" & drp_Fromday.Value
        ToDate = drp_ToYear.Value & "-" & drp_Tomonth.Value & "-" & drp_Today.Value
        If Not Utilities.CommonFunctions.ValidateTime(FromDate) Then
            lbl_Message.Text = "Please enter valid from date"
            Return
        End If
        If Not Utilities.CommonFunctions.ValidateTime(ToDate) Then
            lbl_Message.Text = "Please enter valid to date"
            Return
        End If
        EmployeeShift.FromDate = CDate(FromDate)
        EmployeeShift.ToDate = CDate(ToDate)
        EmployeeShift.ShiftType = hdn_ShiftType.Value
        EmployeeIdList = New ArrayList
        If Not Me.Dg_Employees.SelectedRecords Is Nothing Then

            ' Each selected record is a Hashtable keyed by column name, hence the column rename in
            ' PopulateDatagrid.
            For Each item As Hashtable In Me.Dg_Employees.SelectedRecords
                EmployeeIdList.Add(item("EmployeeId"))
            Next
        End If
        ' Nothing is saved unless at least one employee is selected.
        If EmployeeIdList.Count = 0 Then
            lbl_Message.Text = "Please Select Atleast One Employee"
            Return
        End If

        EmployeeShift.EmployeeList = EmployeeIdList
        ' The add runs only when EmployeeShiftId is 0; nothing on this page sets it.
        If EmployeeShift.EmployeeShiftId = 0 Then
            Manage.EmployeeShiftManagement.AddEmployeeShift(EmployeeShift, ObjError)
            ' Errors keep the label's current color, while success switches it to blue.
            If ObjError.Message <> "" Then
                lbl_Message.Text = ObjError.Message
            Else
                lbl_Message.ForeColor = Drawing.Color.Blue
                lbl_Message.Text = "Employee Shift Added Successfully. "
            End If
        End If
    End Sub
End Class
