Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' Code-behind for the employee category admin page: it shows all categories in an Obout grid and
''' turns the grid's insert, update and delete events into calls on CategoryManagement. Every
''' attempt to add, update or delete is written to the admin audit log. The exception is an update
''' to category 1 that changes its names, which is rejected before any log entry is made.
''' </summary>
Public Class Manage_EmployeeCategories
    Inherits System.Web.UI.Page

    Protected WithEvents Head1 As System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents MyHeader As header
    ''' <summary>
    ''' The Column0 to Column33 fields are typed grid columns declared with the page.
    ''' CheckPermission does not use them. It finds the Delete and Edit columns by header text
    ''' through Dg_Category.Columns.
    ''' </summary>
    Protected Column0 As Obout.Grid.Column
    Protected Column1 As Obout.Grid.Column
    Protected Column2 As Obout.Grid.Column
    Protected Column3 As Obout.Grid.Column
    Protected Column4 As Obout.Grid.Column
    Protected Column5 As Obout.Grid.Column
    Protected Column6 As Obout.Grid.Column
    Protected Column7 As Obout.Grid.Column
    Protected Column8 As Obout.Grid.Column
    Protected Column9 As Obout.Grid.Column
    Protected Column10 As Obout.Grid.Column
    Protected Column11 As Obout.Grid.Column
    Protected Column12 As Obout.Grid.Column
    Protected Column13 As Obout.Grid.Column
    Protected Column14 As Obout.Grid.Column
    Protected Column15 As Obout.Grid.Column
    Protected Column16 As Obout.Grid.Column
    Protected Column17 As Obout.Grid.Column
    Protected Column18 As Obout.Grid.Column
    Protected Column19 As Obout.Grid.Column
    Protected Column20 As Obout.Grid.Column
    Protected Column21 As Obout.Grid.Column
    Protected Column22 As Obout.Grid.Column
    Protected Column23 As Obout.Grid.Column
    Protected Column24 As Obout.Grid.Column
    Protected Column25 As Obout.Grid.Column
    Protected Column26 As Obout.Grid.Column
    Protected Column27 As Obout.Grid.Column
    Protected Column28 As Obout.Grid.Column
    Protected Column29 As Obout.Grid.Column
    Protected Column30 As Obout.Grid.Column
    Protected Column31 As Obout.Grid.Column
    Protected Column32 As Obout.Grid.Column
    Protected Column33 As Obout.Grid.Column
    Protected WithEvents tplEditBtn As Obout.Grid.GridTemplate
    Protected WithEvents tplAddBtn As Obout.Grid.GridTemplate
    Protected WithEvents Dg_Category As Obout.Grid.Grid
    Protected WithEvents txt_CategoryFName As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_CategorySName As System.Web.UI.WebControls.TextBox
    Protected WithEvents drp_OTFormula As System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents txt_MinOT As System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Each optional numeric box (max OT, half day, absent day, partial day, late and early-going
    ''' minutes) is paired with a checkbox. When the checkbox is clear, InsertRecord saves 0 and
    ''' ignores the box's text.
    ''' </summary>
    Protected WithEvents chk_MaxOT As System.Web.UI.WebControls.CheckBox
    Protected WithEvents txt_MaxOT As System.Web.UI.WebControls.TextBox
    Protected WithEvents chk_NeglectLastInPunch As System.Web.UI.WebControls.CheckBox
    Protected WithEvents txt_graceTime As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_graceTimeEarlyGoing As System.Web.UI.WebControls.TextBox
    Protected WithEvents chk_WeeklyOff1 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents drp_WeeklyOff1 As System.Web.UI.WebControls.DropDownList
    Protected WithEvents chk_WeeklyOff2 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents drp_weeklyOff2 As System.Web.UI.WebControls.DropDownList
    ''' <summary>
    ''' The five chk_IsNWeeklyOff2 boxes select which occurrences in the month the second weekly off
    ''' applies to. InsertRecord joins them into the WhichSaturday string.
    ''' </summary>
    Protected WithEvents chk_Is1WeeklyOff2 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents chk_Is2WeeklyOff2 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents chk_Is3WeeklyOff2 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents chk_Is4WeeklyOff2 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents chk_Is5WeeklyOff2 As System.Web.UI.WebControls.CheckBox
    Protected WithEvents chk_DonotconsiderEarlycomingpunch As System.Web.UI.WebControls.CheckBox
    Protected WithEvents chk_DonotconsiderLateGoingpunch As System.Web.UI.WebControls.CheckBox
    Protected WithEvents chk_ConsiderOnlyFirstandLastPunchinAttCalculatuions As System.Web.UI.WebControls.CheckBox
    Protected WithEvents chk_DeductBreakHoursfromWorkDuration As System.Web.UI.WebControls.CheckBox
    Protected WithEvents chk_CalculateHalfDayifWorkDurationislessthan As System.Web.UI.WebControls.CheckBox
    Protected WithEvents txt_halfDayMins As System.Web.UI.WebControls.TextBox
    Protected WithEvents chk_CalculateAbsentDayifWorkDurationislessthan As System.Web.UI.WebControls.CheckBox
    Protected WithEvents txt_AbsentDayMins As System.Web.UI.WebControls.TextBox
    Protected WithEvents chk_CalculatePartialDayHalfDayifWorkDurationislessthan As System.Web.UI.WebControls.CheckBox
    Protected WithEvents txt_CalculatePartialDayHalfDayifWorkDurationislessthan As System.Web.UI.WebControls.TextBox
    Protected WithEvents chk_CalculatePartialDayAbsentDayifWorkDurationislessthan As System.Web.UI.WebControls.CheckBox
    Protected WithEvents txt_CalculatePartialDayAbsentDayifWorkDurationislessthan As System.Web.UI.WebControls.TextBox
    Protected WithEvents chk_MarkWOandHAsAbsent As System.Web.UI.WebControls.CheckBox
    Protected WithEvents chk_MarkWOandHAsAbsentSuffix As System.Web.UI.WebControls.CheckBox
    Protected WithEvents chk_MarkWOandHAsAbsentForSuffixAndPrefix As System.Web.UI.WebControls.CheckBox
    Protected WithEvents chk_MarkAbsentForContinuos As System.Web.UI.WebControls.CheckBox
    Protected WithEvents drp_ContionuosAbsent As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Drp_Days As System.Web.UI.WebControls.DropDownList
    Protected WithEvents Chk_MarkHalfDayLate As System.Web.UI.WebControls.CheckBox
    Protected WithEvents txt_MarkHalfDayLateMins As System.Web.UI.WebControls.TextBox
    Protected WithEvents chk_MarkEarlyGoing As System.Web.UI.WebControls.CheckBox
    Protected WithEvents txt_MarkEarlyGoingMins As System.Web.UI.WebControls.TextBox
    Protected WithEvents Lbl_InvalidError As System.Web.UI.WebControls.Label
    ''' <summary>
    ''' Holds the id of the record being edited or deleted. InsertRecord treats 0 as a new record
    ''' and any other value as an update. DeleteRecord reads its target from here.
    ''' </summary>
    Protected WithEvents Hdn_CategoryId As System.Web.UI.WebControls.HiddenField
    ''' <summary>
    ''' Supplies the category name used in the delete audit text. DeleteRecord never reads the name
    ''' from the grid record.
    ''' </summary>
    Protected WithEvents Hdn_CategoryName As System.Web.UI.WebControls.HiddenField
    Protected WithEvents Flyout1 As OboutInc.Flyout2.Flyout
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Page-level error holder reset by PopulateDatagrid. InsertRecord and DeleteRecord each
    ''' declare a local ObjError, and because VB names are case-insensitive, that local hides this
    ''' field inside those methods.
    ''' </summary>
    Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
#Region "Page_Load"

    ''' <summary>
    ''' Runs three gates in order: a referrer check, a session/cookie token match, and a logged-in
    ''' user check. Data is loaded only when all three pass and the request is not a postback, so
    ''' grid edits are not overwritten by a fresh load.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


        ' Any page other than Default must be reached with a referrer. The last path segment of
        ' the referring URL is taken, and an empty result (no referrer) sends the user to LogOut.
        If Not Request.FilePath.Contains("Default") Then
            Dim strUrl As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                strUrl = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If strUrl = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' The AuthToken stored in session must equal the AuthToken cookie exactly. A missing
        ' session value, a missing cookie or a mismatch each redirects to LogOut, and
        ' Response.Redirect ends the request.
        If Not Session("AuthToken") Is Nothing Then
            If Not Request.Cookies("AuthToken") Is Nothing Then
                If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            Else
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        ' Without a LoginUser, a script is written that sends the parent window to Default.aspx.
        ' This is not a server redirect, so the page still renders, but without permission checks
        ' or data.
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            CheckPermission()
            If Page.IsPostBack = False Then
                PopulateDatagrid()
                LoadOverTimeFormula()
                LoadWeeklyOff()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Enforces the logged-in user's permissions on the grid. ViewEmpCategories is required to see
    ''' the page at all. Without DeleteEmpCategories, the first column headed "Delete" has deleting
    ''' switched off.
    ''' </summary>
    Public Sub CheckPermission()


        Dim myUser As Admin.User = CType(Session("LoginUser"), Admin.User)

        ' Casts the session user without a null check. Page_Load calls this only after confirming
        ' LoginUser is present.
        If Not myUser.PermissionNameList.Contains("ViewEmpCategories") Then
            Response.Redirect("~/UserPermissions.aspx")
            Exit Sub
        Else
            ' This loop must run before the one below. The second loop blanks the "Delete" header,
            ' after which this search could no longer find the column by name.
            If Not myUser.PermissionNameList.Contains("DeleteEmpCategories") Then

                Dim RowIndex As Integer = 0
                While (RowIndex < Dg_Category.Columns.Count)
                    If Dg_Category.Columns(RowIndex).HeaderText = "Delete" Then
                        Dg_Category.Columns(RowIndex).HeaderText = ""
                        Dg_Category.Columns(RowIndex).AllowDelete = False
                        Exit While
                    End If
                    RowIndex = RowIndex + 1
                End While
            End If
            ' Clears every "Delete" and "Edit" header for all users, so those columns always show
            ' an empty heading. Whether deletion is allowed was already decided above.
            Dim RowIndex1 As Integer = 0
            While (RowIndex1 < Dg_Category.Columns.Count)
                If Dg_Category.Columns(RowIndex1).HeaderText = "Delete" Or Dg_Category.Columns(RowIndex1).HeaderText = "Edit" Then
                    Dg_Category.Columns(RowIndex1).HeaderText = ""
                End If
                RowIndex1 = RowIndex1 + 1
            End While

        End If
    End Sub

    ''' <summary>
    ''' Fills both weekly-off dropdowns with days of the week through the shared helper. It then
    ''' preselects value 0 in the first and value 6 in the second, so those values must exist among
    ''' the loaded items.
    ''' </summary>
    Public Sub LoadWeeklyOff()
        Dim SaturdayOff() As String = {"Every", "Alt(2,4)", "Alt(1,3,5)", "1st", "2nd", "3rd", "4th", "5th"}
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadDayofWeekDropDown(drp_WeeklyOff1)
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadDayofWeekDropDown(drp_weeklyOff2)
        drp_WeeklyOff1.SelectedValue = 0
        drp_weeklyOff2.SelectedValue = 6

    End Sub

#End Region

#Region "Insert/Update Record"

    ''' <summary>
    ''' Handles both insert and update for the grid. It reads every setting from the edit form
    ''' rather than from e.Record, and uses e.Record("Error") only to send a result message back to
    ''' the grid.
    ''' </summary>
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim ObjError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objCategory As New eTimeTrackLiteLibrary.Data.Master.Category
        objCategory.CategoryFName = Trim(txt_CategoryFName.Text)
        objCategory.CategorySName = Trim(txt_CategorySName.Text)
        objCategory.OvertimeFormula = drp_OTFormula.Value
        objCategory.MinOT = Trim(txt_MinOT.Text)
        If chk_MaxOT.Checked = True Then
            objCategory.MaxOT = Trim(txt_MaxOT.Text)
        Else
            objCategory.MaxOT = 0
        End If
        ' Builds a comma-terminated list of the checked occurrence boxes. For example, checking 2
        ' and 4 gives "2,4,", and checking none gives "".
        Dim Wekoff As String = ""
        If chk_Is1WeeklyOff2.Checked = True Then
            Wekoff = Wekoff & "1" & ","
        End If
        If chk_Is2WeeklyOff2.Checked = True Then
            Wekoff = Wekoff & "2" & ","
        End If
        If chk_Is3WeeklyOff2.Checked = True Then
            Wekoff = Wekoff & "3" & ","
        End If
        If chk_Is4WeeklyOff2.Checked = True Then
            Wekoff = Wekoff & "4" & ","
        End If
        If chk_Is5WeeklyOff2.Checked = True Then
            Wekoff = Wekoff & "5" & ","
        End If
        ' An empty grace-time box is stored as "0". A non-empty value is only trimmed and is not
        ' checked to be numeric.
        If txt_graceTime.Text = "" Then
            objCategory.GraceTime = "0"
        Else
            objCategory.GraceTime = Trim(txt_graceTime.Text)
        End If

        ' Every boolean setting uses -1 for checked and 0 for unchecked. Any code reading these
        ' properties must follow the same convention.
        objCategory.ConsiderFirstLastPunch = IIf(chk_ConsiderOnlyFirstandLastPunchinAttCalculatuions.Checked = True, -1, 0)
        objCategory.ConsiderEarlyPunch = IIf(chk_DonotconsiderEarlycomingpunch.Checked = True, -1, 0)
        objCategory.ConsiderLatePunch = IIf(chk_DonotconsiderLateGoingpunch.Checked = True, -1, 0)
        objCategory.CalculateHalfDay = IIf(chk_CalculateHalfDayifWorkDurationislessthan.Checked = True, -1, 0)
        objCategory.CalculateAbsentDay = IIf(chk_CalculateAbsentDayifWorkDurationislessthan.Checked = True, -1, 0)
        objCategory.DeductBreakHours = IIf(chk_DeductBreakHoursfromWorkDuration.Checked = True, -1, 0)
        objCategory.SaturdayWeeklyOff = IIf(chk_WeeklyOff2.Checked = True, -1, 0)
        objCategory.SundayWeeklyOff = IIf(chk_WeeklyOff1.Checked = True, -1, 0)
        objCategory.ForMissedPunch = IIf(chk_NeglectLastInPunch.Checked = True, -1, 0)
        objCategory.MarkWOandHAsAbsent = IIf(chk_MarkWOandHAsAbsent.Checked = True, -1, 0)
        objCategory.MarkWOandHAsPreDayAbsent = IIf(chk_MarkWOandHAsAbsentSuffix.Checked = True, -1, 0)
        ' Both comp-off transfer flags are always set to "-1" here, whatever the form shows.
        objCategory.TransferHPintoCompOff = "-1"
        objCategory.TransferWOPintoCompOff = "-1"
        If txt_graceTimeEarlyGoing.Text = "" Then
            objCategory.EarlyGoingGraceTime = "0"
        Else
            objCategory.EarlyGoingGraceTime = Trim(txt_graceTimeEarlyGoing.Text)
        End If
        objCategory.MarkWOandHAsBothDayAbsent = IIf(chk_MarkWOandHAsAbsentForSuffixAndPrefix.Checked = True, -1, 0)

        objCategory.PCalculateHalfDay = IIf(chk_CalculatePartialDayHalfDayifWorkDurationislessthan.Checked = True, -1, 0)
        objCategory.PCalculateAbsentDay = IIf(chk_CalculatePartialDayAbsentDayifWorkDurationislessthan.Checked = True, -1, 0)


        objCategory.ChkMarkHalfDayLate = IIf(Chk_MarkHalfDayLate.Checked = True, -1, 0)
        objCategory.ChkMarkEarlyGoing = IIf(chk_MarkEarlyGoing.Checked = True, -1, 0)

        If Chk_MarkHalfDayLate.Checked = True Then
            objCategory.MarkHalfDayLateMins = Trim(txt_MarkHalfDayLateMins.Text)
        Else
            objCategory.MarkHalfDayLateMins = 0
        End If
        If chk_MarkEarlyGoing.Checked = True Then
            objCategory.MarkHalfDayEarlyGoingMins = Trim(txt_MarkEarlyGoingMins.Text)
        Else
            objCategory.MarkHalfDayEarlyGoingMins = 0
        End If
        ' Unlike the MinOT, MaxOT and grace values, the partial-day and half/absent-day minute
        ' texts are assigned without Trim.
        If chk_CalculatePartialDayHalfDayifWorkDurationislessthan.Checked = True Then
            objCategory.PHalfDayMins = txt_CalculatePartialDayHalfDayifWorkDurationislessthan.Text
        Else
            objCategory.PHalfDayMins = 0
        End If
        If chk_CalculatePartialDayAbsentDayifWorkDurationislessthan.Checked = True Then
            objCategory.PAbsentDayMins = txt_CalculatePartialDayAbsentDayifWorkDurationislessthan.Text
        Else
            objCategory.PAbsentDayMins = 0
        End If

        ' The occurrence list is saved only when the second weekly off is enabled. Otherwise
        ' WhichSaturday is an empty string, even if occurrence boxes are checked.
        If chk_WeeklyOff2.Checked = True Then
            objCategory.WhichSaturday = Wekoff
        Else
            objCategory.WhichSaturday = ""
        End If

        objCategory.WeeklyOff1 = drp_WeeklyOff1.SelectedValue
        objCategory.WeeklyOff2 = drp_weeklyOff2.SelectedValue

        If chk_CalculateHalfDayifWorkDurationislessthan.Checked = True Then
            objCategory.HalfDayMins = txt_halfDayMins.Text
        Else
            objCategory.HalfDayMins = 0
        End If

        If chk_CalculateAbsentDayifWorkDurationislessthan.Checked = True Then
            objCategory.AbsentDayMins = txt_AbsentDayMins.Text
        Else
            objCategory.AbsentDayMins = 0
        End If
        objCategory.MarkAsAbsentForLate = IIf(chk_MarkAbsentForContinuos.Checked = True, -1, 0)
        ' The continuous-late day count and absent type come from their dropdowns only when the
        ' rule is on. Otherwise they become 0 and "".
        If chk_MarkAbsentForContinuos.Checked = True Then

            objCategory.ContiousLateDay = Drp_Days.SelectedValue
            objCategory.AbsentDayType = drp_ContionuosAbsent.SelectedValue
        Else
            objCategory.ContiousLateDay = 0
            objCategory.AbsentDayType = ""

        End If


        ' The hidden field's string is converted by VB to the CategoryId type. The comparisons
        ' below then pick between adding and updating.
        objCategory.CategoryId = Hdn_CategoryId.Value

        Dim objAuditLog As New eTimeTrackLiteLibrary.Data.Master.AuditLogs
        objAuditLog.AuditLogType = "AdminAuditLogs"
        objAuditLog.UserName = CType(Session("LoginUser"), Admin.User).Login
        ' GenerateAuditLog can run before OperationType and Description are set because it fills
        ' only the IP, timestamp and URL fields.
        GenerateAuditLog(objAuditLog)
        If objCategory.CategoryId = 0 Then
            objAuditLog.OperationType = "Add Category" & " " & objCategory.CategorySName
            ' AddCategory reports failure through ObjError.Message. A non-empty message is logged
            ' as "Failure." and passed to the grid; an empty one counts as success.
            eTimeTrackLiteLibrary.Manage.CategoryManagement.AddCategory(objCategory, ObjError)
            If ObjError.Message <> "" Then
                objAuditLog.Description = "Failure."
                e.Record("Error") = ObjError.Message
            Else
                objAuditLog.Description = "Success."
                e.Record("Error") = "Category Added Successfully. "
            End If
        Else
            ' Category 1 can be updated only if both the full and short names, trimmed and
            ' lowercased, stay "default". For example, "Default " and "default" pass, while a
            ' short name of "Staff" is rejected. The rejection exits before anything is logged.
            If objCategory.CategoryId = 1 Then
                If Not objCategory.CategorySName.ToLower.Trim = "default" Or Not objCategory.CategoryFName.ToLower.Trim = "default" Then
                    e.Record("Error") = "Cannot alter Default category   "
                    Exit Sub
                End If

            End If
            objAuditLog.OperationType = "Update Category" & " " & objCategory.CategorySName
            eTimeTrackLiteLibrary.Manage.CategoryManagement.UpdateCategoryById(objCategory, ObjError)
            If ObjError.Message <> "" Then
                objAuditLog.Description = "Failure."
                e.Record("Error") = ObjError.Message
            Else
                objAuditLog.Description = "Success."
                e.Record("Error") = "Category Updated Successfully. "
            End If
        End If
        ' Writes one audit entry per add or update attempt, whether it succeeded or failed.
        eTimeTrackLiteLibrary.Manage.AuditLogManagement.AddAuditLogDetails(objAuditLog)

    End Sub

