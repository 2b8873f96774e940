' An ASP.NET page that lists the logged-in employee's own leave entries in a grid, filtered by
' approval status, and lets that employee delete one entry while recording an audit log. Page_Load
' first checks that the session and cookie AuthToken values match. Then, on the first request
' only, it fills the date pickers, the leave type list and the grid. PopulateDatagrid gets its row
' filter from GetFilterExpression, which reads the session employee and the approval dropdown, so
' both must be available before the grid is bound. DeleteRecord reads the entry id and the audit
' text values from hidden fields, confirms the entry belongs to the session employee, deletes it,
' and passes the log through GenerateAuditLog before saving it.
Imports System.Data
Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Data.Master
Imports itextsharp.text
Imports itextsharp.text.pdf
Imports System.IO
Imports eTimeTrackLiteLibrary

Public Class EmployeeLeaveRecords
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Its Text is compared with "All" and "Approved" in GetFilterExpression, and any other text
    ''' filters the grid to unapproved entries.
    ''' </summary>
    Protected WithEvents drp_ApprovedStatus As Global.System.Web.UI.WebControls.DropDownList
    Protected Column0 As Global.Obout.Grid.Column
    Protected Column1 As Global.Obout.Grid.Column
    Protected Column2 As Global.Obout.Grid.Column
    Protected Column3 As Global.Obout.Grid.Column
    Protected Column4 As Global.Obout.Grid.Column
    Protected Column5 As Global.Obout.Grid.Column
    Protected Column6 As Global.Obout.Grid.Column
    Protected Column7 As Global.Obout.Grid.Column
    Protected Column8 As Global.Obout.Grid.Column
    Protected Column9 As Global.Obout.Grid.Column
    Protected Column10 As Global.Obout.Grid.Column
    Protected Column11 As Global.Obout.Grid.Column
    Protected Column12 As Global.Obout.Grid.Column
    Protected Column13 As Global.Obout.Grid.Column
    Protected Column14 As Global.Obout.Grid.Column
    Protected Column15 As Global.Obout.Grid.Column
    Protected Column16 As Global.Obout.Grid.Column
    Protected Column17 As Global.Obout.Grid.Column
    Protected Column22 As Global.Obout.Grid.Column
    Protected Column23 As Global.Obout.Grid.Column
    Protected WithEvents tplEditeLeaveEntriesBtn As Global.Obout.Grid.GridTemplate
    Protected WithEvents tplDeleteLeaveEntriesBtn As Global.Obout.Grid.GridTemplate
    Protected WithEvents tplApprovalStatus As Global.Obout.Grid.GridTemplate
    Protected WithEvents TP_FromDateFormat As Global.Obout.Grid.GridTemplate
    Protected WithEvents TP_ToDateFormat As Global.Obout.Grid.GridTemplate
    Protected WithEvents Dg_EmployeeLeaveEntries As Global.Obout.Grid.Grid
    Protected WithEvents txt_EmployeeName As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents rbtn_LeaveDays As Global.System.Web.UI.WebControls.RadioButtonList
    Protected WithEvents chk_IsApproved As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents drp_FromDateday As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_FromDatemonth As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_FromDateYear As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents txt_ApprovedBy As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents drp_ToDateday As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_ToDatemonth As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_ToDateYear As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents drp_LeaveType As Global.System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents txt_Remarks As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' DeleteRecord reads the entry id from this field and builds the audit text from this field
    ''' and the four that follow, so they must describe the same row.
    ''' </summary>
    Protected WithEvents hdn_EmployeeLeaveEntryId As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_EmployeeCode As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_FromDate As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_ToDate As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents hdn_LeaveCode As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents txt_CreatedDate As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_ModifiedDate As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Flyout1 As Global.OboutInc.Flyout2.Flyout
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

#Region "Page Load"

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The user is sent to LogOut when either token is missing or the two values differ.
        ' Response.Redirect with only a URL ends the response, so the rest of the method does not
        ' run.
        If (Session("AuthToken") IsNot Nothing) AndAlso (Request.Cookies("AuthToken") IsNot Nothing) Then
            If (Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value)) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Not (Session("LoginEmployee") Is Nothing) Then
            ' Controls are filled only on the first request. On postbacks the grid is refreshed
            ' only by RebindGrid or by a change of approval status.
            If (Page.IsPostBack = False) Then
                LoadValueInFromAndToDate()
                LoadLeaveType()
                PopulateDatagrid()

            End If
        Else
            ' The script changes the parent window's location rather than redirecting this
            ' response, so when the page is shown inside a frame, the whole outer page returns to
            ' Default.aspx.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        End If
    End Sub

