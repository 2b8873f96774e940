Imports System.Math
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports System.Web.Security
Imports eTimeTrackLiteLibrary.Reports
Imports eTimeTrackLiteLibrary.Utilities
Imports System.Web.UI.WebControls
Imports Obout.Grid
Imports System.Data

Partial Class Manage_EmployeeDeviceLogs
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Lists the logged-in employee's device log entries for a chosen month and year in a grid,
    ''' with device and approval-status filters, and deletes a single manual entry while recording
    ''' an audit entry. Page_Load first requires the session auth token to match the auth cookie and
    ''' a login employee to be in session. On first load it then fills the year, month, device, work
    ''' code, date and time controls before binding the grid. PopulateDatagrid combines
    ''' GetFilterExpression with the month and year selections, and the filter-change and rebind
    ''' handlers simply call it again. DeleteRecord re-reads the employee's own logs to confirm the
    ''' entry belongs to them before deleting it from the month's log table.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Check Login Session
        If ((Session("AuthToken") IsNot Nothing) AndAlso (Request.Cookies("AuthToken") IsNot Nothing)) Then
            ' A mismatched token logs the user out; single-argument Response.Redirect ends the
            ' response, so nothing below runs.
            If (Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value)) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            ' A missing token in either the session or the cookie counts as not logged in.
            Response.Redirect("~/LogOut.aspx")
        End If
        If (Session("LoginEmployee") Is Nothing) Then
            ' The script changes window.parent, so a page shown inside a frame sends the whole
            ' outer window back to Default.aspx.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub
        End If
        ' Defaults are set only on first load; on postback the controls keep their posted values.
        If Not IsPostBack Then
            txt_Year.Text = Now.Year()
            ' The month list is matched against the numeric month, for example 7 for July.
            drp_SelectMonth.SelectedValue = Now.Month()
            ' Load Device 
            LoadDevice()
            ' Load Device for manual entries
            LoadDeviceForManualEntries()
            LoadWorkCode()
            LoadTimings()
            LoadValueInFromAndToDate()
            ' The from-date and begin-time pickers are filled first and then start disabled.
            drp_yyyyFromDate.Disabled = True
            drp_mmFromDate.Disabled = True
            drp_ddFromDate.Disabled = True
            drp_HHBeginTime.Enabled = False
            drp_mmBeginTime.Enabled = False
            ' Populate Datagrid
            PopulateDatagrid()
        End If

    End Sub

    Public Sub LoadValueInFromAndToDate()
        CommonFunctions.LoadCalender(drp_yyyyFromDate, drp_mmFromDate, drp_ddFromDate)
    End Sub


    Public Sub LoadTimings()
        CommonFunctions.LoadTime(drp_HHBeginTime, drp_mmBeginTime)
    End Sub

    Public Sub LoadWorkCode()
        Dim WorkCodeList As New ArrayList
        Dim Error_Obj As New ErrorObj
        WorkCodeManagement.GetWorkCodeNamesList(WorkCodeList, Error_Obj)
        ' On error the work code list is left unbound and no message is shown.
        If Error_Obj.Message = "" Then
            drp_WorkCode.DataSource = WorkCodeList
            drp_WorkCode.DataValueField = "Id"
            drp_WorkCode.DataTextField = "Name"
            drp_WorkCode.DataBind()
        End If
    End Sub

    Private Sub PopulateDatagrid()
        Dim Error_Obj As New Data.Common.ErrorObj
        Dim logDetails As New DataView()
        Dim strFilterExpression As String = GetFilterExpression()
        Dim intYear As Integer
        ' A non-numeric year leaves the grid as it was, with no message.
        If Not Integer.TryParse(txt_Year.Text, intYear) Then
            Exit Sub
        End If
        ' CInt then ToString drops leading zeros, so a month value of "07" is passed as "7".
        ManualEntryManagement.GetESSEmployeeLogDetailsWithFilterExperession(logDetails, CType(Session("LoginEmployee"), Data.Master.Employee).CompanyId, strFilterExpression, Error_Obj, CInt(drp_SelectMonth.SelectedValue).ToString(), intYear.ToString())

        If (Error_Obj.Message <> "") Then
            Exit Sub
        End If
        ' The query returns upper-case column names, which are renamed to the mixed-case names the
        ' grid binds against.
        logDetails.Table.Columns("ISAPPROVED").ColumnName = "IsApproved"
        logDetails.Table.Columns("DEVICEID").ColumnName = "DeviceId"
        logDetails.Table.Columns("DEVICELOGID").ColumnName = "DeviceLogId"
        logDetails.Table.Columns("DEVICESNAME").ColumnName = "DeviceSName"
        logDetails.Table.Columns("LOGDATE").ColumnName = "LogDate"
        logDetails.Table.Columns("TABLENAME").ColumnName = "TableName"
        logDetails.Table.Columns("DEVICELOGID").ColumnName = "DeviceLogId"
        logDetails.Table.Columns("FILENAME").ColumnName = "FileName"
        Dg_EmployeeLogRecords.DataSource = logDetails
        Dg_EmployeeLogRecords.DataBind()
    End Sub
    ''' <summary>
    ''' For employee 12, device 3 and "Approved" the result is " EmployeeId=12 and  DeviceId = 3 and
    ''' IsApproved= -1 and   DeviceLogId &gt;0 ". Every optional clause ends in "and", and the
    ''' closing DeviceLogId clause keeps the string from ending on a dangling "and".
    ''' </summary>
    Public Function GetFilterExpression() As String
        Dim str As String = ""
        str = " EmployeeId=" & CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeId & " and "

        ' Value 0 is the "All" item that LoadDevice inserts, so it adds no device clause.
        If drp_FilterDevice.SelectedValue <> 0 Then
            str = str & " DeviceId = " & CInt(drp_FilterDevice.SelectedValue).ToString() & " and "
        End If

        If (drp_ApprovedStatus.Text <> "All") Then
            If (drp_ApprovedStatus.Text = "Approved") Then
                str = str & "  IsApproved= -1 and "
            Else
                str = str & "  IsApproved=0 and  "
            End If
        End If
        str = str & "  DeviceLogId >0 "
        Return str
    End Function

    Private Sub LoadDeviceForManualEntries()
        Dim Error_Obj As New Data.Common.ErrorObj
        Dim DeviceList As New ArrayList
        ' Fetches the same list as LoadDevice, but without an "All" entry.
        ManualEntryManagement.GetDeviceList(DeviceList, Error_Obj, "")
        If Error_Obj.Message <> "" Then
            Exit Sub
        End If
        ' An empty list leaves the dropdown unbound.
        If DeviceList.Count > 0 Then
            drp_DeviceName.DataSource = DeviceList
            drp_DeviceName.DataValueField = "Id"
            drp_DeviceName.DataTextField = "Name"
            drp_DeviceName.DataBind()
        End If
    End Sub
    Private Sub LoadDevice()
        Dim Error_Obj As New Data.Common.ErrorObj
        Dim DeviceList As New ArrayList
        ManualEntryManagement.GetDeviceList(DeviceList, Error_Obj, "")
        If Error_Obj.Message <> "" Then
            Exit Sub
        End If
        If DeviceList.Count > 0 Then
            Dim rc As New RecordList
            rc.Id = 0
            rc.Name = "All"
            ' "All" goes first with id 0, which GetFilterExpression treats as no device filter.
            DeviceList.Insert(0, rc)
            drp_FilterDevice.DataSource = DeviceList
            drp_FilterDevice.DataValueField = "Id"
            drp_FilterDevice.DataTextField = "Name"
            drp_FilterDevice.DataBind()
        End If
    End Sub

    Protected Sub drp_FilterDevice_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_FilterDevice.SelectedIndexChanged

        ' Populate Datagrid
        PopulateDatagrid()
    End Sub

    ''' <summary>
    ''' Results, including success, go back to the grid through e.Record("Error"). The entry id
    ''' comes from the hidden field hdn_EmployeeManualEntryId, not from the grid record.
    ''' </summary>
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim auditLogObj As New AuditLogs
        auditLogObj.AuditLogType = "ESSAuditLogs"
        Dim Error_Obj As New Data.Common.ErrorObj
        Dim EmployeeManualEntryIdList As New ArrayList

        Dim EmployeeManualEntryId As Integer = hdn_EmployeeManualEntryId.Value
        EmployeeManualEntryIdList.Add(EmployeeManualEntryId)
        Dim intYear As Integer
        If Not Integer.TryParse(txt_Year.Text, intYear) Then
            e.Record("Error") = "Invalid Year."
            Exit Sub
        End If
        Dim ownLogs As New DataView()
        Dim loginEmployee As Data.Master.Employee = CType(Session("LoginEmployee"), Data.Master.Employee)
        ' Before any delete, the id is checked against the login employee's own logs for the
        ' selected month and year. If no row matches, the method returns "Invalid Entry."
        ManualEntryManagement.GetESSEmployeeLogDetailsWithFilterExperession(ownLogs, loginEmployee.CompanyId, " EmployeeId=" & loginEmployee.EmployeeId & " and DeviceLogId=" & EmployeeManualEntryId.ToString(), Error_Obj, CInt(drp_SelectMonth.SelectedValue).ToString(), intYear.ToString())
        If (Error_Obj.Message <> "") Then
            e.Record("Error") = Error_Obj.Message
            Exit Sub
        End If
        If ownLogs.Count = 0 Then
            e.Record("Error") = "Invalid Entry."
            Exit Sub
        End If
        ' Month 7 with year Y gives "DeviceLogs_7_Y", so the delete targets the table for the
        ' month shown in the filter.
        Dim str_LogTablename As String = "DeviceLogs_" & CInt(drp_SelectMonth.SelectedValue).ToString() & "_" & intYear.ToString()
        ManualEntryManagement.DeleteManualEntryById(EmployeeManualEntryId, Error_Obj, str_LogTablename)

        If (Error_Obj.Message <> "") Then
            e.Record("Error") = Error_Obj.Message
        Else
            auditLogObj.UserName = CType(Session("LoginEmployee"), Data.Master.Employee).LoginName
            ' The log time from the hidden field is written in 24-hour yyyy-MM-dd HH:mm:ss form.
            auditLogObj.OperationType = "Delete Manual Log Entry(" & hdn_EmployeeCode.Value & ": Time " & CDate(hdn_LogDateTime.Value).ToString("yyyy-MM-dd HH:mm:ss") & ")"
            auditLogObj.Description = "Success."
            ' IP, time and URL must be filled on the audit object before AddAuditLogDetails saves
            ' it.
            GenerateAuditLog(auditLogObj)
            AuditLogManagement.AddAuditLogDetails(auditLogObj)
            e.Record("Error") = "Employee Manual Entry Deleted Successfully. "
        End If
    End Sub

    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Populate Datagrid
        PopulateDatagrid()
    End Sub


    ''' <summary>
    ''' Fills request details onto the audit object in place. LogDateTime uses a 12-hour clock with
    ''' AM/PM, unlike the 24-hour time in the operation text.
    ''' </summary>
    Private Sub GenerateAuditLog(ByRef objAuditLog As AuditLogs)
        Dim strIPAddress As String = CommonFunctions.GetIpAddress()
        objAuditLog.IPAddress = strIPAddress
        objAuditLog.LogDateTime = DateTime.Now.ToString("yyyy-MM-dd hh:mm:ss tt")
        objAuditLog.URLDetail = Request.Url.AbsoluteUri.ToString


    End Sub

End Class