#End Region

#Region "Delete Record"

    ''' <summary>
    ''' Deletes the category whose id is in Hdn_CategoryId and logs the attempt with the hidden
    ''' category name.
    ''' </summary>
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim objAuditLog As New eTimeTrackLiteLibrary.Data.Master.AuditLogs
        objAuditLog.AuditLogType = "AdminAuditLogs"

        Dim ObjError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim CategoryId As Integer
        ' Checks the delete permission again on the server. Turning off AllowDelete in
        ' CheckPermission only affects the grid, so this check stops a delete request the grid did
        ' not offer. A refusal here is not audited.
        If Not CType(Session("LoginUser"), Admin.User).PermissionNameList.Contains("DeleteEmpCategories") Then
            e.Record("Error") = "You do not have permission to delete categories. "
            Exit Sub
        End If
        CategoryId = Hdn_CategoryId.Value

        eTimeTrackLiteLibrary.Manage.CategoryManagement.DeleteCategoryById(CategoryId, ObjError)
        ' Both branches build the same audit entry and differ only in Description and in the
        ' message returned through e.Record("Error").
        If ObjError.Message <> "" Then
            objAuditLog.UserName = CType(Session("LoginUser"), Admin.User).Login
            objAuditLog.OperationType = "Delete Category" & " " & Hdn_CategoryName.Value
            objAuditLog.Description = "Failure."
            GenerateAuditLog(objAuditLog)
            eTimeTrackLiteLibrary.Manage.AuditLogManagement.AddAuditLogDetails(objAuditLog)
            e.Record("Error") = ObjError.Message
        Else
            objAuditLog.UserName = CType(Session("LoginUser"), Admin.User).Login
            objAuditLog.OperationType = "Delete Category" & " " & Hdn_CategoryName.Value
            objAuditLog.Description = "Success."
            GenerateAuditLog(objAuditLog)
            eTimeTrackLiteLibrary.Manage.AuditLogManagement.AddAuditLogDetails(objAuditLog)
            e.Record("Error") = "Category Deleted Successfully. "
        End If

    End Sub

