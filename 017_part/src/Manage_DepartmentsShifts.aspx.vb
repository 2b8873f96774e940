Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary.Data.Master
Imports System.Data.SqlClient

''' <summary>
''' Assigns shifts or shift calendars to a company department for a date range, and lists and edits
''' those assignments in an Obout grid. Every request first requires the session auth token to match
''' the AuthToken cookie and a LoginEmployee to be in session. On the first request, Page_Load fills
''' the date dropdowns, the company and department lists, and hidden fields holding the shift and
''' shift-calendar ids and names. It then binds the grid to rows filtered by the logged-in
''' employee's departments. The grid's insert and delete callbacks read the company, department,
''' dates and the hidden assignment id from page controls, call the management layer, and report the
''' outcome through the record's "Error" field.
''' </summary>
Public Class Manage_DepartmentsShifts
    Inherits System.Web.UI.Page

    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead
    Protected Column8 As Global.Obout.Grid.Column
    Protected Column9 As Global.Obout.Grid.Column
    Protected Column1 As Global.Obout.Grid.Column
    Protected Column2 As Global.Obout.Grid.Column
    Protected Column3 As Global.Obout.Grid.Column
    Protected Column4 As Global.Obout.Grid.Column
    Protected Column10 As Global.Obout.Grid.Column
    Protected Column5 As Global.Obout.Grid.Column
    Protected Column6 As Global.Obout.Grid.Column
    Protected Column7 As Global.Obout.Grid.Column
    Protected WithEvents tplEditBtn As Global.Obout.Grid.GridTemplate
    Protected WithEvents tplAddBtn As Global.Obout.Grid.GridTemplate
    Protected WithEvents Dg_DepartmentShift As Global.Obout.Grid.Grid
    Protected WithEvents drp_company As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_Department As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents rbtnlst_ShiftType As Global.System.Web.UI.WebControls.RadioButtonList
    Protected WithEvents drp_Shift As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_FromddDate As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_FromMMDate As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_FromYYYYDate As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_ToddDate As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_ToMMDate As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_ToYYYYDate As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents Lbl_InvalidError As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Hdn_CompanyDepartmentShiftId As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_ShifttsIds As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_Shiftts As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_ShifttCalendarIds As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_ShifttCalendar As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents Flyout1 As Global.OboutInc.Flyout2.Flyout
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Handles both adding and updating. The choice depends on the hidden assignment id, not on the
    ''' grid record, while shift type and shift come from the record itself.
    ''' </summary>
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim CDSObject As CompanyDepartmentShift
        Dim ErrorObj As New ErrorObj
        Dim FromDate As String
        Dim ToDate As String

        CDSObject = New CompanyDepartmentShift

        CDSObject.CompanyId = Me.drp_company.Value
        CDSObject.DepartmentId = Me.drp_Department.Value
        CDSObject.ShiftType = e.Record("ShiftType")
        CDSObject.ShiftId = e.Record("ShiftId")


        ' Each date is built by joining the year, month and day dropdown values with hyphens, in
        ' year-month-day order, before it is validated and converted with CDate.
        FromDate = Me.drp_FromYYYYDate.Value + "-" + Me.drp_FromMMDate.Value + "-" + Me.drp_FromddDate.Value
        ToDate = Me.drp_ToYYYYDate.Value + "-" + Me.drp_ToMMDate.Value + "-" + Me.drp_ToddDate.Value


        ' A failed check exits before anything is saved. The "Error" field carries every outcome
        ' message back to the grid, including success text.
        If (CommonFunctions.ValidateTime(FromDate) = False) Then
            e.Record("Error") = "Please enter valid From Date. "
            Exit Sub
        End If

        If (CommonFunctions.ValidateTime(ToDate) = False) Then
            e.Record("Error") = "Please enter valid To Date. "
            Exit Sub
        End If

        CDSObject.FromDate = CDate(FromDate)
        CDSObject.ToDate = CDate(ToDate)
        CDSObject.CompanyDepartmentShiftId = Me.Hdn_CompanyDepartmentShiftId.Value

        ' An id of 0 marks a new assignment; any other value updates the row with that id.
        If CDSObject.CompanyDepartmentShiftId = 0 Then

            CompanyDepartmentShiftManagement.AddCompanyDepartmentShift(CDSObject, ErrorObj)

            ' The management call signals success by leaving ErrorObj.Message empty.
            If ErrorObj.Message <> "" Then
                e.Record("Error") = ErrorObj.Message
            Else
                e.Record("Error") = "Department Shift Added Successfully. "
            End If

        Else

            CompanyDepartmentShiftManagement.UpdateCompanyDepartmentShift(CDSObject, ErrorObj)

            If ErrorObj.Message <> "" Then
                e.Record("Error") = ErrorObj.Message
            Else
                e.Record("Error") = "Department Shift Updated Successfully. "
            End If
        End If

    End Sub
    ''' <summary>
    ''' Loads the grid rows for the session employee's company, narrowed by the filter from
    ''' GetFilterExpression.
    ''' </summary>
    Private Sub PopulateDatagrid()
        Dim ErrorObj As New ErrorObj
        Dim dv As New DataView
        Dim str As String

        str = GetFilterExpression()
        CompanyDepartmentShiftManagement.GetDepartmentDetailsWithFilterExperession(dv, CType(Session("LoginEmployee"), Master.Employee).CompanyId, str, ErrorObj)
        If ErrorObj.Message <> "" Then
            ' The message is JavaScript-encoded so quotes in it cannot break the alert call. On
            ' error the grid is left unbound.
            ClientScript.RegisterStartupScript(Me.GetType(), "LoadError", "alert('" & System.Web.HttpUtility.JavaScriptStringEncode(ErrorObj.Message) & "');", True)
            Exit Sub
        End If

        Dg_DepartmentShift.DataSource = dv
        Dg_DepartmentShift.DataBind()

    End Sub
    ''' <summary>
    ''' Builds a row filter string. For an employee whose department list holds 3 and 7, the result
    ''' is " DepartmentId in(3,7) and   CompanyDepartmentShiftId&gt;0 ". With an empty list, it
    ''' falls back to the employee's single DepartmentId. The trailing condition drops rows whose id
    ''' is 0 or less.
    ''' </summary>
    Public Function GetFilterExpression() As String
        Dim FilterExpression As String = ""
        Dim ArrEmployeeDepartment As New ArrayList()

        ArrEmployeeDepartment = CType(Session("LoginEmployee"), Master.Employee).EmployeeDepartmentList

        If CType(Session("LoginEmployee"), Master.Employee).EmployeeDepartmentList.Count > 0 Then
            FilterExpression = " DepartmentId in("

            For Each Department As Integer In ArrEmployeeDepartment
                FilterExpression += Department & ","
            Next
            ' The list is non-empty in this branch, so a trailing comma always exists to cut
            ' before the closing parenthesis is added.
            FilterExpression = FilterExpression.Remove(FilterExpression.LastIndexOf(",")) & ") and "

        Else
            FilterExpression = "DepartmentId=" & CType(Session("LoginEmployee"), Master.Employee).DepartmentId & " and "
        End If

        FilterExpression += "  CompanyDepartmentShiftId>0 "
        Return FilterExpression
    End Function
    ''' <summary>
    ''' Fills the year, month and day dropdowns for both the From and To dates through the shared
    ''' calendar loader.
    ''' </summary>
    Public Sub LoadDateInHolidayDrp()
        CommonFunctions.LoadCalender(drp_FromYYYYDate, drp_FromMMDate, drp_FromddDate)
        CommonFunctions.LoadCalender(drp_ToYYYYDate, drp_ToMMDate, drp_ToddDate)
    End Sub
    ''' <summary>
    ''' Public handler with an event signature so the page or grid can request a reload of the rows.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        PopulateDatagrid()
    End Sub
    ''' <summary>
    ''' If the lookup reports an error or returns no items, the department dropdown is left unbound
    ''' without any message.
    ''' </summary>
    Private Sub LoadDepartment()
        Dim ErrorObj As New ErrorObj
        Dim ListBoxItems As New ArrayList()

        DepartmentManagement.GetDepartmentNamesList(ListBoxItems, ErrorObj)

        If ErrorObj.Message <> "" Then
            Exit Sub
        End If

        If (ListBoxItems.Count > 0) Then

            drp_Department.DataSource = ListBoxItems
            drp_Department.DataValueField = "Id"
            drp_Department.DataTextField = "Name"
            drp_Department.DataBind()
        End If
    End Sub
    ''' <summary>
    ''' Binds the company dropdown, passing the session employee's company id to the lookup together
    ''' with a True flag.
    ''' </summary>
    Private Sub LoadCompany()
        Dim ErrorObj As New ErrorObj
        Dim ListBoxItems As New ArrayList()

        CompanyManagement.GetCompanyNamesList(ListBoxItems, True, CType(Session("LoginEmployee"), Master.Employee).CompanyId, ErrorObj)
        If ErrorObj.Message <> "" Then
            Exit Sub
        End If

        If (ListBoxItems.Count > 0) Then

            drp_company.DataSource = ListBoxItems
            drp_company.DataValueField = "Id"
            drp_company.DataTextField = "Name"
            drp_company.DataBind()
        End If


    End Sub
    ''' <summary>
    ''' Writes matching comma-separated id and name lists into hidden fields, each ending with a
    ''' trailing comma, so that position N in the ids lines up with position N in the names. Values
    ''' are appended with +=, so calling this more than once per page life would duplicate entries;
    ''' Page_Load calls it only on the first request.
    ''' </summary>
    Private Sub LoadShift()
        Dim ShiftList As New ArrayList()
        Dim ShiftCalendarList As New ArrayList()
        Dim ErrorObj As New ErrorObj

        ShiftManagement.GetShiftNamesListByShiftType("Shift", ShiftList, ErrorObj)

        Dim Shift As RecordList

        For Each Shift In ShiftList
            Me.hdn_ShifttsIds.Value += Shift.Id & ","
            Me.hdn_Shiftts.Value += Shift.Name & ","
        Next

        ShiftManagement.GetShiftNamesListByShiftType("ShiftCalendar", ShiftCalendarList, ErrorObj)

        Dim ShiftCalender As RecordList

        For Each ShiftCalender In ShiftCalendarList
            Me.hdn_ShifttCalendarIds.Value += ShiftCalender.Id & ","
            Me.hdn_ShifttCalendar.Value += ShiftCalender.Name & ","
        Next

    End Sub
    ''' <summary>
    ''' Deletes the assignment identified by the hidden id field rather than by the grid record.
    ''' </summary>
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim ErrorObj As New ErrorObj
        Dim CompanyDepartmentShiftId As Integer
        Dim arrDepartmentShiftId As New ArrayList()

        CompanyDepartmentShiftId = Me.Hdn_CompanyDepartmentShiftId.Value

        ' The delete API takes a list of ids, so the single id is wrapped in one.
        arrDepartmentShiftId.Add(CompanyDepartmentShiftId)

        CompanyDepartmentShiftManagement.DeleteCompanyDepartmentShift(arrDepartmentShiftId, ErrorObj)

        If ErrorObj.Message <> "" Then
            e.Record("Error") = ErrorObj.Message
        Else
            e.Record("Error") = "Company Department Shift Deleted Successfully. "
        End If

    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' A missing session token, a missing cookie, or a mismatch between them all send the user
        ' to LogOut.aspx.
        If (Me.Session("AuthToken") IsNot Nothing) AndAlso (Me.Request.Cookies("AuthToken") IsNot Nothing) Then
            If Not Me.Session("AuthToken").ToString.Equals(Me.Request.Cookies("AuthToken").Value) Then
                Me.Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Me.Response.Redirect("~/LogOut.aspx")
        End If

        ' When no employee is in session, script sets the parent window's location to
        ' Default.aspx, so the whole outer page leaves, not only this one.
        If Session("LoginEmployee") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='./Default.aspx'</script>")
            Exit Sub
        End If

        ' Runs before the first-load branch, so the grid column restrictions are applied on every
        ' request, postbacks included.
        CheckPermission()

        ' Lookups and binding happen only on the first request; later requests skip this block.
        If Not Page.IsPostBack Then
            LoadDateInHolidayDrp()
            LoadCompany()
            LoadDepartment()
            LoadShift()
            PopulateDatagrid()
        End If
    End Sub
    ''' <summary>
    ''' Only employees with an empty department list are restricted. The first loop finds the first
    ''' "Delete" column, turns off its delete action and blanks its header. The second loop blanks
    ''' the headers of "Edit" columns and of any further "Delete" columns, since the first one
    ''' already has an empty header.
    ''' </summary>
    Public Sub CheckPermission()

        If CType(Session("LoginEmployee"), Master.Employee).EmployeeDepartmentList.Count = 0 Then
            Dim i As Integer = 0
            While i < Me.Dg_DepartmentShift.Columns.Count
                If Me.Dg_DepartmentShift.Columns(i).HeaderText = "Delete" Then
                    Me.Dg_DepartmentShift.Columns(i).HeaderText = ""
                    ' Exit While stops after the first match, so only that column loses
                    ' AllowDelete.
                    Me.Dg_DepartmentShift.Columns(i).AllowDelete = False
                    Exit While
                End If
                i = i + 1
            End While
            i = 0
            While i < Me.Dg_DepartmentShift.Columns.Count
                If Me.Dg_DepartmentShift.Columns(i).HeaderText = "Delete" Or Me.Dg_DepartmentShift.Columns(i).HeaderText = "Edit" Then
                    Me.Dg_DepartmentShift.Columns(i).HeaderText = ""
                End If
                i = i + 1
            End While
        End If

    End Sub

End Class
