''' <summary>
''' The page lets an employee who heads departments review device punch logs of employees in those
''' departments for a chosen month and year, edit or delete one log through grid callbacks, and
''' approve or cancel many logs at once. Page_Load compares the session token with the cookie, fills
''' the drop-downs and binds the grid through PopulateDatagrid. PopulateDatagrid uses
''' GetFilterExpression to keep rows in the head's departments and leave out the head's own logs.
''' DeleteRecord and InsertRecord run that same filter again, adding the row's DeviceLogId, to
''' confirm the row is visible to this user before changing it, and they record the outcome through
''' GenerateAuditLog. Changes to approval build an HTML body with GenerateTemplates and mail it
''' through SendMailToEmployee or SendMailToEmployeeBulk, while hidden fields carry the edited row's
''' ids, table name and earlier approval state into these handlers.
''' </summary>
Public Class Manage_EmployeeDeviceLogs
    Inherits System.Web.UI.Page

    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents drp_FilterDevice As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_SelectMonth As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents txt_Year As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents drp_ApprovedStatus As Global.System.Web.UI.WebControls.DropDownList
    Protected Column2 As Global.Obout.Grid.Column
    Protected Column1 As Global.Obout.Grid.Column
    Protected Column7 As Global.Obout.Grid.Column
    Protected Column4 As Global.Obout.Grid.Column
    Protected Column5 As Global.Obout.Grid.Column
    Protected Column14 As Global.Obout.Grid.Column
    Protected Column6 As Global.Obout.Grid.Column
    Protected Column3 As Global.Obout.Grid.Column
    Protected Column8 As Global.Obout.Grid.Column
    Protected Column9 As Global.Obout.Grid.Column
    Protected Column10 As Global.Obout.Grid.Column
    Protected Column11 As Global.Obout.Grid.Column
    Protected Column12 As Global.Obout.Grid.Column
    Protected Column13 As Global.Obout.Grid.Column
    Protected Column16 As Global.Obout.Grid.Column
    Protected Column15 As Global.Obout.Grid.Column
    Protected Column17 As Global.Obout.Grid.Column
    Protected Column18 As Global.Obout.Grid.Column
    Protected Column19 As Global.Obout.Grid.Column
    Protected Column20 As Global.Obout.Grid.Column
    Protected Column21 As Global.Obout.Grid.Column
    Protected Column22 As Global.Obout.Grid.Column
    Protected Column23 As Global.Obout.Grid.Column
    Protected Column24 As Global.Obout.Grid.Column
    Protected Column25 As Global.Obout.Grid.Column
    Protected WithEvents tplViewPhoto As Global.Obout.Grid.GridTemplate
    Protected WithEvents tplDeleteLeaveEntriesBtn As Global.Obout.Grid.GridTemplate
    Protected WithEvents tplEditBtn As Global.Obout.Grid.GridTemplate
    Protected WithEvents tplApprovalStatus As Global.Obout.Grid.GridTemplate
    Protected WithEvents TP_FromDateFormat As Global.Obout.Grid.GridTemplate
    Protected WithEvents TP_FromTimeFormat As Global.Obout.Grid.GridTemplate
    Protected WithEvents tplDeviceName As Global.Obout.Grid.GridTemplate
    ''' <summary>
    ''' Bound from the DataView built in PopulateDatagrid; btn_UpdateSave1_Click reads its selected
    ''' rows by the column names PopulateDatagrid assigns, such as DeviceLogId, TableName and
    ''' DeviceId.
    ''' </summary>
    Protected WithEvents Dg_EmployeeLogRecords As Global.Obout.Grid.Grid
    Protected WithEvents txt_EmployeeName As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents drp_ddFromDate As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_mmFromDate As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_yyyyFromDate As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_HHBeginTime As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_mmBeginTime As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_Direcion As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_DeviceName As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents drp_WorkCode As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents chk_IsApproved As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents txt_ApprovedBy As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_Remarks As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_CreatedDate As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_ModifiedDate As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Lbl_InvalidError As Global.System.Web.UI.WebControls.Label
    ''' <summary>
    ''' DeleteRecord and InsertRecord read hdn_EmployeeManualEntryId, hdn_EmployeeId,
    ''' hdn_LogTableName, hdn_LastApprovedStatus, hdn_CreateDate, hdn_EmployeeCode and
    ''' hdn_LogDateTime, but this class never assigns them; they describe the row currently being
    ''' edited.
    ''' </summary>
    Protected WithEvents hdn_EmployeeManualEntryId As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_EmployeeId As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_EmployeeName As Global.System.Web.UI.WebControls.HiddenField
    ''' <summary>
    ''' Set in Page_Load from the login employee's department list, so the client side can tell a
    ''' department head from other users.
    ''' </summary>
    Protected WithEvents hdn_IsDepartmentHead As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_DepartmentHeadId As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_LoginEmpName As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_LogTableName As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_EmployeeCodeInDevice As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_LastApprovedStatus As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_CreateDate As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_EmployeeCode As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_LogDateTime As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents Flyout1 As Global.OboutInc.Flyout2.Flyout
    Protected WithEvents menuItem1 As Global.OboutInc.EasyMenu_Pro.MenuItem
    Protected WithEvents menuSeparator1 As Global.OboutInc.EasyMenu_Pro.MenuSeparator
    Protected WithEvents EasyMenu1 As Global.OboutInc.EasyMenu_Pro.EasyMenu
    Protected WithEvents chk_IsApproved_Bulk As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents txt_ApprovedBy_Bulk As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_Remarks_Bulk As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' hdn_Remarks and hdn_ApprovedBy supply the remarks and approver name that the bulk update
    ''' stores and puts in each notification mail.
    ''' </summary>
    Protected WithEvents hdn_BulkActionValue As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_Remarks As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_ApprovedBy As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents lbl_UpdateEmpDetailsError As Global.System.Web.UI.WebControls.Label
    Protected WithEvents btn_UpdateSave1 As Global.System.Web.UI.WebControls.Button
    Protected WithEvents Wnd_UpdateWhcichEmpDetails As Global.OboutInc.Window.Window
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Both the session token and the cookie token must exist and be equal; any other case goes
        ' to the logout page, and Response.Redirect ends the response, so the code below does not
        ' run for such requests.
        If Not (Session("AuthToken") Is Nothing) AndAlso Not (Request.Cookies("AuthToken") Is Nothing) Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        ' Without a logged-in employee, script sends the parent window back to the start page, and
        ' the method returns before any control is filled.
        If Session("LoginEmployee") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub
        End If

        ' The lists are filled and the grid is bound only on the first request; on postbacks the
        ' controls keep their contents and selections from view state.
        If Not IsPostBack Then

            hdn_EmployeeName.Value = CType(Session.Item("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).EmployeeName
            ' An employee with at least one department in EmployeeDepartmentList counts as a
            ' department head here; everyone else gets "false" and head id "0".
            If CType(Session.Item("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).EmployeeDepartmentList.Count > 0 Then
                hdn_IsDepartmentHead.Value = "true"
                hdn_DepartmentHeadId.Value = CType(Session.Item("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).EmployeeId
                hdn_LoginEmpName.Value = CType(Session.Item("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).EmployeeName
            Else
                hdn_IsDepartmentHead.Value = "false"
                hdn_DepartmentHeadId.Value = "0"
            End If
            ' The grid first opens on the current month and year; PopulateDatagrid and the delete
            ' and update handlers all pass these two values on to pick the month's log table.
            txt_Year.Text = Now.Year
            drp_SelectMonth.SelectedValue = Now.Month

            LoadDevice()
            LoadWorkCode()
            LoadDeviceForManualEntries()
            LoadTimings()
            LoadValueInFromAndToDate()
            ' The date and time selects in the edit dialog are locked, so a log's timestamp is
            ' shown there but cannot be changed through them.
            drp_yyyyFromDate.Disabled = True
            drp_mmFromDate.Disabled = True
            drp_ddFromDate.Disabled = True
            drp_HHBeginTime.Enabled = False
            drp_mmBeginTime.Enabled = False
            ' This call has to follow LoadDevice, because GetFilterExpression compares
            ' drp_FilterDevice.SelectedValue with 0, and an empty drop-down gives an empty string
            ' that cannot convert to a number.
            PopulateDatagrid()

        End If

    End Sub


    ''' <summary>
    ''' Has the shared library fill the year, month and day selects that InsertRecord later joins
    ''' into a date string.
    ''' </summary>
    Public Sub LoadValueInFromAndToDate()
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(drp_yyyyFromDate, drp_mmFromDate, drp_ddFromDate)
    End Sub

    ''' <summary>
    ''' Has the shared library fill the hour and minute lists that InsertRecord appends to the entry
    ''' date.
    ''' </summary>
    Public Sub LoadTimings()
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadTime(drp_HHBeginTime, drp_mmBeginTime)
    End Sub

    ''' <summary>
    ''' Binds the grid with logs that match GetFilterExpression for the month and year selected;
    ''' when the lookup reports an error, the grid keeps its old data and an alert is shown.
    ''' </summary>
    Private Sub PopulateDatagrid()
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objLogRecordsList As New DataView
        Dim FilterExpersion As String
        ' A user with no departments gets an unbound grid; this guard also keeps
        ' GetFilterExpression from running on an empty list, where it would throw.
        If CType(Session.Item("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).EmployeeDepartmentList.Count = 0 Then
            Exit Sub
        End If
        FilterExpersion = GetFilterExpression()
        eTimeTrackLiteLibrary.Manage.ManualEntryManagement.GetESSEmployeeLogDetailsWithFilterExperession(objLogRecordsList, CType(Session.Item("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).CompanyId, FilterExpersion, objErrorObj, drp_SelectMonth.SelectedValue.ToString(), txt_Year.Text)
        If objErrorObj.Message <> "" Then
            'Error in retrieving the records.Please try again
            ShowMessage("Error in retrieving the records. Please try again")
        Else
            ' Renames the upper-case columns from the lookup to the mixed-case names the grid and
            ' btn_UpdateSave1_Click use; if any of these columns were absent, Columns(name) would
            ' return Nothing and the rename would throw.
            objLogRecordsList.Table.Columns("ISAPPROVED").ColumnName = "IsApproved"
            objLogRecordsList.Table.Columns("DEVICEID").ColumnName = "DeviceId"
            objLogRecordsList.Table.Columns("DEVICESNAME").ColumnName = "DeviceSName"
            objLogRecordsList.Table.Columns("LOGDATE").ColumnName = "LogDate"
            objLogRecordsList.Table.Columns("DEVICELOGID").ColumnName = "DeviceLogId"
            objLogRecordsList.Table.Columns("TABLENAME").ColumnName = "TableName"
            objLogRecordsList.Table.Columns("FILENAME").ColumnName = "FileName"
            Dg_EmployeeLogRecords.DataSource = objLogRecordsList
            Dg_EmployeeLogRecords.DataBind()
        End If
    End Sub

    ''' <summary>
    ''' Fills the device list of the edit dialog, which gives InsertRecord its DeviceId; on an error
    ''' or an empty result the list stays as it was.
    ''' </summary>
    Private Sub LoadDeviceForManualEntries()
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ListofDeviceList As New ArrayList
        eTimeTrackLiteLibrary.Manage.ManualEntryManagement.GetManualEntriersDeviceList(ListofDeviceList, objErrorObj, "")
        If objErrorObj.Message <> "" Then
            'Error in retrieving the records.Please try again
        Else
            If ListofDeviceList.Count > 0 Then
                drp_DeviceName.DataSource = ListofDeviceList
                drp_DeviceName.DataValueField = "Id"
                drp_DeviceName.DataTextField = "Name"
                drp_DeviceName.DataBind()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Fills the work-code list of the edit dialog from Id/Name items, without adding a placeholder
    ''' item; on an error the list is left unchanged.
    ''' </summary>
    Public Sub LoadWorkCode()
        Dim ListOfWorkCode As New ArrayList
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        eTimeTrackLiteLibrary.Manage.WorkCodeManagement.GetWorkCodeNamesList(ListOfWorkCode, objErrorObj)
        If objErrorObj.Message = "" Then
            drp_WorkCode.DataSource = ListOfWorkCode
            drp_WorkCode.DataValueField = "Id"
            drp_WorkCode.DataTextField = "Name"
            drp_WorkCode.DataBind()
        End If
    End Sub
    ''' <summary>
    ''' Builds a row-filter string from the login employee and the filter controls. For example,
    ''' company 1, departments 3 and 7, employee 42, device 5 and status "Approved" give "
    ''' CompanyId=1 and  DepartmentId in(3,7) and  EmployeeId&lt;&gt;42 and  DeviceId = 5 and
    ''' IsApproved= -1 and   DeviceLogId &gt;0 ".
    ''' </summary>
    Public Function GetFilterExpression() As String
        Dim FilterExpression As String = " CompanyId=" + CStr(CType(Session.Item("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).CompanyId) + " and "
        Dim ListOfDepartment As New ArrayList
        Dim DepartmentId As Integer

        ListOfDepartment = CType(Session.Item("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).EmployeeDepartmentList
        FilterExpression = FilterExpression + " DepartmentId in("
        ' Each department id is added with a trailing comma, for example "in(3,7," before the cut
        ' below.
        For Each DepartmentId In ListOfDepartment
            FilterExpression = FilterExpression + CStr(DepartmentId) + ","

        Next
        ' Drops the last comma and closes the list. With no departments, LastIndexOf returns -1
        ' and Remove throws, so every caller checks the department count first.
        FilterExpression = FilterExpression.Remove(FilterExpression.LastIndexOf(",")) + ") and "
        FilterExpression = FilterExpression + " EmployeeId<>" + CStr(CType(Session.Item("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).EmployeeId) + " and "
        ' The selected value is a string compared with a number; VB converts it, so the "All" item
        ' inserted with Id 0 in LoadDevice leaves out the device clause.
        If drp_FilterDevice.SelectedValue <> 0 Then
            FilterExpression = FilterExpression + " DeviceId = " + drp_FilterDevice.SelectedValue + " and "
        End If
        ' "All" adds no status clause; "Approved" matches IsApproved -1 and any other text matches
        ' 0.
        If drp_ApprovedStatus.Text <> "All" Then
            If drp_ApprovedStatus.Text = "Approved" Then
                FilterExpression = FilterExpression + "  IsApproved= -1 and "
            Else
                FilterExpression = FilterExpression + "  IsApproved=0 and  "
            End If
        End If
        ' Ending with this clause lets each earlier piece end in "and" and still form a valid
        ' expression.
        FilterExpression = FilterExpression + "  DeviceLogId >0 "
        Return FilterExpression
    End Function

    ''' <summary>
    ''' Fills the device filter and puts an "All" item with Id 0 first, which GetFilterExpression
    ''' treats as no device filter; if no devices come back, the list stays empty.
    ''' </summary>
    Private Sub LoadDevice()
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ListofDeviceList As New ArrayList
        eTimeTrackLiteLibrary.Manage.ManualEntryManagement.GetDeviceList(ListofDeviceList, objErrorObj, "")
        If objErrorObj.Message <> "" Then
            'Error in retrieving the records.Please try again
        Else
            If ListofDeviceList.Count > 0 Then
                Dim objblank As New eTimeTrackLiteLibrary.Data.Common.RecordList
                objblank.Id = 0
                objblank.Name = "All"
                ListofDeviceList.Insert(0, objblank)
                drp_FilterDevice.DataSource = ListofDeviceList
                drp_FilterDevice.DataValueField = "Id"
                drp_FilterDevice.DataTextField = "Name"
                drp_FilterDevice.DataBind()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changing the device filter rebinds the grid at once, using the month, year and status values
    ''' currently shown.
    ''' </summary>
    Protected Sub drp_FilterDevice_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_FilterDevice.SelectedIndexChanged
        PopulateDatagrid()
    End Sub
    ''' <summary>
    ''' Grid delete callback; the id of the row comes from hdn_EmployeeManualEntryId, not from
    ''' e.Record, and e.Record("Error") carries the result text back to the grid for every outcome.
    ''' </summary>
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim UserAuditLog As New eTimeTrackLiteLibrary.Data.Master.AuditLogs
        UserAuditLog.AuditLogType = "ESSAuditLogs"

        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim ListOfIds As New ArrayList
        Dim ManualEntryId As Integer = CInt(hdn_EmployeeManualEntryId.Value)
        ' The log table name is "DeviceLogs_" followed by the selected month number, an underscore
        ' and the year text, so deletion acts on the month currently shown.
        Dim strTableName As String = "DeviceLogs_" + drp_SelectMonth.SelectedValue.ToString() + "_" + txt_Year.Text
        If CType(Session.Item("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).EmployeeDepartmentList.Count = 0 Then
            e.Record("Error") = "Record not found."
            Exit Sub
        End If
        ListOfIds.Add(ManualEntryId)
        Dim objOwnLogs As New DataView
        ' Runs the page filter again with this DeviceLogId added, so a delete goes ahead only for
        ' a row this head can see: in one of their departments, not their own, and matching the
        ' current device and status filters.
        eTimeTrackLiteLibrary.Manage.ManualEntryManagement.GetESSEmployeeLogDetailsWithFilterExperession(objOwnLogs, CType(Session.Item("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).CompanyId, GetFilterExpression() + " and DeviceLogId=" + CStr(ManualEntryId), objErrorObj, drp_SelectMonth.SelectedValue.ToString(), txt_Year.Text)
        If objErrorObj.Message <> "" Then
            e.Record("Error") = objErrorObj.Message
            Exit Sub
        End If
        ' No matching row means the id does not belong to a row this user may change.
        If objOwnLogs.Count = 0 Then
            e.Record("Error") = "Invalid Entry."
            Exit Sub
        End If
        ' Success and failure both write an audit entry; CDate throws if hdn_LogDateTime does not
        ' hold a parseable date, so that hidden field must be filled before a delete.
        eTimeTrackLiteLibrary.Manage.ManualEntryManagement.DeleteManualEntryById(ManualEntryId, objErrorObj, strTableName)
        If objErrorObj.Message <> "" Then
            UserAuditLog.UserName = CType(Session.Item("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).LoginName
            UserAuditLog.OperationType = "Delete Manual Log Entry(" + hdn_EmployeeCode.Value + ": Time " + CDate(hdn_LogDateTime.Value).ToString("yyyy-MM-dd HH:mm:ss") + ")"
            UserAuditLog.Description = "Failure."
            GenerateAuditLog(UserAuditLog)
            eTimeTrackLiteLibrary.Manage.AuditLogManagement.AddAuditLogDetails(UserAuditLog)
            e.Record("Error") = objErrorObj.Message

        Else
            UserAuditLog.UserName = CType(Session.Item("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).LoginName
            UserAuditLog.OperationType = "Delete Manual Log Entry(" + hdn_EmployeeCode.Value + ": Time " + CDate(hdn_LogDateTime.Value).ToString("yyyy-MM-dd HH:mm:ss") + ")"
            UserAuditLog.Description = "Success."
            GenerateAuditLog(UserAuditLog)
            eTimeTrackLiteLibrary.Manage.AuditLogManagement.AddAuditLogDetails(UserAuditLog)
            e.Record("Error") = "Employee Manual Entry Deleted Successfully. "

        End If

    End Sub
    ''' <summary>
    ''' Grid callback that updates an existing log entry's direction, device, work code, remarks and
    ''' approval, and not only inserts; it then mails the employee when the approval result calls
    ''' for it.
    ''' </summary>
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)

        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objManualEntry As New eTimeTrackLiteLibrary.Data.Master.ManualEntry
        objManualEntry.ManualEntryId = CInt(hdn_EmployeeManualEntryId.Value)
        objManualEntry.Direction = drp_Direcion.Value
        Dim CurEntryDate As String = ""
        ' Joins the selects into text in the form year-month-day hour:minute, and checks it with
        ' ValidateTime before converting it.
        CurEntryDate = drp_yyyyFromDate.Value & "-" & drp_mmFromDate.Value & "-" & drp_ddFromDate.Value & " " & drp_HHBeginTime.SelectedValue & ":" & drp_mmBeginTime.SelectedValue
        If eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(CurEntryDate) = False Then
            Lbl_InvalidError.Text = "Please enter valid DateTime"
            Exit Sub
        End If
        ' Formatting with "yyyy-MM-dd HH:mm" and parsing again drops any seconds from the stored
        ' entry time.
        objManualEntry.ManualEntryDate = CDate(CDate(CurEntryDate).ToString("yyyy-MM-dd HH:mm"))
        objManualEntry.EmpDeviceId = hdn_EmployeeCodeInDevice.Value
        objManualEntry.DeviceId = CInt(drp_DeviceName.SelectedValue)
        objManualEntry.WorkCode = drp_WorkCode.SelectedValue
        objManualEntry.EntryStatus = txt_Remarks.Text
        Dim PrevFromDate As String = ""
        Dim PrevToDate As String = ""

        ' The date part alone is kept for the mail's From Date line.
        PrevFromDate = drp_yyyyFromDate.Value & "-" & drp_mmFromDate.Value & "-" & drp_ddFromDate.Value

        If eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(PrevFromDate) = False Then
            e.Record("Error") = "Please enter valid From Date"
            Exit Sub
        End If
        If eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(PrevFromDate) = False Then
            e.Record("Error") = "Please enter valid To Date"
            Exit Sub
        End If
        ' The approver name is stored only when the entry is approved; otherwise EntryBy is blank.
        If chk_IsApproved.Checked = True Then
            objManualEntry.EntryBy = txt_ApprovedBy.Text
        Else
            objManualEntry.EntryBy = ""
        End If
        objManualEntry.IsApproved = chk_IsApproved.Checked
        Dim DepartmentHeadId As Integer = 0
        ' When hdn_EmployeeId is "0", neither the ownership check nor the update below runs, and
        ' the method ends without setting a message.
        If hdn_EmployeeId.Value = "0" Then
        Else
            DepartmentHeadId = CInt(hdn_EmployeeId.Value)
            objManualEntry.EmployeeId = DepartmentHeadId
            Dim objOwnLogs As New DataView
            If CType(Session.Item("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).EmployeeDepartmentList.Count > 0 Then
                ' As in DeleteRecord, the page filter is narrowed to this DeviceLogId and this
                ' EmployeeId, so only a row visible to the head can pass.
                eTimeTrackLiteLibrary.Manage.ManualEntryManagement.GetESSEmployeeLogDetailsWithFilterExperession(objOwnLogs, CType(Session.Item("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).CompanyId, GetFilterExpression() + " and DeviceLogId=" + CStr(objManualEntry.ManualEntryId) + " and EmployeeId=" + CStr(DepartmentHeadId), objErrorObj, drp_SelectMonth.SelectedValue.ToString(), txt_Year.Text)
            End If
            ' The row's TableName must equal hdn_LogTableName as well, so the update cannot be
            ' sent to a different month table than the one the row came from.
            If objOwnLogs.Count = 0 OrElse objOwnLogs(0)("TableName").ToString() <> hdn_LogTableName.Value Then
                e.Record("Error") = "Invalid Entry."
                Exit Sub
            End If
        End If

        objManualEntry.EntryTableName = hdn_LogTableName.Value
        Dim PrevCreateDate As String = ""
        ' A missing or unparseable created date does not stop the update: the entry gets Nothing
        ' and the mail shows an empty Date Applied.
        Try
            objManualEntry.CreatedDate = CDate(CDate(hdn_CreateDate.Value).ToString("yyyy-MM-dd HH:mm"))
            PrevCreateDate = CDate(hdn_CreateDate.Value).ToString("yyyy-MM-dd HH:mm")
        Catch ex As Exception
            objManualEntry.CreatedDate = Nothing
            PrevCreateDate = ""
        End Try

        Dim UserAuditLog As New eTimeTrackLiteLibrary.Data.Master.AuditLogs
        UserAuditLog.AuditLogType = "ESSAuditLogs"

        '----------- Mail Notification Code----------------

        If hdn_EmployeeId.Value = "0" Then
        Else
            Dim PrevEntryStatus As String = ""
            ' The save happens before any mail or audit work; a save error returns at once with
            ' the library's message.
            eTimeTrackLiteLibrary.Manage.ManualEntryManagement.UpdateManualEntryByIdESS(objManualEntry, objErrorObj)
            If objErrorObj.Message <> "" Then
                e.Record("Error") = objErrorObj.Message
                Exit Sub
            Else

                Dim LoginEmployeeObject As New eTimeTrackLiteLibrary.Data.Master.Employee
                Dim objErrorObj33 As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                Dim Msg As String = ""

                ' CBool of the hidden earlier state throws on text that is not a Boolean. A change
                ' to approved mails "Approved", and a change away from approved mails "cancel".
                If CBool(hdn_LastApprovedStatus.Value) <> chk_IsApproved.Checked() Then
                    PrevEntryStatus = "cancel"
                    If chk_IsApproved.Checked() = True Then
                        PrevEntryStatus = "Approved"
                    End If
                    LoginEmployeeObject.EmployeeId = DepartmentHeadId
                    eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeDetailsById(LoginEmployeeObject, objErrorObj33)
                    Msg = GenerateTemplates(LoginEmployeeObject.EmployeeName, PrevEntryStatus, PrevCreateDate, PrevFromDate, objManualEntry.ManualEntryDate.ToString("HH:mm"), txt_Remarks.Text, txt_ApprovedBy.Text)
                    SendMailToEmployee(DepartmentHeadId, Msg)
                Else
                    ' An entry that stays unapproved mails "Not Approved" with the head's name as
                    ' the decision maker. An entry that stays approved sends no mail, and
                    ' PrevEntryStatus stays empty in the audit text.
                    If (CBool(hdn_LastApprovedStatus.Value) = chk_IsApproved.Checked() And chk_IsApproved.Checked() = False) Then
                        PrevEntryStatus = "Not Approved"
                        LoginEmployeeObject.EmployeeId = DepartmentHeadId
                        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeDetailsById(LoginEmployeeObject, objErrorObj33)
                        Msg = GenerateTemplates(LoginEmployeeObject.EmployeeName, PrevEntryStatus, PrevCreateDate, PrevFromDate, objManualEntry.ManualEntryDate.ToString("HH:mm"), txt_Remarks.Text, hdn_LoginEmpName.Value)
                        SendMailToEmployee(DepartmentHeadId, Msg)
                    End If
                End If
                UserAuditLog.UserName = CType(Session.Item("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).LoginName
                ' The audit operation text ends with the status word chosen above, for example
                ' ":Approved)".
                UserAuditLog.OperationType = "Update Manual Log Entry(" + hdn_EmployeeCode.Value + ": Time " + CDate(hdn_LogDateTime.Value).ToString("yyyy-MM-dd HH:mm:ss") + ":" + PrevEntryStatus + ")"
                UserAuditLog.Description = "Success."
                GenerateAuditLog(UserAuditLog)
                eTimeTrackLiteLibrary.Manage.AuditLogManagement.AddAuditLogDetails(UserAuditLog)
                e.Record("Error") = "Manual Entry Updated Successfully. "
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebinds the grid with the current filters, doing the same work as a device-filter change.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        PopulateDatagrid()
    End Sub
    ''' <summary>
    ''' Underlines the third cell when its text is "Mobile"; the index 2 depends on the column order
    ''' in the grid, and style errors are ignored.
    ''' </summary>
    Protected Sub Dg_EmployeeLogRecords_RowDataBound(ByVal sender As Object, ByVal e As Obout.Grid.GridRowEventArgs) Handles Dg_EmployeeLogRecords.RowDataBound
        If Not String.IsNullOrEmpty(e.Row.Cells(2).Text) Then
            Try
                If e.Row.Cells(2).Text = "Mobile" Then
                    e.Row.Cells(2).Style.Add("text-decoration", "underline")
                Else
                    e.Row.Cells(2).Style.Add("text-decoration", "none")
                End If

            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Bulk approval: it collects selected rows from devices 1 or 2 or from "Mobile" devices,
    ''' updates them in one library call, then mails each selected employee according to their
    ''' earlier and new approval state.
    ''' </summary>
    Protected Sub btn_UpdateSave1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_UpdateSave1.Click
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim SelectedActivateRestoreRecordslist As New ArrayList
        Dim SelectedActivateDeviceLogTablelist As New ArrayList
        Dim ApprovePending As Boolean = False
        If Dg_EmployeeLogRecords.SelectedRecords IsNot Nothing Then
            For Each myhash As Hashtable In Dg_EmployeeLogRecords.SelectedRecords
                ApprovePending = False
                Dim DeviceId As String = myhash.Item("DeviceId")
                Dim DeviceSName As String = myhash.Item("DeviceSName")
                ' DeviceId is a string here, and comparing it with 1 or 2 makes VB convert it to a
                ' number; rows that pass neither this test nor the "Mobile" test are not updated.
                If (DeviceId = 1 Or DeviceId = 2) Then
                    ApprovePending = True
                Else
                    If (DeviceSName = "Mobile") Then
                        ApprovePending = True
                    End If
                End If
                If ApprovePending = True Then
                    ' The two lists are filled together, so index i of the id list and index i of
                    ' the table list describe the same log.
                    SelectedActivateRestoreRecordslist.Add(CInt(myhash.Item("DeviceLogId")))
                    SelectedActivateDeviceLogTablelist.Add(CStr(myhash.Item("TableName")))
                End If
            Next
        End If
        Dim CancelledBy As String = CType(Session.Item("LoginEmployee"), eTimeTrackLiteLibrary.Data.Master.Employee).EmployeeName
        ' Converting the Boolean gives -1 for checked and 0 for unchecked, the same values
        ' GetFilterExpression uses for IsApproved.
        Dim EntryStatus As Integer = chk_IsApproved_Bulk.Checked
        Dim EntryRemarks As String = hdn_Remarks.Value
        Dim ApprovedBy As String = hdn_ApprovedBy.Value
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.UpdateMultipleEmployeeEntries(SelectedActivateRestoreRecordslist, EntryStatus, EntryRemarks, "ManualLog", ApprovedBy, CancelledBy, SelectedActivateDeviceLogTablelist, objErrorObj)
        ' In VB a string equals Nothing when it is empty, so this branch runs when the library
        ' left Message empty or unset.
        If objErrorObj.Message = Nothing Then
            Dim CurCreateDate As String
            Dim CurLogDate As String
            Dim CurIsApprove As Integer
            Dim CurApprovedStatus As String
            Try
                ' This loop goes over every selected record again, using each row's stored
                ' IsApproved as its earlier state; an exception ends the remaining mails silently,
                ' but the grid is still rebound below.
                For Each myhash As Hashtable In Dg_EmployeeLogRecords.SelectedRecords
                    Try
                        CurCreateDate = CDate(myhash.Item("CreatedDate")).ToString("yyyy-MM-dd HH:mm")
                    Catch ex As Exception
                        CurCreateDate = ""
                    End Try

                    ' The Boolean is kept as an Integer (-1 or 0) and compared with the checkbox;
                    ' VB converts the checkbox value to the same numbers.
                    CurIsApprove = CBool(myhash.Item("IsApproved"))

                    CurLogDate = CDate(myhash.Item("LogDate")).ToString("yyyy-MM-dd")
                    ' Despite its name, this holds the log's time of day and is passed as the
                    ' mail's Begin Time.
                    CurApprovedStatus = CDate(myhash.Item("LogDate")).ToString("HH:mm")
                    '----------- Mail Notification Code----------------

                    If (CurIsApprove <> chk_IsApproved_Bulk.Checked()) Then
                        Dim PrevEntryStatus As String
                        PrevEntryStatus = "cancel"
                        If chk_IsApproved_Bulk.Checked() = True Then
                            PrevEntryStatus = "Approved"
                        End If
                        Dim LoginEmployeeObject As New eTimeTrackLiteLibrary.Data.Master.Employee
                        objErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                        LoginEmployeeObject.EmployeeId = CInt(myhash.Item("EmployeeId"))
                        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeDetailsById(LoginEmployeeObject, objErrorObj)
                        Dim Msg As String
                        Msg = GenerateTemplates(LoginEmployeeObject.EmployeeName, PrevEntryStatus, CurCreateDate, CurLogDate, CurApprovedStatus, hdn_Remarks.Value, hdn_ApprovedBy.Value)
                        SendMailToEmployeeBulk(LoginEmployeeObject.EmployeeId, Msg, CurIsApprove, chk_IsApproved_Bulk.Checked())
                    Else
                        If (CurIsApprove = chk_IsApproved_Bulk.Checked()) And chk_IsApproved_Bulk.Checked() = False Then
                            Dim PrevEntryStatus As String
                            PrevEntryStatus = "Not Approved"
                            Dim LoginEmployeeObject As New eTimeTrackLiteLibrary.Data.Master.Employee
                            objErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                            LoginEmployeeObject.EmployeeId = CInt(myhash.Item("EmployeeId"))
                            eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeDetailsById(LoginEmployeeObject, objErrorObj)
                            Dim Msg As String
                            Dim numOfDays As Integer = DateDiff(DateInterval.Day, CDate(myhash.Item("FromDate")), CDate(myhash.Item("ToDate"))) + 1
                            Msg = GenerateTemplates(LoginEmployeeObject.EmployeeName, PrevEntryStatus, CurCreateDate, CurLogDate, CurApprovedStatus, hdn_Remarks.Value, hdn_ApprovedBy.Value)
                            SendMailToEmployeeBulk(LoginEmployeeObject.EmployeeId, Msg, CurIsApprove, chk_IsApproved_Bulk.Checked())
                        End If
                    End If
                Next
            Catch ex As Exception
            End Try
            PopulateDatagrid()
            ' The count reported is the number of rows sent to the update, which can be smaller
            ' than the number of selected rows.
            ShowMessage(CStr(SelectedActivateRestoreRecordslist.Count) + " Employees Manual Entry Status Updated Successfully")
        End If
        ' Hides the bulk-update window on the next render whatever the update's result was.
        Wnd_UpdateWhcichEmpDetails.VisibleOnLoad = False
    End Sub
    ''' <summary>
    ''' Shows a browser alert after the page loads; the fixed key "regJSval" means a second call in
    ''' the same response is ignored.
    ''' </summary>
    Public Sub ShowMessage(ByVal Msg As String)
        'Generates MessageBox on aspx webpage
        Dim sJs As String = "<script language=JavaScript> alert('" + Msg + "'); </script>"
        Me.Page.RegisterStartupScript("regJSval", sJs)
    End Sub
    ''' <summary>
    ''' Builds the HTML body of a notification mail as a table; the label before the approver name
    ''' follows the status: "cancel" gives "Cancelled By", "Not Approved" gives "Not Approved By",
    ''' and anything else gives "Approved by".
    ''' </summary>
    Public Function GenerateTemplates(ByVal EmpName As String, ByVal ManualEntryStatus As String, ByVal DateApplied As String, ByVal FromDate As String, ByVal LogTime As String, ByVal ApprovalRemarks As String, ByVal ApprovedBy As String) As String
        Dim MailContent As String = ""
        Dim ApprovedByMS As String = CType(IIf(ManualEntryStatus = "cancel", "Cancelled By", IIf(ManualEntryStatus = "Not Approved", "Not Approved By", "Approved by")), String)
        ' For a cancellation, the name shown is always the department head's login name, whatever
        ' name the caller passed in.
        If ManualEntryStatus = "cancel" Then
            ApprovedBy = hdn_LoginEmpName.Value
        End If
        MailContent = MailContent + "<table cellspacing='0' cellpadding='0' style='border-left: #999999 thin solid; border-right: #999999 thin solid; '>"
        MailContent = MailContent + "<tr style='background-color:#80C0FF;'>"
        MailContent = MailContent + "<td colspan='3' align='center' style='height: 26px'>"
        MailContent = MailContent + "&nbsp; <strong>" + EmpName + "</strong></td>"
        MailContent = MailContent + "</tr>"
        MailContent = MailContent + "<tr>"
        MailContent = MailContent & "<td colspan='2' style='font-family: Verdana;font-size: 11px;color: #000000;" & vbTab & " height: 26px;'><b>Manual Entry Status:&nbsp;</b>" & ManualEntryStatus & "&nbsp;&nbsp;</td>"
        MailContent = MailContent & "<td style='font-family: Verdana;font-size: 11px;color: #000000;" & vbTab & "height: 26px;'><b>Date Applied:&nbsp;</b>" & DateApplied & "&nbsp;&nbsp;</td>"
        MailContent = MailContent + "</tr>"
        MailContent = MailContent + "<tr>"
        ' FromDate and LogTime must parse with CDate; a date built as year-month-day prints as
        ' dd-MMM-yyyy, and a time such as 14:05 prints unchanged as HH:mm.
        MailContent = MailContent & "<td colspan='3' style='font-family: Verdana;font-size: 11px;color: #000000;" & vbTab & "height: 26px;'><b>From Date:&nbsp;</b>" & CDate(FromDate).ToString("dd-MMM-yyyy") & "&nbsp;&nbsp;</td>"
        MailContent = MailContent + "</tr>"
        MailContent = MailContent + "<tr>"
        MailContent = MailContent & "<td colspan='3' style='font-family: Verdana;font-size: 11px;color: #000000;" & vbTab & "height: 26px;'><b>Begin Time:&nbsp;</b>" & CDate(LogTime).ToString("HH:mm") & "&nbsp;&nbsp;</td>"
        MailContent = MailContent + "</tr>"
        MailContent = MailContent + "<tr>"
        MailContent = MailContent & "<td style='font-family: Verdana;font-size: 11px;color: #000000;" & vbTab & "height: 26px;'><b>Approval Remarks</b></td>"
        MailContent = MailContent & "<td colspan='2' style='width:350px;font-family: Verdana;font-size: 11px;color: #000000;'>" & ApprovalRemarks & "</td>"
        MailContent = MailContent + "</tr>"
        MailContent = MailContent + "<tr>"
        MailContent = MailContent & "<td style='font-family: Verdana;font-size: 11px;color: #000000;" & vbTab & "height: 26px;'><b>" & ApprovedByMS & "</b></td>"
        MailContent = MailContent & "<td style='font-family: Verdana;font-size: 11px;color: #000000;" & vbTab & "height: 26px;'>" & ApprovedBy & "&nbsp;&nbsp;</td>"
        MailContent = MailContent + "</tr>"

        MailContent = MailContent + "<tr style='background-color:#80C0FF;'>"
        MailContent = MailContent + "<td colspan='3' align='center' style='height: 26px'>&nbsp; </td></tr>"
        MailContent = MailContent + "</table>"
        Return MailContent
    End Function
    ''' <summary>
    ''' Mails a single edit's result to an employee; the subject word comes from the page's checkbox
    ''' and hdn_LastApprovedStatus, not from MailContent, so it only fits the InsertRecord flow.
    ''' </summary>
    Public Sub SendMailToEmployee(ByVal EmployeeId As Integer, ByVal MailContent As String)
        Dim ManualEntryAppNoACApp As String
        ManualEntryAppNoACApp = "Cancelled"
        ' An entry that stays unapproved gives "Not Approved", a checked box gives "Approved", and
        ' the remaining case, a change from approved to unapproved, keeps "Cancelled".
        If (CBool(hdn_LastApprovedStatus.Value) = chk_IsApproved.Checked() And chk_IsApproved.Checked() = False) Then
            ManualEntryAppNoACApp = "Not Approved"
        Else
            If chk_IsApproved.Checked() = True Then
                ManualEntryAppNoACApp = "Approved"
            End If
        End If
        Dim objEmployee1 As New eTimeTrackLiteLibrary.Data.Master.Employee
        objEmployee1.EmployeeId = EmployeeId
        Dim objErrorObj1 As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        ' The recipient address comes from this lookup; its error object is not checked before
        ' Email is read.
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeotherDetailsById(objEmployee1, objErrorObj1)
        Dim MailSub As String = "Your Manual Log request has been " + ManualEntryAppNoACApp

        Dim MailTo As String = ""
        MailTo = objEmployee1.Email()

        ' Exceptions from sending are caught, so a failed mail never undoes or interrupts the
        ' update that came before it.
        Try
            Dim ErrorMessage As String = eTimeTrackLiteLibrary.Manage.MailManagement.Sendmail(MailTo, MailSub, MailContent, True, False)
        Catch ex As Exception
            'An Error occurred in sending email to Employee
        End Try

    End Sub
    ''' <summary>
    ''' Bulk form of SendMailToEmployee that takes the earlier and new approval states as arguments,
    ''' because each selected row has its own earlier state.
    ''' </summary>
    Public Sub SendMailToEmployeeBulk(ByVal EmployeeId As Integer, ByVal MailContent As String, ByVal PrevApproved As Boolean, ByVal CurApproved As Boolean)
        Dim ManualEntryAppNoACApp As String
        ManualEntryAppNoACApp = "Cancelled"
        If (PrevApproved = CurApproved And CurApproved = False) Then
            ManualEntryAppNoACApp = "Not Approved"
        Else
            If CurApproved = True Then
                ManualEntryAppNoACApp = "Approved"
            End If
        End If
        Dim objEmployee1 As New eTimeTrackLiteLibrary.Data.Master.Employee
        objEmployee1.EmployeeId = EmployeeId
        Dim objErrorObj1 As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeotherDetailsById(objEmployee1, objErrorObj1)
        Dim MailSub As String = "Your Manual Log request has been " + ManualEntryAppNoACApp

        Dim MailTo As String = ""
        MailTo = objEmployee1.Email()

        Try
            Dim ErrorMessage As String = eTimeTrackLiteLibrary.Manage.MailManagement.Sendmail(MailTo, MailSub, MailContent, True, False)
        Catch ex As Exception
            'An Error occurred in sending email to Employee
        End Try

    End Sub
    ''' <summary>
    ''' Adds the client IP, the current time as 12-hour text with AM/PM, and the full request URL to
    ''' an audit entry; callers set user, operation and result, then store it with
    ''' AddAuditLogDetails.
    ''' </summary>
    Private Sub GenerateAuditLog(ByRef objAuditLog As eTimeTrackLiteLibrary.Data.Master.AuditLogs)
        Dim IPAddress As String = eTimeTrackLiteLibrary.Utilities.CommonFunctions.GetIpAddress()
        objAuditLog.IPAddress = IPAddress
        objAuditLog.LogDateTime = Date.Now.ToString("yyyy-MM-dd hh:mm:ss tt")
        objAuditLog.URLDetail = Request.Url().AbsoluteUri().ToString()
    End Sub
End Class