#End Region

#Region "Populates"

    ''' <summary>
    ''' Loads all categories into a DataView and binds the grid. On error it shows the message in
    ''' Lbl_InvalidError and leaves the grid unbound, so the grid stays empty on first load.
    ''' </summary>
    Private Sub PopulateDatagrid()
        Dim dv As DataView
        dv = New DataView()
        ' Resets the page-level error holder so that a message from an earlier call cannot make
        ' this load appear to fail.
        objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        eTimeTrackLiteLibrary.Manage.CategoryManagement.GetCategoryDetails(dv, objError)
        If objError.Message <> "" Then
            Lbl_InvalidError.Text = objError.Message
        Else
            Dg_Category.DataSource = dv
            Dg_Category.DataBind()
        End If

    End Sub

    ''' <summary>
    ''' Binds four fixed formula labels to the overtime select. With no separate value field, each
    ''' option's value is its own text, so InsertRecord stores the chosen label text as
    ''' OvertimeFormula.
    ''' </summary>
    Public Sub LoadOverTimeFormula()

        Dim OverTimeFormula() As String = {"OT Not Applicable", "Out Punch - Shift End Time", "Total Duration - Shift Hours", "Early Coming + Late Going"}
        drp_OTFormula.DataSource = OverTimeFormula
        drp_OTFormula.DataBind()
    End Sub
#End Region

    ''' <summary>
    ''' Event-handler wrapper that reloads the grid from the data store through PopulateDatagrid.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        PopulateDatagrid()
    End Sub

#Region "Audit Logs"
    ''' <summary>
    ''' Fills in the request-specific audit fields: client IP from the shared helper, the current
    ''' server local time as a year-month-day 24-hour string, and the full request URL. Callers set
    ''' the user, operation and description themselves.
    ''' </summary>
    Private Sub GenerateAuditLog(ByRef objAuditLog As eTimeTrackLiteLibrary.Data.Master.AuditLogs)
        Dim ipAddress As String = eTimeTrackLiteLibrary.Utilities.CommonFunctions.GetIpAddress()
        objAuditLog.IPAddress = ipAddress
        objAuditLog.LogDateTime = System.DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
        objAuditLog.URLDetail = Request.Url.AbsoluteUri.ToString()
    End Sub

#End Region

End Class