#End Region

#Region "User Define Function"

    ''' <summary>
    ''' This function polulates Leave type list from LeaveType table to drop down list. 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadLeaveType()
        Dim objErrorObj As New ErrorObj
        Dim _AL As New ArrayList
        LeaveTypeManagement.GetLeaveTypeNamesList(_AL, objErrorObj)

        ' Errors come back through ErrorObj.Message rather than as exceptions. A non-empty
        ' message, like an empty list, leaves the dropdown unbound.
        If (objErrorObj.Message <> "") Then
            Exit Sub
        End If

        If (_AL.Count > 0) Then
            ' Each item in the list must expose Id and Name properties for this binding to work.
            drp_LeaveType.DataSource = _AL
            drp_LeaveType.DataValueField = "Id"
            drp_LeaveType.DataTextField = "Name"
            drp_LeaveType.DataBind()
        End If

    End Sub

    ''' <summary>
    ''' This function polulates employee leave entries table of respective employee to data grid. 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PopulateDatagrid()
        Dim objDv As New System.Data.DataView
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim filterExpression As String


        filterExpression = GetFilterExpression()

        ' The rows are limited to the company of the session employee and to the filter string
        ' built from the dropdown.
        LeaveEntryManagement.GetLeaveEntryDetailsWithFilterExperession(objDv, CType(Session("LoginEmployee"), Employee).CompanyId, True, filterExpression, objErrorObj, " asc")

        ' On error the grid is not rebound, so it keeps whatever it showed before.
        If (objErrorObj.Message <> "") Then
            Exit Sub
        End If

        ' These statements rename the upper-case columns from the data layer to the mixed-case
        ' names used for binding. Columns("X") returns Nothing for a missing column, so setting
        ' ColumnName on it would throw.
        objDv.Table.Columns("FROMDATE").ColumnName = "FromDate"
        objDv.Table.Columns("TODATE").ColumnName = "ToDate"
        objDv.Table.Columns("ISAPPROVED").ColumnName = "IsApproved"
        objDv.Table.Columns("APPROVEDBY").ColumnName = "ApprovedBy"

        Dg_EmployeeLeaveEntries.DataSource = objDv
        Dg_EmployeeLeaveEntries.DataBind()

    End Sub

    ''' <summary>
    ''' Function generates filter expression for the searching record
    ''' </summary>
    ''' <returns>filter expression</returns>
    ''' <remarks></remarks>
    Public Function GetFilterExpression() As String

        Dim FilterStr As String
        FilterStr = ""
        ' For employee 42 with "Approved" the result is "EmployeeId=42 and   IsApproved= -1 and
        ' LeaveEntryId >0 ". With "All" it is "EmployeeId=42 and   LeaveEntryId >0 ". Every clause
        ' ends in "and", so the final LeaveEntryId term is always needed to close the expression.
        FilterStr = "EmployeeId=" & CType(Session("LoginEmployee"), Employee).EmployeeId & " and "
        If (drp_ApprovedStatus.Text <> "All") Then
            If (drp_ApprovedStatus.Text = "Approved") Then
                FilterStr = FilterStr & "  IsApproved= -1 and "
            Else
                FilterStr = FilterStr & "  IsApproved=0 and  "
            End If
        End If
        FilterStr = FilterStr & "  LeaveEntryId >0 "
        Return FilterStr
    End Function 'GetFilterExpression
#End Region

#Region "Gird Operation Insert , Update, Delete"
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)

    End Sub

    ''' <summary> 
    ''' This Method Send email to logged in Employee
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SendMailToEmployee()

    End Sub

    ''' <summary> 
    ''' This Method Send email to logged in Employee Department Head of employee
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SendMailToDepartmentHead()

    End Sub

    ''' <summary>
    ''' ByEmp-bug
    ''' Here we deleting leave entries of login employee 
    ''' and generate Auditlog file and add record of audilog table 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim objauditlog As New eTimeTrackLiteLibrary.Data.Master.AuditLogs
        objauditlog.AuditLogType = "ESSAuditLogs"
        ' ByEmp-bug
        ' Add new variable that holds error messsage "objErrorObj"
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim _AL As New ArrayList
        Dim _LeaveEntryId As Integer

        ' ByEmp-bug
        ' Add new variable that holds value of Leave entry id "_LeaveEntryId"
        _LeaveEntryId = hdn_EmployeeLeaveEntryId.Value

        Dim objOwnDv As New System.Data.DataView
        ' The lookup matches both the session employee's id and the entry id. An id that belongs
        ' to another employee's entry finds no rows, so nothing is deleted.
        LeaveEntryManagement.GetLeaveEntryDetailsWithFilterExperession(objOwnDv, CType(Session("LoginEmployee"), Employee).CompanyId, True, "EmployeeId=" & CType(Session("LoginEmployee"), Employee).EmployeeId & " and LeaveEntryId=" & _LeaveEntryId, objErrorObj, " asc")
        If (objErrorObj.Message <> "") Then
            ' Failures and success are both reported to the grid through the same "Error" field of
            ' the record.
            e.Record("Error") = objErrorObj.Message
            Exit Sub
        End If
        If (objOwnDv.Count = 0) Then
            e.Record("Error") = "Leave Entry Not Found. "
            Exit Sub
        End If

        ' DeleteLeaveEntryById takes a list of ids, and here it holds exactly one.
        _AL.Add(_LeaveEntryId)
        LeaveEntryManagement.DeleteLeaveEntryById(_AL, objErrorObj)
        If (objErrorObj.Message <> "") Then
            e.Record("Error") = objErrorObj.Message
        Else
            objauditlog.UserName = CType(Session("LoginEmployee"), Employee).LoginName
            ' The text takes the form "Delete Leave Entry(code:yyyy-MM-ddToyyyy-MM-dd:leavecode)",
            ' with no spaces around "To". CDate throws if either hidden date field does not hold a
            ' date.
            objauditlog.OperationType = "Delete Leave Entry(" & hdn_EmployeeCode.Value & ":" & CDate(hdn_FromDate.Value).ToString("yyyy-MM-dd") & "To" & CDate(hdn_ToDate.Value).ToString("yyyy-MM-dd") & ":" & hdn_LeaveCode.Value & ")"
            objauditlog.Description = "Success."
            ' GenerateAuditLog must run before AddAuditLogDetails, because it fills in the IP
            ' address, time and URL that are saved with the record.
            GenerateAuditLog(objauditlog)
            AuditLogManagement.AddAuditLogDetails(objauditlog)
            e.Record("Error") = "Leave Entry Deleted Successfully. "
        End If
    End Sub

    ''' <summary>
    ''' ByEmp-bug
    ''' Here we are make disabled the "DatePart" controls of dateTimePicker
    ''' it is useful to remove validation emessage if we reload the pge by reload button
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub LoadValueInFromAndToDate()
        ' LoadCalender fills each set of year, month and day selects. The selects are disabled
        ' only after they are filled, so they keep their items. Browsers do not post back the
        ' values of disabled selects.
        CommonFunctions.LoadCalender(drp_FromDateYear, drp_FromDatemonth, drp_FromDateday)
        CommonFunctions.LoadCalender(drp_ToDateYear, drp_ToDatemonth, drp_ToDateday)

        ' ByEmp-bug
        ' Make disabled the "DatePart" controls of dateTimePicker 
        ' it is useful to remove validation emessage if we reload the pge by reload button
        drp_FromDateYear.Disabled = True
        drp_FromDatemonth.Disabled = True
        drp_FromDateday.Disabled = True
        drp_ToDateYear.Disabled = True
        drp_ToDatemonth.Disabled = True
        drp_ToDateday.Disabled = True

    End Sub

#End Region

#Region "Rebind grid Method"
    ''' <summary>
    ''' This method has the standard event-handler signature, so it can be attached to a control
    ''' event. It ignores its arguments and reloads the grid with the current filter.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        PopulateDatagrid()
    End Sub
    Protected Sub drp_ApprovedStatus_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_ApprovedStatus.SelectedIndexChanged
        ' Rebinding here applies the newly chosen status through GetFilterExpression.
        PopulateDatagrid()
    End Sub
#End Region

#Region "Generate AuditLog"

    ''' <summary>
    ''' This function generate auditlog of Selected options in option mode property. 
    ''' </summary>
    ''' <param name="objAuditLog"></param>
    ''' <remarks></remarks>
    Private Sub GenerateAuditLog(ByRef objAuditLog As AuditLogs)
        ' Only the IP address, time and URL are set here. The type, user, operation and
        ' description must be filled in by the caller.
        Dim str As String = CommonFunctions.GetIpAddress()
        objAuditLog.IPAddress = str
        ' The time is stored as a local server time string in 12-hour format with an AM/PM marker,
        ' for example "yyyy-MM-dd 03:15:42 PM".
        objAuditLog.LogDateTime = DateTime.Now.ToString("yyyy-MM-dd hh:mm:ss tt")
        ' AbsoluteUri includes the query string, so the logged URL records the full request
        ' address.
        objAuditLog.URLDetail = Request.Url.AbsoluteUri.ToString()
    End Sub

#End Region

End Class
