Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities

Partial Public Class Manage_DepartmentsShifts
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Pages other than Default require a referrer. previousPage takes the referrer's last path
        ' segment, so a referrer of /Manage/Main.aspx gives Main.aspx. With no referrer it stays
        ' empty and the request is sent to LogOut.aspx.
        If (Not Request.FilePath.Contains("Default")) Then
            Dim previousPage As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                previousPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If previousPage = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The AuthToken kept in session must equal the AuthToken cookie. If either is missing, or
        ' the values differ, the user is logged out.
        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        ' Without a LoginUser in session, a script sends the parent window to Default.aspx, and no
        ' permission check or data loading runs.
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            CheckPermission()
            ' Lists and grid are filled only on the first request, so postbacks keep the user's
            ' dropdown selections and the hidden shift fields are not appended to twice.
            If Me.Page.IsPostBack = False Then
                LoadDateInHolidayDrp()
                LoadCompany()
                LoadDepartment()
                LoadShift()
                PopulateDatagrid()
            End If

        End If

    End Sub
    ''' <summary>
    ''' A user without ViewDepartmentShifts is redirected. Otherwise, lacking DeleteDepartmentShifts
    ''' turns off deletion on the first column headed Delete. Then every column headed Delete or
    ''' Edit gets a blank header. The delete loop must come first because it finds its column by the
    ''' Delete header text that the second loop clears.
    ''' </summary>
    Sub CheckPermission()
        If Not CType(Session("LoginUser"), User).PermissionNameList.Contains("ViewDepartmentShifts") Then
            Response.Redirect("~/UserPermissions.aspx")
        Else
            'hide add and delete column
            Dim g As Integer

            If Not CType(Session("LoginUser"), User).PermissionNameList.Contains("DeleteDepartmentShifts") Then
                g = 0
                While (g < Dg_DepartmentShift.Columns.Count)
                    If (Dg_DepartmentShift.Columns(g).HeaderText = "Delete") Then
                        Dg_DepartmentShift.Columns(g).HeaderText = ""
                        Dg_DepartmentShift.Columns(g).AllowDelete = False
                        Exit While
                    End If
                    g = g + 1
                End While
            End If
            g = 0
            While (g < Dg_DepartmentShift.Columns.Count)
                If ((Dg_DepartmentShift.Columns(g).HeaderText = "Delete" Or Dg_DepartmentShift.Columns(g).HeaderText = "Edit")) Then
                    Dg_DepartmentShift.Columns(g).HeaderText = ""
                End If
                g = g + 1
            End While
        End If
    End Sub
    ''' <summary>
    ''' Grid handler for both adding and updating. Company and department come from the page
    ''' dropdowns, while shift type and id come from the grid record. Every outcome, including
    ''' success, is reported through the record's Error field.
    ''' </summary>
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)


        Dim _ErrorObj As New ErrorObj
        Dim _CompanyDepartmentShift As New CompanyDepartmentShift
        Dim _FromDate As String
        Dim _ToDate As String

        _CompanyDepartmentShift.CompanyId = drp_company.Value
        _CompanyDepartmentShift.DepartmentId = drp_Department.Value
        _CompanyDepartmentShift.ShiftType = e.Record("ShiftType")
        _CompanyDepartmentShift.ShiftId = e.Record("ShiftId")
        ' Each date is built from its year, month and day dropdowns joined by hyphens in
        ' year-month-day order, then checked by CommonFunctions.ValidateTime.
        _FromDate = drp_FromYYYYDate.Value & "-" & drp_FromMMDate.Value & "-" & drp_FromddDate.Value
        _ToDate = drp_ToYYYYDate.Value & "-" & drp_ToMMDate.Value & "-" & drp_ToddDate.Value

        'Validations
        If (Not CommonFunctions.ValidateTime(_FromDate)) Then
            e.Record("Error") = "Please enter valid From Date. "
            Exit Sub
        End If
        If (Not CommonFunctions.ValidateTime(_ToDate)) Then
            e.Record("Error") = "Please enter valid To Date. "
            Exit Sub
        End If

        _CompanyDepartmentShift.FromDate = _FromDate
        _CompanyDepartmentShift.ToDate = _ToDate

        ' The hidden field decides the action: an id of 0 adds a new row, and any other value
        ' updates that row. The string is converted to a number here, so a non-numeric value
        ' throws.
        _CompanyDepartmentShift.CompanyDepartmentShiftId = Hdn_CompanyDepartmentShiftId.Value
        If _CompanyDepartmentShift.CompanyDepartmentShiftId = 0 Then
            CompanyDepartmentShiftManagement.AddCompanyDepartmentShift(_CompanyDepartmentShift, _ErrorObj)
            'check error
            If _ErrorObj.Message <> "" Then
                e.Record("Error") = _ErrorObj.Message
            Else
                e.Record("Error") = "Department Shift Added Successfully. "
            End If
        Else
            CompanyDepartmentShiftManagement.UpdateCompanyDepartmentShift(_CompanyDepartmentShift, _ErrorObj)
            If _ErrorObj.Message <> "" Then
                e.Record("Error") = _ErrorObj.Message
            Else
                e.Record("Error") = "Department Shift Updated Successfully. "
            End If
        End If

    End Sub
    ''' <summary>
    ''' Loads rows with an id above zero, limited to the user's CompanyIdList. On an error the grid
    ''' is left unbound.
    ''' </summary>
    Private Sub PopulateDatagrid()
        Dim _ErrorObj As New ErrorObj
        Dim _CompanyDepartmentShift As New DataView
        CompanyDepartmentShiftManagement.GetDepartmentDetailsWithFilterExperession(_CompanyDepartmentShift, CType(Session("LoginUser"), User).CompanyIdList, " CompanyDepartmentShiftId >0", _ErrorObj)
        If _ErrorObj.Message <> "" Then
            Exit Sub
        End If
        ' The FROMDATE and TODATE columns are renamed to FromDate and ToDate before binding, so
        ' the grid sees those names.
        _CompanyDepartmentShift.Table.Columns("FROMDATE").ColumnName = "FromDate"
        _CompanyDepartmentShift.Table.Columns("TODATE").ColumnName = "ToDate"
        Dg_DepartmentShift.DataSource = _CompanyDepartmentShift
        Dg_DepartmentShift.DataBind()
    End Sub
    ''' <summary>
    ''' Fills the From and the To year, month and day dropdown triples.
    ''' </summary>
    Sub LoadDateInHolidayDrp()
        CommonFunctions.LoadCalender(drp_FromYYYYDate, drp_FromMMDate, drp_FromddDate)
        CommonFunctions.LoadCalender(drp_ToYYYYDate, drp_ToMMDate, drp_ToddDate)
    End Sub
    ''' <summary>
    ''' Public handler that reloads the grid data on request.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        PopulateDatagrid()
    End Sub
    ''' <summary>
    ''' The department dropdown is bound only when the lookup succeeds and returns at least one
    ''' entry; otherwise it keeps whatever items it already had.
    ''' </summary>
    Private Sub LoadDepartment()
        Dim _ErrorObj As New ErrorObj
        Dim _DepartmentList As New ArrayList
        DepartmentManagement.GetDepartmentNamesList(_DepartmentList, _ErrorObj)

        If _ErrorObj.Message <> "" Then
            Exit Sub
        End If
        If _DepartmentList.Count > 0 Then
            drp_Department.DataSource = _DepartmentList
            drp_Department.DataValueField = "Id"
            drp_Department.DataTextField = "Name"
            drp_Department.DataBind()

        End If

    End Sub
    Private Sub LoadCompany()

        Dim _ErrorObj As New ErrorObj
        Dim _CompanyList As New ArrayList
        ' The company list depends on the user's AccessInvisible flag and CompanyIdList.
        CompanyManagement.GetCompanyNamesList(_CompanyList, CType(Session("LoginUser"), User).AccessInvisible, CType(Session("LoginUser"), User).CompanyIdList, _ErrorObj)

        If _ErrorObj.Message <> "" Then
            Exit Sub
        End If
        If _CompanyList.Count > 0 Then
            drp_company.DataSource = _CompanyList
            drp_company.DataValueField = "Id"
            drp_company.DataTextField = "Name"
            drp_company.DataBind()

        End If
    End Sub
    ''' <summary>
    ''' Builds parallel comma-separated id and name strings in hidden fields, one pair for plain
    ''' shifts and one for shift calendars. Every entry carries a trailing comma, so ids 3 and 5
    ''' give "3,5,". Values are appended, not replaced. The same _ErrorObj serves both lookups and
    ''' is never checked.
    ''' </summary>
    Private Sub LoadShift()
        Dim _ErrorObj As New ErrorObj
        Dim _ShiftList As New ArrayList
        Dim _ShiftCalendarList As New ArrayList
        ShiftManagement.GetShiftNamesListByShiftType("Shift", _ShiftList, _ErrorObj)
        For Each _RecordList As RecordList In _ShiftList
            hdn_ShifttsIds.Value = hdn_ShifttsIds.Value & _RecordList.Id & ","
            hdn_Shiftts.Value = hdn_Shiftts.Value & _RecordList.Name & ","
        Next


        ShiftManagement.GetShiftNamesListByShiftType("ShiftCalendar", _ShiftCalendarList, _ErrorObj)
        For Each _RecordList As RecordList In _ShiftCalendarList
            hdn_ShifttCalendarIds.Value = hdn_ShifttCalendarIds.Value & _RecordList.Id & ","
            hdn_ShifttCalendar.Value = hdn_ShifttCalendar.Value & _RecordList.Name & ","
        Next


    End Sub
    ''' <summary>
    ''' Permission is checked again here, apart from the column hidden in CheckPermission. Without a
    ''' login or DeleteDepartmentShifts, nothing is deleted and no message is set.
    ''' </summary>
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        If Session("LoginUser") Is Nothing OrElse Not CType(Session("LoginUser"), User).PermissionNameList.Contains("DeleteDepartmentShifts") Then
            Exit Sub
        End If
        Dim _ErrorObj As New ErrorObj
        Dim _CompanyDepartmentShift As Integer
        ' The id comes from the hidden field, not from the grid record. It is wrapped in a
        ' one-element list because DeleteCompanyDepartmentShift takes a list.
        _CompanyDepartmentShift = Hdn_CompanyDepartmentShiftId.Value
        Dim d As New ArrayList
        d.Add(_CompanyDepartmentShift)
        CompanyDepartmentShiftManagement.DeleteCompanyDepartmentShift(d, _ErrorObj)
        'check error
        If _ErrorObj.Message <> "" Then
            ' As with adding, both the failure and the success text go into the record's Error
            ' field.
            e.Record("Error") = _ErrorObj.Message
        Else
            e.Record("Error") = "Company Department Shift Deleted Successfully. "
        End If

    End Sub


End Class
