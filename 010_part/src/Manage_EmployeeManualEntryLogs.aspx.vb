Imports eTimeTrackLiteLibrary.Data

Public Class Manage_EmployeeManualEntryLogs
    Inherits System.Web.UI.Page

    Protected WithEvents Head1 As System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents MyHeader As Global.header
    Protected WithEvents lblError As System.Web.UI.WebControls.Label
    Protected WithEvents drp_FilterDevice As System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_SelectMonth As System.Web.UI.WebControls.DropDownList
    Protected WithEvents ddlYear As System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_ApprovedStatus As System.Web.UI.WebControls.DropDownList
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
    Protected Column20 As Obout.Grid.Column
    Protected Column15 As Obout.Grid.Column
    Protected Column16 As Obout.Grid.Column
    Protected Column24 As Obout.Grid.Column
    Protected Column25 As Obout.Grid.Column
    Protected Longitude As Obout.Grid.Column
    Protected Latitude As Obout.Grid.Column
    Protected WithEvents TP_LogDateFormat As Obout.Grid.GridTemplate
    Protected WithEvents tplEditActualLeavesBtn As Obout.Grid.GridTemplate
    Protected WithEvents tplAddBtn As Obout.Grid.GridTemplate
    Protected WithEvents tplApprovalStatus As Obout.Grid.GridTemplate
    Protected WithEvents TP_DateTimeFormat As Obout.Grid.GridTemplate
    Protected WithEvents tplViewMaps As Obout.Grid.GridTemplate
    Protected WithEvents tplViewImage As Obout.Grid.GridTemplate
    Protected WithEvents Dg_EmployeeLogRecords As Obout.Grid.Grid
    Protected WithEvents txt_EmployeeName As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_EmployeeCode As System.Web.UI.WebControls.TextBox
    Protected WithEvents drp_WorkCode As System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_DeviceName As System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_Day As System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_Month As System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_Year As System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_Hour As System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_Minuts As System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_Direcion As System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents chk_IsApproved As System.Web.UI.WebControls.CheckBox
    Protected WithEvents txtApprovedBy As System.Web.UI.WebControls.TextBox
    Protected WithEvents txtStatus As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_CreatedDate As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_ModifiedDate As System.Web.UI.WebControls.TextBox
    Protected WithEvents Lbl_InvalidError As System.Web.UI.WebControls.Label
    Protected WithEvents hdn_EmployeeManulEntryId As System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_LogTableName As System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_UserId As System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_LoginEmpName As System.Web.UI.WebControls.HiddenField
    Protected WithEvents Flyout1 As OboutInc.Flyout2.Flyout
    Protected WithEvents menuItem1 As OboutInc.EasyMenu_Pro.MenuItem
    Protected WithEvents menuSeparator1 As OboutInc.EasyMenu_Pro.MenuSeparator
    Protected WithEvents EasyMenu1 As OboutInc.EasyMenu_Pro.EasyMenu
    Protected WithEvents chk_IsApproved_Bulk As System.Web.UI.WebControls.CheckBox
    Protected WithEvents txt_ApprovedBy_Bulk As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_Remarks_Bulk As System.Web.UI.WebControls.TextBox
    Protected WithEvents hdn_BulkActionValue As System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_Remarks As System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_ApprovedBy As System.Web.UI.WebControls.HiddenField
    Protected WithEvents lbl_UpdateEmpDetailsError As System.Web.UI.WebControls.Label
    Protected WithEvents btn_UpdateSave1 As System.Web.UI.WebControls.Button
    Protected WithEvents Wnd_UpdateWhcichEmpDetails As OboutInc.Window.Window
    Protected WithEvents hdn_TableName As System.Web.UI.WebControls.HiddenField
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Runs on every request, so security checks come first, then the dropdowns are filled only on
    ''' the first load, and finally PopulateDatagrid binds the grid every time. The grid data is
    ''' therefore present when later grid and button events run, and IsListedLogTable depends on it.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Unless the path contains "Default", a referrer whose last URL segment is non-empty is
        ' required, or the user is sent to the logout page. Response.Redirect ends the request at
        ' that point.
        If Not Request.FilePath.Contains("Default") Then
            Dim strUrlRefered As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                strUrlRefered = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If strUrlRefered = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The AuthToken session value and the AuthToken cookie must both exist and match exactly.
        ' Otherwise the request is redirected to logout.
        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        ' With no logged-in user, script sends the parent window to Default.aspx. The permission
        ' check and grid binding in the Else branch are then skipped.
        If (Session("LoginUser") Is Nothing) Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else

            'To check permission of user for this page 
            CheckPermission()
            ' The year list holds only the current and previous year. The month is selected by its
            ' two-digit "MM" text, so month item values must be zero-padded (for example "03").
            If Not IsPostBack Then
                ddlYear.Items.Add(New System.Web.UI.WebControls.ListItem(CStr(Now.Year), CStr(Now.Year)))
                ddlYear.Items.Add(New System.Web.UI.WebControls.ListItem(CStr(Now.Year - 1), CStr(Now.Year - 1)))
                ddlYear.SelectedValue = Now.Year.ToString
                drp_SelectMonth.SelectedValue = Now.ToString("MM")
                LoadDevice()
                LoadValueInFromAndToDate()
                LoadTimings()
                LoadDevice()
                LoadDeviceForManualEntries()
                LoadWorkCode()
                hdn_LoginEmpName.Value = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
                ' The date and time pickers for the edit form start disabled.
                drp_Year.Disabled = True
                drp_Month.Disabled = True
                drp_Day.Disabled = True
                drp_Hour.Enabled = False
                drp_Minuts.Enabled = False

            End If
            PopulateDatagrid()
        End If
    End Sub
    ''' <summary>
    ''' Without ViewLogRecords the user is redirected away. Without DeleteLogRecords the first
    ''' column headed "Delete" also loses delete ability. DeleteRecord repeats that permission test
    ''' on the server.
    ''' </summary>
    Public Sub CheckPermission()
        'To check permission of user for this page 
        Dim LoginUserPermissionsList As ArrayList = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList
        If LoginUserPermissionsList.Contains("ViewLogRecords") = False Then
            'If user don't have any permission for this page than redirect it to Home Page
            Response.Redirect("~/UserPermissions.aspx")
        Else

            If (LoginUserPermissionsList.Contains("DeleteLogRecords") = False) Then
                Dim i As Integer = 0
                While i < Dg_EmployeeLogRecords.Columns.Count
                    If Dg_EmployeeLogRecords.Columns(i).HeaderText = "Delete" Then
                        Dg_EmployeeLogRecords.Columns(i).HeaderText = ""
                        Dg_EmployeeLogRecords.Columns(i).AllowDelete = False
                        Exit While
                    End If
                    i += 1
                End While
            End If

            ' Runs for every permitted user: the "Delete" and "Edit" header texts are blanked.
            ' This happens after the delete check above, because that check finds the column by
            ' its "Delete" header.
            Dim j As Integer = 0
            While j < Dg_EmployeeLogRecords.Columns.Count
                If (Dg_EmployeeLogRecords.Columns(j).HeaderText = "Delete" Or Dg_EmployeeLogRecords.Columns(j).HeaderText = "Edit") Then
                    Dg_EmployeeLogRecords.Columns(j).HeaderText = ""
                End If
                j += 1
            End While
        End If
    End Sub

    ''' <summary>
    ''' Saves edits to one existing manual entry by calling UpdateManualEntryById; it does not
    ''' insert a new one. The entry id and log table come from hidden fields, and CInt fails if the
    ''' id field is empty or not numeric. Results go back to the grid through e.Record("Error").
    ''' </summary>
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objEmployeeManualEntryHistory As New eTimeTrackLiteLibrary.Data.Master.ManualEntry
        objEmployeeManualEntryHistory.Direction = drp_Direcion.Value
        objEmployeeManualEntryHistory.ManualEntryId = CInt(hdn_EmployeeManulEntryId.Value)
        objEmployeeManualEntryHistory.EntryTableName = hdn_LogTableName.Value

        ' The table name must match a TableName value among the rows bound to the grid by
        ' PopulateDatagrid in this request. Otherwise the update stops before any data call.
        If Not IsListedLogTable(hdn_LogTableName.Value) Then
            e.Record("Error") = "Invalid log table"
            Exit Sub
        End If

        Dim FinalDate As String
        ' Builds "year-month-day hour:minute" from the picker values, for example "Y-M-D 9:05".
        ' ValidateTime must accept it before CDate is applied.
        FinalDate = drp_Year.Value + "-" + drp_Month.Value + "-" + drp_Day.Value + " " + drp_Hour.SelectedValue + ":" + drp_Minuts.SelectedValue

        If Not eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(FinalDate) Then
            e.Record("Error") = "Please enter valid DateTime"
            Exit Sub
        Else
            objEmployeeManualEntryHistory.EmployeeName = txt_EmployeeName.Text
            ' Parses the date, formats it with seconds as yyyy-MM-dd HH:mm:ss, and parses it
            ' again. The stored value keeps the same moment, at seconds precision.
            objEmployeeManualEntryHistory.ManualEntryDate = CDate(CDate(FinalDate).ToString("yyyy-MM-dd HH:mm:ss"))
            objEmployeeManualEntryHistory.DeviceId = CInt(drp_DeviceName.SelectedValue)
            objEmployeeManualEntryHistory.UserId = txt_EmployeeCode.Text
            objEmployeeManualEntryHistory.WorkCode = drp_WorkCode.SelectedValue
            objEmployeeManualEntryHistory.EntryBy = txtApprovedBy.Text
            objEmployeeManualEntryHistory.EntryStatus = txtStatus.Text
            objEmployeeManualEntryHistory.EmpDeviceId = hdn_UserId.Value.ToString
            ' CInt(True) is -1 and CInt(False) is 0. This matches the "-1" tested in RowDataBound
            ' and the IsApproved= -1 filter.
            objEmployeeManualEntryHistory.IsApproved = CInt(chk_IsApproved.Checked)

            ' This decides the final EntryBy: the approver text only when the entry is marked
            ' approved, otherwise an empty string. It overrides the earlier assignment.
            If chk_IsApproved.Checked Then
                objEmployeeManualEntryHistory.EntryBy = txtApprovedBy.Text
            Else
                objEmployeeManualEntryHistory.EntryBy = ""
            End If

            eTimeTrackLiteLibrary.Manage.ManualEntryManagement.UpdateManualEntryById(objEmployeeManualEntryHistory, objErrorObj)

            ' An empty error message means success. Either way the text is returned in the
            ' record's "Error" field.
            If objErrorObj.Message <> "" Then
                e.Record("Error") = objErrorObj.Message
            Else
                Lbl_InvalidError.ForeColor = System.Drawing.Color.Blue
                e.Record("Error") = "Manual Entry Updated Successfully."
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills the year, month and day pickers and the hour and minute lists through the shared
    ''' calendar and time helpers.
    ''' </summary>
    Public Sub LoadValueInFromAndToDate()

        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(drp_Year, drp_Month, drp_Day)

        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadTime(drp_Hour, drp_Minuts)

    End Sub
    Public Sub LoadTimings()

        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadTime(drp_Hour, drp_Minuts)

    End Sub


    ''' <summary>
    ''' Changing the device filter rebinds the grid with a freshly generated filter expression.
    ''' </summary>
    Protected Sub drp_FilterCompany_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles drp_FilterDevice.SelectedIndexChanged
        PopulateDatagrid()
    End Sub

    ''' <summary>
    ''' Deletes one manual entry identified by the hidden entry id and log table fields. Permission
    ''' is checked again here, so a hidden delete column is not the only guard.
    ''' </summary>
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim LoginUser As eTimeTrackLiteLibrary.Data.Admin.User = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User)
        If LoginUser Is Nothing OrElse LoginUser.PermissionNameList.Contains("DeleteLogRecords") = False Then
            e.Record("Error") = "You do not have permission to delete log records"
            Exit Sub
        End If
        Dim ManualEntryId As Integer = CInt(hdn_EmployeeManulEntryId.Value)
        Dim LogTableName As String = hdn_LogTableName.Value

        ' Same rule as InsertRecord: only a table name present in the currently bound rows is
        ' passed to DeleteManualEntryById.
        If Not IsListedLogTable(LogTableName) Then
            e.Record("Error") = "Invalid log table"
            Exit Sub
        End If

        eTimeTrackLiteLibrary.Manage.ManualEntryManagement.DeleteManualEntryById(ManualEntryId, objErrorObj, LogTableName)
        If objErrorObj.Message <> "" Then
            e.Record("Error") = objErrorObj.Message
        Else
            Lbl_InvalidError.ForeColor = System.Drawing.Color.Blue
            e.Record("Error") = "Device Log Deleted Successfully. "
        End If
    End Sub

    ''' <summary>
    ''' Loads manual log rows for the user's companies in the chosen month and year, filtered by
    ''' GenerateFilterExpression, then binds them. On a data error, lblError shows the message and
    ''' the grid keeps its previous binding.
    ''' </summary>
    Private Sub PopulateDatagrid()
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objEmployeeLogView As New DataView
        Dim FilterExpression As String = GenerateFilterExpression()
        eTimeTrackLiteLibrary.Manage.ManualEntryManagement.GetManualLogDetailsWithFilterExperession(objEmployeeLogView, CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, FilterExpression, objErrorObj, CInt(drp_SelectMonth.SelectedValue.ToString), ddlYear.SelectedValue)
        If objErrorObj.Message <> "" Then
            lblError.Text = objErrorObj.Message
            Exit Sub
        End If
        'changed for Compatibility
        objEmployeeLogView.Table.Columns.Item("LOGDATE").ColumnName = "LogDate"
        objEmployeeLogView.Table.Columns.Item("DEVICEID").ColumnName = "DeviceId"
        objEmployeeLogView.Table.Columns.Item("DEVICELOGID").ColumnName = "DeviceLogId"
        objEmployeeLogView.Table.Columns.Item("DEVICESNAME").ColumnName = "DeviceSName"
        objEmployeeLogView.Table.Columns.Item("ISAPPROVED").ColumnName = "IsApproved"
        objEmployeeLogView.Table.Columns.Item("CREATEDdATE").ColumnName = "CreatedDate"
        objEmployeeLogView.Table.Columns.Item("LASTMODIFIEDDATE").ColumnName = "LastModifiedDate"
        objEmployeeLogView.Table.Columns.Item("FILENAME").ColumnName = "FileName"
        objEmployeeLogView.Table.Columns.Item("LONGITUDE").ColumnName = "Longitude"
        objEmployeeLogView.Table.Columns.Item("LATITUDE").ColumnName = "Latitude"
        objEmployeeLogView.Table.Columns.Item("TABLENAME").ColumnName = "TableName"

        ' Assigning the DataView here is also what IsListedLogTable reads back later in the same
        ' request.
        Dg_EmployeeLogRecords.DataSource = objEmployeeLogView
        Dg_EmployeeLogRecords.DataBind()
    End Sub
    Private Sub PopulateDatagrid1()
        Dim i As Integer = 0
        Dim dtView As DataTable = New DataTable()
        dtView.Columns.Add("DeviceLogId")
        dtView.Columns.Add("LogDate")
        dtView.Columns.Add("DeviceSName")
        dtView.Columns.Add("Direction")
        dtView.Columns.Add("DeviceId")

        While i < 90000

            Dim row As DataRow = dtView.NewRow()
            row("DeviceLogId") = CStr(i)
            row("LogDate") = "2010-01-" & CStr(i)
            row("DeviceSName") = "Device " & CStr(i)
            row("Direction") = "In"
            row("DeviceId") = "1"
            dtView.Rows.Add(row)
            i += 1
        End While
        Dg_EmployeeLogRecords.DataSource = dtView
        Dg_EmployeeLogRecords.DataBind()

    End Sub
    ''' <summary>
    ''' Binds work codes using Id as the value and Name as the text. On a data error the list is
    ''' left unchanged.
    ''' </summary>
    Public Sub LoadWorkCode()
        Dim WorkcodeList As New ArrayList
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        eTimeTrackLiteLibrary.Manage.WorkCodeManagement.GetWorkCodeNamesList(WorkcodeList, objErrorObj)
        If objErrorObj.Message = "" Then
            drp_WorkCode.DataSource = WorkcodeList
            drp_WorkCode.DataValueField = "Id"
            drp_WorkCode.DataTextField = "Name"
            drp_WorkCode.DataBind()
        End If
    End Sub
    ''' <summary>
    ''' Rebinds the grid with the current filters. It takes an event signature so it can serve as an
    ''' event handler.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        PopulateDatagrid()
    End Sub

    ''' <summary>
    ''' Fills the device list of the edit form from the same device query as the filter list, but
    ''' without an "All" entry.
    ''' </summary>
    Private Sub LoadDeviceForManualEntries()
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim arlDeviceList As New ArrayList

        eTimeTrackLiteLibrary.Manage.ManualEntryManagement.GetManualEntriersDeviceList(arlDeviceList, objErrorObj, "")

        If objErrorObj.Message <> "" Then
            Exit Sub
        ElseIf arlDeviceList.Count > 0 Then
            drp_DeviceName.DataSource = arlDeviceList
            drp_DeviceName.DataValueField = "Id"
            drp_DeviceName.DataTextField = "Name"
            drp_DeviceName.DataBind()
        End If
    End Sub

    ''' <summary>
    ''' Fills the filter list and puts an "All" item with Id 0 first; GenerateFilterExpression
    ''' treats 0 as no single device chosen. With an error or no devices the list stays empty.
    ''' </summary>
    Private Sub LoadDevice()
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim arlDeviceList As New ArrayList

        eTimeTrackLiteLibrary.Manage.ManualEntryManagement.GetManualEntriersDeviceList(arlDeviceList, objErrorObj, "")

        If objErrorObj.Message <> "" Then
            Exit Sub
        ElseIf arlDeviceList.Count > 0 Then
            Dim NewRecord As New eTimeTrackLiteLibrary.Data.Common.RecordList
            NewRecord.Id = 0
            NewRecord.Name = "All"
            arlDeviceList.Insert(0, NewRecord)

            drp_FilterDevice.DataSource = arlDeviceList
            drp_FilterDevice.DataValueField = "Id"
            drp_FilterDevice.DataTextField = "Name"
            drp_FilterDevice.DataBind()

        End If
    End Sub

    ''' <summary>
    ''' Builds a filter string from the device and approval selections and always ends it with
    ''' "DeviceLogId &gt;0". For example, device 5 with "Approved" gives " DeviceId = 5 and
    ''' IsApproved= -1 and  DeviceLogId &gt;0 ".
    ''' </summary>
    Public Function GenerateFilterExpression() As String
        Dim FilterExpression As String = ""


        'Added for Device Selection
        If drp_FilterDevice.SelectedValue <> "" AndAlso CDbl(drp_FilterDevice.SelectedValue) <> 0 Then
            FilterExpression = FilterExpression & " DeviceId = " & drp_FilterDevice.SelectedValue & " and "
        Else
            ' With "All" (value 0) selected, every listed device id is included, 0 among them, for
            ' example " DeviceId in (0,3,7) and ". An empty list adds no device condition at all.
            Dim i As Integer = 0
            Dim DeviceList As String = ""
            While i <= drp_FilterDevice.Items.Count - 1
                DeviceList = DeviceList + drp_FilterDevice.Items(i).Value.ToString + ","
                i += 1
            End While

            If DeviceList <> "" Then
                FilterExpression = FilterExpression & " DeviceId in (" & DeviceList.TrimEnd(","c) & ") and "
            End If

        End If
        'End Change for Device

        If drp_ApprovedStatus.Text <> "All" Then
            If drp_ApprovedStatus.Text = "Approved" Then
                FilterExpression = FilterExpression & "  IsApproved= -1 and "
            Else
                FilterExpression = FilterExpression & "  IsApproved=0 and  "
            End If

        End If
        FilterExpression = FilterExpression & " DeviceLogId >0 "

        Return FilterExpression
    End Function


    ''' <summary>
    ''' Replaces the display text of cell 15 using the approval flag in cell 24: "-1" shows
    ''' "Approved(...)" with cell 20's text inside. Any exception while reading the cells is
    ''' ignored, so that row keeps its bound text.
    ''' </summary>
    Protected Sub Dg_EmployeeLogRecords_RowDataBound(ByVal sender As Object, ByVal e As Obout.Grid.GridRowEventArgs) Handles Dg_EmployeeLogRecords.RowDataBound

        If Not String.IsNullOrEmpty(e.Row.Cells(24).Text) Then
            Try
                If e.Row.Cells(24).Text = "-1" Then
                    e.Row.Cells(15).Text = "Approved(" & e.Row.Cells(20).Text & ")"
                Else
                    e.Row.Cells(15).Text = "Not Approved"
                End If
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Bulk-updates the approval status of the grid's selected rows through
    ''' UpdateMultipleEmployeeEntries, tagged "ManualLog". Remarks and approver are read from hidden
    ''' fields, not from the bulk text boxes.
    ''' </summary>
    Protected Sub btn_UpdateSave1_Click(sender As Object, e As EventArgs) Handles btn_UpdateSave1.Click
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim DeviceLogIdList As New ArrayList
        Dim LogTableNameList As New ArrayList

        If Not Dg_EmployeeLogRecords.SelectedRecords Is Nothing Then
            Dim hash As System.Collections.Hashtable
            ' Rows whose TableName is not among the bound rows are skipped. The id list and table
            ' name list grow together, so the same index in both refers to the same row.
            For Each hash In Dg_EmployeeLogRecords.SelectedRecords
                Dim SelectedTableName As String = CStr(hash.Item("TableName"))
                If IsListedLogTable(SelectedTableName) Then
                    DeviceLogIdList.Add(CInt(hash.Item("DeviceLogId")))
                    LogTableNameList.Add(SelectedTableName)
                End If
            Next
        End If

        Dim ProcessedBy As String = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
        Dim IsApproved As Integer = CInt(chk_IsApproved_Bulk.Checked)
        Dim remarks As String = hdn_Remarks.Value
        Dim ApprovedBy As String

        ' An approver name is sent only when the bulk approval box is checked.
        If chk_IsApproved_Bulk.Checked = True Then
            ApprovedBy = hdn_ApprovedBy.Value
        Else
            ApprovedBy = ""
        End If

        eTimeTrackLiteLibrary.Manage.EmployeeManagement.UpdateMultipleEmployeeEntries(DeviceLogIdList, IsApproved, remarks, "ManualLog", ApprovedBy, ProcessedBy, LogTableNameList, objErrorObj)

        ' In VB, comparing a string to Nothing with = also succeeds for an empty string, so an
        ' empty message counts as success. The reported count is the number of rows actually sent,
        ' after skipped rows are left out.
        If objErrorObj.Message = Nothing Then
            PopulateDatagrid()

            ShowMessage(CStr(DeviceLogIdList.Count) & " Employees Manual Entry Status Updated Successfully")

        Else
            lblError.Text = objErrorObj.Message
        End If
        ' Keeps the bulk update window closed on the next render, whatever the outcome.
        Wnd_UpdateWhcichEmpDetails.VisibleOnLoad = False

    End Sub
    ''' <summary>
    ''' Returns True only when the name equals, case-sensitively, the TableName of some row in the
    ''' DataView currently bound to the grid. It returns False for an empty name, a non-DataView
    ''' source or a view without a TableName column.
    ''' </summary>
    Private Function IsListedLogTable(ByVal TableName As String) As Boolean
        Dim objView As DataView = TryCast(Dg_EmployeeLogRecords.DataSource, DataView)
        If String.IsNullOrEmpty(TableName) OrElse objView Is Nothing OrElse Not objView.Table.Columns.Contains("TableName") Then
            Return False
        End If
        For Each row As DataRow In objView.Table.Rows
            If String.Equals(Convert.ToString(row("TableName")), TableName, StringComparison.Ordinal) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Registers an alert script under the key "regJSval". Registering the same key again in one
    ''' request does not add a second script.
    ''' </summary>
    Public Sub ShowMessage(ByVal Msg As String)
        Dim sJS As String = "<script language=JavaScript> alert('" & Msg & "'); </script>"
        Page.RegisterStartupScript("regJSval", sJS)
    End Sub
End Class
