Imports System
Imports Microsoft.VisualBasic
Imports System.Web
Imports System.Collections
Imports System.Web.UI
Imports Obout.Grid
Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Utilities

Partial Class LeaveRecords
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Every request first requires the session AuthToken to exist and equal the AuthToken cookie;
    ''' a missing value or a mismatch sends the user to LogOut.aspx, and passing True ends the
    ''' current response there, so none of the code below runs for such a request.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'Authenticate the user else redirect to Login Page

        If Not (Session("AuthToken") Is Nothing) AndAlso Not (Request.Cookies("AuthToken") Is Nothing) Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx", True)
            End If
        Else
            Response.Redirect("~/LogOut.aspx", True)
        End If

        ' A missing LoginEmployee session entry makes the script reload the parent window at
        ' Default.aspx, and the Return skips all binding. Every later method casts
        ' Session("LoginEmployee") to Employee, so each one depends on this entry being present.
        If (Session("LoginEmployee") Is Nothing) Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Return
        End If
        ' Initial state is set up only on the first GET; postbacks keep the hidden fields and
        ' dropdowns from view state and rebind the grid only through the event handlers. The
        ' hidden values feed client-side script and, through hdn_LoginEmpName, the mail templates.
        If Not Page.IsPostBack Then
            hdn_EmployeeName.Value = CType(Session("LoginEmployee"), Employee).EmployeeName
            ' A login whose EmployeeDepartmentList is non-empty counts as a department head and
            ' has its id and name stored. Anyone else gets "false" and id "0", and
            ' hdn_LoginEmpName stays unset.
            If (CType(Session("LoginEmployee"), Employee).EmployeeDepartmentList.Count > 0) Then
                hdn_IsDepartmentHead.Value = "true"
                hdn_DepartmentHeadId.Value = CType(Session("LoginEmployee"), Employee).EmployeeId
                hdn_LoginEmpName.Value = CType(Session("LoginEmployee"), Employee).EmployeeName
            Else
                hdn_IsDepartmentHead.Value = "false"
                hdn_DepartmentHeadId.Value = "0"
            End If
            ' The date dropdowns are filled and the two lookup lists are bound before
            ' PopulateDatagrid. GetFilterExpression reads drp_ApprovedStatus, so that control must
            ' already hold its initial selection.
            LoadValueInFromAndToDate()
            LoadLeaveType()
            LoadDepartmentHeads()
            PopulateDatagrid()
        End If
    End Sub


    ''' <summary>
    ''' Binds drp_Departments to the heads of the login employee's own DepartmentId, with "Id" as
    ''' the value and "Name" as the text. An error reported through ErrorObj, or an empty list,
    ''' leaves the dropdown unbound without any message.
    ''' </summary>
    Private Sub LoadDepartmentHeads()
        Dim lobj_Error As New ErrorObj
        Dim lal_DepartmentHeads As New ArrayList
        Dim lstrFilterExpression As String = " DepartmentId=" & CType(Session("LoginEmployee"), Employee).DepartmentId
        Manage.EmployeeManagement.GetDepartmentHeadListByDepartmentId(lal_DepartmentHeads, lstrFilterExpression, lobj_Error)
        If lobj_Error.Message <> "" Then
            Exit Sub
        Else
            If lal_DepartmentHeads.Count > 0 Then
                drp_Departments.DataSource = lal_DepartmentHeads
                drp_Departments.DataValueField = "Id"
                drp_Departments.DataTextField = "Name"
                drp_Departments.DataBind()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Binds drp_LeaveType from the leave type name list. InsertRecord and SendMailToDepartmentHead
    ''' later read the selected item's text for mail content, so on an error or an empty list both
    ''' depend on whatever items the markup supplies.
    ''' </summary>
    Private Sub LoadLeaveType()
        Dim lobj_Error As New ErrorObj
        Dim lal_LeaveType As New ArrayList
        Manage.LeaveTypeManagement.GetLeaveTypeNamesList(lal_LeaveType, lobj_Error)
        If lobj_Error.Message <> "" Then
            Exit Sub
        Else
            If lal_LeaveType.Count > 0 Then
                drp_LeaveType.DataSource = lal_LeaveType
                drp_LeaveType.DataValueField = "Id"
                drp_LeaveType.DataTextField = "Name"
                drp_LeaveType.DataBind()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the leave entries that GetFilterExpression selects, in ascending order, and binds them
    ''' to the grid. On an error the grid keeps its previous data.
    ''' </summary>
    Private Sub PopulateDatagrid()
        Dim ldv_leaveEntryDetails As New DataView
        Dim lobj_Error As New ErrorObj
        Dim lstrFilterExpression As String

        lstrFilterExpression = GetFilterExpression()

        Manage.LeaveEntryManagement.GetLeaveEntryDetailsWithFilterExperession(ldv_leaveEntryDetails, CType(Session("LoginEmployee"), Employee).CompanyId, True, lstrFilterExpression, lobj_Error, " asc")
        If lobj_Error.Message <> "" Then
            Exit Sub
        Else
            ' The query returns these columns in upper case. Renaming them gives the mixed-case
            ' names that the grid binds and that btn_UpdateSave1_Click reads back from the
            ' selected records.
            ldv_leaveEntryDetails.Table.Columns("FROMDATE").ColumnName = "FromDate"
            ldv_leaveEntryDetails.Table.Columns("TODATE").ColumnName = "ToDate"
            ldv_leaveEntryDetails.Table.Columns("ISAPPROVED").ColumnName = "IsApproved"
            ldv_leaveEntryDetails.Table.Columns("APPROVEDBY").ColumnName = "ApprovedBy"
            Dg_EmployeeLeaveEntries.DataSource = ldv_leaveEntryDetails
            Dg_EmployeeLeaveEntries.DataBind()
        End If
    End Sub

    ''' <summary>
    ''' Builds the row filter that decides which leave entries the login can see and act on: same
    ''' company, a department the login heads, not the login's own entries, an optional approval
    ''' state, and a positive entry id. PopulateDatagrid, InsertRecord and DeleteRecord all use it,
    ''' so one filter covers both listing and editing.
    ''' </summary>
    Function GetFilterExpression() As String
        Dim lstrFilterExpression As String = " CompanyId=" & CType(Session("LoginEmployee"), Employee).CompanyId & " and "
        Dim lal As New ArrayList

        lal = CType(Session("LoginEmployee"), Employee).EmployeeDepartmentList
        ' For departments 3 and 7 the loop produces " DepartmentId in(3,7," and the next line cuts
        ' the text at the last comma, giving " DepartmentId in(3,7) and ".
        lstrFilterExpression += " DepartmentId in("
        For Each ldate_row As Integer In lal
            lstrFilterExpression += ldate_row & ","
        Next
        ' With no departments, NULL stands in so the list matches nothing.
        If lal.Count = 0 Then
            lstrFilterExpression += "NULL,"
        End If

        ' The text is cut at the last comma. After the loop that comma is always the trailing one,
        ' either after the final id or after the NULL placeholder.
        lstrFilterExpression = lstrFilterExpression.Remove(lstrFilterExpression.LastIndexOf(",")) + ") and "
        lstrFilterExpression += " EmployeeId<>" & CType(Session("LoginEmployee"), Employee).EmployeeId & " and "
        ' Approved rows are matched with -1 because that is how CInt(True) is stored by
        ' InsertRecord and the bulk update. "All" adds no condition, and any other selection
        ' matches only unapproved rows.
        If drp_ApprovedStatus.Text <> "All" Then
            If drp_ApprovedStatus.Text = "Approved" Then
                lstrFilterExpression += "  IsApproved= -1 and "
            Else
                lstrFilterExpression += "  IsApproved=0 and  "
            End If
        End If
        ' The closing condition gives every preceding fragment, each of which ends with "and", a
        ' term to join to.
        lstrFilterExpression += "  LeaveEntryId >0 "
        Return lstrFilterExpression
    End Function

#Region "Grid Events"

    ''' <summary>
    ''' Builds the HTML table used as the body of status mails. It has a header with the employee
    ''' name, rows for type, status, applied date, the date range, the day count and remarks, and a
    ''' final row naming who acted. The string arguments are concatenated into the markup as given.
    ''' </summary>
    Function GenerateTemplates(ByVal EmpName As String, ByVal LeaveType As String, ByVal LeaveStatus As String, ByVal DateApplied As String, ByVal FromDate As String, ByVal Days As String, ByVal ApprovalRemarks As String, ByVal ApprovedBy As String, ByVal ToDate As String, ByVal LeaveAppliedFor As String) As String
        Dim MailContent As String = ""
        ' The label of the last row follows the status: "cancel" gives "Cancelled By", "Not
        ' Approved" gives "Not Approved By", and any other value, such as "Approved", gives
        ' "Approved by".
        Dim LeaveType1 As String = CStr(IIf(LeaveStatus = "cancel", "Cancelled By", IIf(LeaveStatus = "Not Approved", "Not Approved By", "Approved by")))

        If LeaveStatus = "cancel" Then
            ' On a cancellation the ApprovedBy argument is replaced by the login's name, so the
            ' mail names the person who withdrew the approval.
            ApprovedBy = hdn_LoginEmpName.Value
        End If
        MailContent += "<table cellspacing='0' cellpadding='0' style='border-left: #999999 thin solid; border-right: #999999 thin solid; '>"
        MailContent += "<tr style='background-color:#80C0FF;'>"
        MailContent += "<td colspan='3' align='center' style='height: 26px'>"
        MailContent += "&nbsp; <strong>" + EmpName + "</strong></td>"
        MailContent += "</tr>"
        MailContent += "<tr>"
        MailContent += "<td style='font-family: Verdana;font-size: 11px;color: #000000;	 height: 26px;'><b>Leave Type:&nbsp;</b>" + LeaveType + "&nbsp;&nbsp;</td>"
        MailContent += "<td style='font-family: Verdana;font-size: 11px;color: #000000;	 height: 26px;'><b>LeaveStatus:&nbsp;</b>" + LeaveStatus + "&nbsp;&nbsp;</td>"
        MailContent += "<td style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'><b>Date Applied:&nbsp;</b>" + DateApplied + "&nbsp;&nbsp;</td>"
        MailContent += "</tr>"
        MailContent += "<tr>"
        ' FromDate and ToDate must be strings that CDate can parse. They are reformatted as
        ' day-abbreviated month-year whatever format they arrived in.
        MailContent += "<td style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'><b>From Date:&nbsp;</b>" + CDate(FromDate).ToString("dd-MMM-yyyy") + "&nbsp;&nbsp;</td>"
        MailContent += "<td style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'><b>To Date:&nbsp;</b>" + CDate(ToDate).ToString("dd-MMM-yyyy") + "&nbsp;&nbsp;</td>"
        MailContent += "<td style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'><b>Leave Applied:&nbsp;</b>" + LeaveAppliedFor + "</td>"
        MailContent += "</tr>"
        MailContent += "<tr>"
        MailContent += "<td style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'><b>Approval Remarks</b></td>"
        MailContent += "<td colspan='2' style='width:350px;font-family: Verdana;font-size: 11px;color: #000000;'>" + ApprovalRemarks + "</td>"
        MailContent += "</tr>"
        MailContent += "<tr>"
        MailContent += "<td style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'><b>" + LeaveType1 + "</b></td>"
        MailContent += "<td style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'>" + ApprovedBy + "&nbsp;&nbsp;</td>"
        MailContent += "</tr>"

        MailContent += "<tr style='background-color:#80C0FF;'>"
        MailContent += "<td colspan='3' align='center' style='height: 26px'>&nbsp; </td></tr>"

        MailContent += "</table>"
        Return MailContent
    End Function

    ''' <summary>
    ''' Despite its name, this grid handler edits an existing leave entry. It validates the picked
    ''' dates, checks that the entry is visible to the login, saves it, mails the employee when the
    ''' approval outcome calls for it, and writes an audit log. Any outcome is reported back through
    ''' the record's "Error" field, including the success message.
    ''' </summary>
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As GridRecordEventArgs)
        Dim lobj_Error As New ErrorObj
        Dim lobj_LeaveEntry As New LeaveEntry
        Dim lal_EmployeeLeaveEntry As New ArrayList
        ' hdn_EmployeeLeaveEntryId must hold the integer id of the entry being edited. The same id
        ' is used in the visibility check and in the update.
        lobj_LeaveEntry.LeaveEntryId = CInt(hdn_EmployeeLeaveEntryId.Value)
        Dim lint_EmployeeId As Integer

        ' Dates are assembled as year-month-day from the dropdown values. Each one is rejected
        ' with a message when CommonFunctions.ValidateTime returns False.
        Dim lstr_FromDate As String = drp_FromDateYear.Value + "-" + drp_FromDatemonth.Value + "-" + drp_FromDateday.Value
        Dim lstr_ToDate As String = drp_ToDateYear.Value + "-" + drp_ToDatemonth.Value + "-" + drp_ToDateday.Value
        If Not CommonFunctions.ValidateTime(lstr_FromDate) Then
            e.Record("Error") = "Please enter valid from date"
            Return
        End If
        If Not CommonFunctions.ValidateTime(lstr_ToDate) Then
            e.Record("Error") = "Please enter valid to date"
            Return
        End If

        lobj_LeaveEntry.FromDate = lstr_FromDate
        lobj_LeaveEntry.ToDate = lstr_ToDate
        lobj_LeaveEntry.Remarks = txt_Remarks.Text
        ' CInt of a Boolean in VB gives -1 for True and 0 for False, which matches the IsApproved
        ' values tested in GetFilterExpression.
        lobj_LeaveEntry.IsApproved = CInt(chk_IsApproved.Checked)
        lobj_LeaveEntry.LeaveTypeId = drp_LeaveType.Value
        ' An approved entry records the typed approver, or the login's name when that box is
        ' empty. An unapproved entry stores an empty approver.
        If chk_IsApproved.Checked Then
            If txt_ApprovedBy.Text <> "" Then
                lobj_LeaveEntry.ApprovedBy = txt_ApprovedBy.Text
            Else
                lobj_LeaveEntry.ApprovedBy = CType(Session("LoginEmployee"), Employee).EmployeeName
            End If
        Else
            lobj_LeaveEntry.ApprovedBy = ""
        End If
        ' The grid's display status is mapped to the stored status code. Every partial-day status
        ' resets ToDate to FromDate, so the entry covers a single day. A status that matches none
        ' of the four branches leaves LeaveStatus unset.
        If e.Record("LeaveStatus") = "Full Day" Then
            lobj_LeaveEntry.LeaveStatus = "FullDay"
            lobj_LeaveEntry.ToDate = drp_ToDateYear.Value + "-" + drp_ToDatemonth.Value + "-" + drp_ToDateday.Value
        ElseIf e.Record("LeaveStatus") = "3/4 Day" Then
            lobj_LeaveEntry.LeaveStatus = "3/4Day"
            lobj_LeaveEntry.ToDate = drp_FromDateYear.Value + "-" + drp_FromDatemonth.Value + "-" + drp_FromDateday.Value
        ElseIf e.Record("LeaveStatus") = "1/2 Day" Then
            lobj_LeaveEntry.LeaveStatus = "HalfDay"
            lobj_LeaveEntry.ToDate = drp_FromDateYear.Value + "-" + drp_FromDatemonth.Value + "-" + drp_FromDateday.Value
        ElseIf e.Record("LeaveStatus") = "Quarter Day" Then
            lobj_LeaveEntry.LeaveStatus = "QuarterDay"
            lobj_LeaveEntry.ToDate = drp_FromDateYear.Value + "-" + drp_FromDatemonth.Value + "-" + drp_FromDateday.Value
        End If
        lal_EmployeeLeaveEntry = New ArrayList
        lint_EmployeeId = 0

        lint_EmployeeId = CType(hdn_EmployeeId.Value, Integer)
        lobj_LeaveEntry.EmployeeId = lint_EmployeeId
        Dim ldv_OwnEntries As New DataView
        ' Before anything is written, the entry is looked up again with GetFilterExpression plus
        ' its own entry and employee ids. The update goes ahead only when that row is within the
        ' login's departments, belongs to the posted employee, and is not the login's own entry.
        Manage.LeaveEntryManagement.GetLeaveEntryDetailsWithFilterExperession(ldv_OwnEntries, CType(Session("LoginEmployee"), Employee).CompanyId, True, GetFilterExpression() & " and LeaveEntryId=" & lobj_LeaveEntry.LeaveEntryId & " and EmployeeId=" & lint_EmployeeId, lobj_Error, " asc")
        If (lobj_Error.Message <> "" OrElse ldv_OwnEntries.Count = 0) Then
            e.Record("Error") = "Leave Entry Not Found. "
            Exit Sub
        End If
        lobj_LeaveEntry.LastModifiedBy = CType(Session("LoginEmployee"), Employee).EmployeeName
        ' The status code is captured here so the mail can show which kind of leave was applied
        ' for.
        Dim lstr_LeaveApplied As String = lobj_LeaveEntry.LeaveStatus.ToString()
        Dim lobj_AuditLog As New AuditLogs

        lobj_AuditLog.AuditLogType = "ESSAuditLogs"
        Manage.LeaveEntryManagement.UpdateLeaveEntryById(lobj_LeaveEntry, lobj_Error)
        If (lobj_Error.Message <> "") Then
            e.Record("Error") = lobj_Error.Message
            Exit Sub
        End If

        Try
            ' The creation time is normalised to minute precision for the "Date Applied" field of
            ' the mail.
            lobj_LeaveEntry.CreatedDate = CDate(CType(hdn_CreateDate.Value, DateTime).ToString("yyyy-MM-dd HH:mm"))
        Catch ex As Exception
            lobj_LeaveEntry.CreatedDate = CDate("")
        End Try

        Dim lstr_LeaveType As String = ""
        ' The saved approval state from when the row was opened is compared with the checkbox. A
        ' change sends an "Approved" or "cancel" mail, and an unchanged unapproved entry sends a
        ' "Not Approved" mail. An unchanged approved entry sends nothing, and lstr_LeaveType then
        ' stays empty in the audit text.
        If hdn_LastApprovedStatus.Value <> chk_IsApproved.Checked Then
            Dim lint_Days As Integer
            Dim lstr_MailContent As String
            lstr_LeaveType = "cancel"
            If chk_IsApproved.Checked Then
                lstr_LeaveType = "Approved"
            End If
            Dim lobj_Employee As New Employee
            Dim lobj_Error1 As New ErrorObj
            lobj_Employee.EmployeeId = lint_EmployeeId
            Manage.EmployeeManagement.GetEmployeeDetailsById(lobj_Employee, lobj_Error1)
            ' The span is inclusive of both ends: a leave from day 4 to day 6 gives a DateDiff of
            ' 2, plus 1, which is 3 days.
            lint_Days = CType(DateDiff(DateInterval.Day, CDate(lstr_FromDate), CDate(lstr_ToDate)) + 1, Integer)
            lstr_MailContent = GenerateTemplates(lobj_Employee.EmployeeName, drp_LeaveType.Items(drp_LeaveType.SelectedIndex).Text, lstr_LeaveType, CType(lobj_LeaveEntry.CreatedDate, String), lstr_FromDate, CType(lint_Days, String), txt_ApprovalRemarks.Text, txt_ApprovedBy.Text, lstr_ToDate, lstr_LeaveApplied)

            SendMailToEmployee(lint_EmployeeId, lstr_MailContent)

        ElseIf hdn_LastApprovedStatus.Value = chk_IsApproved.Checked And chk_IsApproved.Checked = False Then
            lstr_LeaveType = "Not Approved"
            Dim lstr_MailContent As String
            Dim lint_Days As Integer
            Dim lobj_Employee As New Employee
            Dim lobj_Error1 As New ErrorObj
            lobj_Employee.EmployeeId = lint_EmployeeId
            Manage.EmployeeManagement.GetEmployeeDetailsById(lobj_Employee, lobj_Error1)
            lint_Days = CType(DateDiff(DateInterval.Day, CDate(lstr_FromDate), CDate(lstr_ToDate)) + 1, Integer)
            ' In the Not Approved branch the acting name always comes from hdn_LoginEmpName rather
            ' than from the approver textbox.
            lstr_MailContent = GenerateTemplates(lobj_Employee.EmployeeName, drp_LeaveType.Items(drp_LeaveType.SelectedIndex).Text, lstr_LeaveType, CType(lobj_LeaveEntry.CreatedDate, String), lstr_FromDate, CType(lint_Days, String), txt_ApprovalRemarks.Text, hdn_LoginEmpName.Value, lstr_ToDate, lstr_LeaveApplied)
            SendMailToEmployee(lint_EmployeeId, lstr_MailContent)
        End If
        lobj_AuditLog.UserName = CType(Session("LoginEmployee"), Employee).LoginName
        ' The audit text is built from the hidden fields captured when the row was selected, such
        ' as the employee code, the original dates and the leave code. It does not use the edited
        ' dropdown values. The format is "Update Leave Entry(code:from To to:leave:status)".
        lobj_AuditLog.OperationType = "Update Leave Entry(" + hdn_EmployeeCode.Value + ":" + CType(hdn_FromDate.Value, Date).ToString("yyyy-MM-dd") + "To" + CType(hdn_ToDate.Value, Date).ToString("yyyy-MM-dd") + ":" + hdn_LeaveCode.Value + ":" + lstr_LeaveType + ")"
        lobj_AuditLog.Description = "Success."
        Me.GenerateAuditLog(lobj_AuditLog)
        ' The log is completed with IP address, time and URL before it is stored. Audit logging
        ' happens only after the update succeeded, because earlier failures exit first.
        Manage.AuditLogManagement.AddAuditLogDetails(lobj_AuditLog)
        e.Record("Error") = "Leave Entry Upadated Successfully. "
    End Sub

    'Send mail to Employee
    Public Sub SendMailToEmployee(ByVal EmployeeId As Integer, ByVal MailContent As String)

        Dim lstrLeaveType As String = "Cancelled"
        If hdn_LastApprovedStatus.Value = chk_IsApproved.Checked And chk_IsApproved.Checked = False Then
            lstrLeaveType = "Not Approved"
        ElseIf chk_IsApproved.Checked = True Then
            lstrLeaveType = "Approved"
        End If

        Dim lobj_Employee As New Employee
        lobj_Employee.EmployeeId = EmployeeId
        Dim lobj_ErrorObj As New ErrorObj
        ' The address is read from the employee's other details. A lookup error is not checked, so
        ' Sendto may be empty.
        Manage.EmployeeManagement.GetEmployeeotherDetailsById(lobj_Employee, lobj_ErrorObj)
        Dim mailSubject As String = "Your leave request has been " + lstrLeaveType  ' Subject of the mail
        Dim Sendto As String = ""
        Sendto = lobj_Employee.Email
        Dim lstr_Result As String
        ' Any exception from sending is caught and dropped, so a mail failure never changes the
        ' saved entry or the message shown in the grid.
        Try
            lstr_Result = Manage.MailManagement.Sendmail(Sendto, mailSubject, MailContent, True, False)
        Catch ex As Exception

        End Try
    End Sub

    'Send mail to department head
    Public Sub SendMailToDepartmentHead()

        Dim lstr_Result As String
        Dim lstr_Tomail As String = ""

        Dim lstr_FromDate As String = drp_FromDateday.Value + "-" + drp_FromDatemonth.Items(drp_FromDatemonth.SelectedIndex).Text + "-" + drp_FromDateYear.Value
        Dim lstr_ToDate As String = drp_ToDateday.Value + "-" + drp_ToDatemonth.Items(drp_ToDatemonth.SelectedIndex).Text + "-" + drp_ToDateYear.Value

        Dim lstr_Subject As String = drp_LeaveType.Items(drp_LeaveType.SelectedIndex).Text + " Leave Applied By Employee '" + txt_EmployeeName.Text + "' from " + lstr_FromDate + " To " + lstr_ToDate
        Dim lstr_Body As String = ""

        ' The hidden field is expected to hold a comma-terminated id list such as "12,15,".
        ' Removing from the last comma leaves "12,15", which splits cleanly into integers.
        If hdn_DepartmentHeadIds.Value <> "" Then
            hdn_DepartmentHeadIds.Value = hdn_DepartmentHeadIds.Value.Remove(hdn_DepartmentHeadIds.Value.LastIndexOf(","))
            Dim lint_DepartmentHeadId As Integer
            Dim lobj_Employee As Employee
            Dim lobj_Error As ErrorObj
            Dim lstr_DepartmentHeadIds() As String

            lstr_DepartmentHeadIds = hdn_DepartmentHeadIds.Value.Split(","c)
            For Each lstr_DepartmentHeadId As String In lstr_DepartmentHeadIds

                lint_DepartmentHeadId = CInt(lstr_DepartmentHeadId)
                lobj_Employee = New Employee
                lobj_Error = New ErrorObj
                lobj_Employee.EmployeeId = lint_DepartmentHeadId
                Manage.EmployeeManagement.GetEmployeeotherDetailsById(lobj_Employee, lobj_Error)
                ' A head whose details fail to load is skipped rather than stopping the loop. The
                ' recipient string is comma-joined with a trailing comma.
                If (lobj_Error.Message = "") Then
                    lstr_Tomail += lobj_Employee.Email + ","
                End If
            Next
            lstr_Result = Manage.MailManagement.Sendmail(lstr_Tomail, lstr_Subject, lstr_Body, True, False)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected leave entry only when it is visible through GetFilterExpression. Both a
    ''' failed and a successful delete are written to the audit log, with "Failure." or "Success."
    ''' as the description.
    ''' </summary>
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As GridRecordEventArgs)
        Dim lobj_AuditLog As New AuditLogs
        lobj_AuditLog.AuditLogType = "ESSAuditLogs"

        Dim lobj_Error As New ErrorObj
        Dim lal_EmployeeLeaveEntry As New ArrayList
        Dim lint_EmployeeLeaveEntryId As Integer
        lint_EmployeeLeaveEntryId = CInt(hdn_EmployeeLeaveEntryId.Value)
        ' The delete call takes a list of ids, so the single id is wrapped in one.
        lal_EmployeeLeaveEntry.Add(lint_EmployeeLeaveEntryId)
        Dim ldv_OwnEntries As New DataView
        ' An error from the lookup is reported as it is. An empty result means the entry is
        ' outside the login's departments or is the login's own entry, and it is reported as not
        ' found.
        Manage.LeaveEntryManagement.GetLeaveEntryDetailsWithFilterExperession(ldv_OwnEntries, CType(Session("LoginEmployee"), Employee).CompanyId, True, GetFilterExpression() & " and LeaveEntryId=" & lint_EmployeeLeaveEntryId, lobj_Error, " asc")
        If (lobj_Error.Message <> "") Then
            e.Record("Error") = lobj_Error.Message
            Exit Sub
        End If
        If (ldv_OwnEntries.Count = 0) Then
            e.Record("Error") = "Leave Entry Not Found. "
            Exit Sub
        End If
        Manage.LeaveEntryManagement.DeleteLeaveEntryById(lal_EmployeeLeaveEntry, lobj_Error)
        If (lobj_Error.Message <> "") Then
            lobj_AuditLog.UserName = CType(Session("LoginEmployee"), Employee).LoginName
            lobj_AuditLog.OperationType = "Delete Leave Entry(" + hdn_EmployeeCode.Value + ":" + CType(hdn_FromDate.Value, Date).ToString("yyyy-MM-dd") + "To" + CType(hdn_ToDate.Value, Date).ToString("yyyy-MM-dd") + ":" + hdn_LeaveCode.Value + ")"
            lobj_AuditLog.Description = "Failure."
            GenerateAuditLog(lobj_AuditLog)
            Manage.AuditLogManagement.AddAuditLogDetails(lobj_AuditLog)
            e.Record("Error") = lobj_Error.Message
            Exit Sub
        End If
        lobj_AuditLog.UserName = CType(Session("LoginEmployee"), Employee).LoginName
        lobj_AuditLog.OperationType = "Delete Leave Entry(" + hdn_EmployeeCode.Value + ":" + CType(hdn_FromDate.Value, Date).ToString("yyyy-MM-dd") + "To" + CType(hdn_ToDate.Value, Date).ToString("yyyy-MM-dd") + ":" + hdn_LeaveCode.Value + ")"
        lobj_AuditLog.Description = "Success."
        GenerateAuditLog(lobj_AuditLog)
        Manage.AuditLogManagement.AddAuditLogDetails(lobj_AuditLog)
        e.Record("Error") = "Leave Entry Deleted Successfully. "
    End Sub

    ''' <summary>
    ''' Fills both year/month/day dropdown sets through CommonFunctions.LoadCalender and then
    ''' disables all six. The date dropdowns are therefore not meant to be edited on this page;
    ''' InsertRecord reads them to rebuild the dates of the entry being edited.
    ''' </summary>
    Public Sub LoadValueInFromAndToDate()
        CommonFunctions.LoadCalender(drp_FromDateYear, drp_FromDatemonth, drp_FromDateday)
        CommonFunctions.LoadCalender(drp_ToDateYear, drp_ToDatemonth, drp_ToDateday)
        drp_FromDateYear.Disabled = True
        drp_FromDatemonth.Disabled = True
        drp_FromDateday.Disabled = True
        drp_ToDateYear.Disabled = True
        drp_ToDatemonth.Disabled = True
        drp_ToDateday.Disabled = True
    End Sub

    ''' <summary>
    ''' A grid event handler that runs the full query again. It is needed because the grid is bound
    ''' only on the first load or through these handlers.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As EventArgs)
        PopulateDatagrid()
    End Sub

    ''' <summary>
    ''' The approval-status dropdown feeds GetFilterExpression, so changing it must re-query rather
    ''' than filter the current rows.
    ''' </summary>
    Protected Sub drp_ApprovedStatus_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles drp_ApprovedStatus.SelectedIndexChanged
        PopulateDatagrid()
    End Sub

#End Region

    ''' <summary>
    ''' Bulk action: collects the ids of the selected grid rows, applies one approval state, remark
    ''' and approver to all of them in a single call, then mails each employee whose outcome
    ''' warrants it. Afterwards it rebinds the grid, shows a count and hides the popup window.
    ''' </summary>
    Protected Sub btn_UpdateSave1_Click(sender As Object, e As EventArgs) Handles btn_UpdateSave1.Click
        Dim lobj_Error As New ErrorObj
        Dim lint_ChkIsApproved As Integer
        Dim lstr_ModigiedBy As String
        Dim lal_Info As New ArrayList
        Dim lal_SelectedLeaveEntry As New ArrayList
        If Not Dg_EmployeeLeaveEntries.SelectedRecords Is Nothing Then
            Dim ll_SelectedRecord As Hashtable
            For Each ll_SelectedRecord In Dg_EmployeeLeaveEntries.SelectedRecords
                lal_SelectedLeaveEntry.Add(CInt(ll_SelectedRecord.Item("LeaveEntryId")))
            Next
        End If

        lstr_ModigiedBy = CType(Session("LoginEmployee"), Employee).EmployeeName
        ' The bulk checkbox becomes -1 or 0, matching how IsApproved is stored elsewhere on the
        ' page.
        lint_ChkIsApproved = CInt(chk_IsApproved_Bulk.Checked)
        Dim lstr_Remarks As String = hdn_Remarks.Value
        Dim lstr_ChkApprovedBy As String = hdn_ApprovedBy.Value

        Manage.EmployeeManagement.UpdateMultipleEmployeeEntries(lal_SelectedLeaveEntry, lint_ChkIsApproved, lstr_Remarks, "Leave", lstr_ChkApprovedBy, lstr_ModigiedBy, lal_Info, lobj_Error)

        ' In VB an empty string equals Nothing, so an ErrorObj with an empty message counts as
        ' success. On failure no mail, rebind or message happens, and only the window is hidden.
        If lobj_Error.Message = Nothing Then
            Dim lint_PrevIsApproved As Integer
            Dim lstr_FromDate As String
            Dim lstr_ToDate As String
            ' The whole mail loop sits in one Try. An exception on any record stops the mails for
            ' the remaining records, but the grid rebind and the success message still run.
            Try
                Dim ll_SelectedRecord As Hashtable
                For Each ll_SelectedRecord In Dg_EmployeeLeaveEntries.SelectedRecords
                    ' The stored flag, -1 or 0, goes through CBool and back to CInt, so any
                    ' non-zero value is treated as approved when it is compared with the checkbox.
                    lint_PrevIsApproved = CInt(CBool(ll_SelectedRecord.Item("IsApproved")))
                    lstr_FromDate = CType(ll_SelectedRecord.Item("FromDate"), String)
                    lstr_ToDate = CType(ll_SelectedRecord.Item("Todate"), String)
                    Dim lstr_ApprovedEntryDateTime As String = ""
                    Try
                        ' A CreatedDate that is missing or cannot be parsed leaves the "Date
                        ' Applied" field of the mail empty instead of aborting the record.
                        lstr_ApprovedEntryDateTime = CDate(ll_SelectedRecord.Item("CreatedDate")).ToString("yyyy-MM-dd HH:mm")
                    Catch ex As Exception
                        lstr_ApprovedEntryDateTime = ""
                    End Try
                    ' The branching follows InsertRecord, but the previous state comes from each
                    ' row's own IsApproved: a change mails "Approved" or "cancel", and an
                    ' unchanged unapproved row mails "Not Approved".
                    If CBool(lint_PrevIsApproved) <> chk_IsApproved_Bulk.Checked Then
                        Dim lint_Days As Integer
                        Dim lstr_MailContent As String
                        Dim lstr_LeaveType As String = "cancel"
                        If chk_IsApproved_Bulk.Checked Then
                            lstr_LeaveType = "Approved"
                        End If
                        Dim lobj_Employee As New Employee

                        lobj_Error = New ErrorObj
                        lobj_Employee.EmployeeId = CType(ll_SelectedRecord.Item("EmployeeId"), Integer)
                        Manage.EmployeeManagement.GetEmployeeDetailsById(lobj_Employee, lobj_Error)
                        lint_Days = CType(DateDiff(DateInterval.Day, CDate(lstr_FromDate), CDate(lstr_ToDate)) + 1, Integer)
                        lstr_MailContent = GenerateTemplates(lobj_Employee.EmployeeName, CType(ll_SelectedRecord.Item("LeaveTypeSName"), String), lstr_LeaveType, lstr_ApprovedEntryDateTime, lstr_FromDate, CType(lint_Days, String), hdn_Remarks.Value, hdn_ApprovedBy.Value, lstr_ToDate, CType(ll_SelectedRecord.Item("LeaveStatus"), String))
                        SendMailToEmployeeBulk(lobj_Employee.EmployeeId, lstr_MailContent, CBool(lint_PrevIsApproved), chk_IsApproved_Bulk.Checked)
                    ElseIf CBool(lint_PrevIsApproved) = chk_IsApproved_Bulk.Checked And chk_IsApproved_Bulk.Checked = False Then
                        Dim lint_Days As Integer
                        Dim lstr_LeaveType As String = "Not Approved"
                        Dim lstr_MailContent As String
                        Dim lobj_Employee As New Employee
                        lobj_Error = New ErrorObj
                        lobj_Employee.EmployeeId = CType(ll_SelectedRecord.Item("EmployeeId"), Integer)
                        Manage.EmployeeManagement.GetEmployeeDetailsById(lobj_Employee, lobj_Error)
                        lint_Days = CType(DateDiff(DateInterval.Day, CDate(ll_SelectedRecord.Item("FromDate")), CDate(ll_SelectedRecord.Item("ToDate"))) + 1, Integer)
                        lstr_MailContent = GenerateTemplates(lobj_Employee.EmployeeName, CType(ll_SelectedRecord.Item("LeaveTypeSName"), String), lstr_LeaveType, lstr_ApprovedEntryDateTime, lstr_FromDate, CType(lint_Days, String), hdn_Remarks.Value, hdn_ApprovedBy.Value, lstr_ToDate, CType(ll_SelectedRecord.Item("LeaveStatus"), String))
                        SendMailToEmployeeBulk(lobj_Employee.EmployeeId, lstr_MailContent, CBool(lint_PrevIsApproved), chk_IsApproved_Bulk.Checked)
                    End If

                Next
            Catch ex As Exception

            End Try

            PopulateDatagrid()
            ' The count is the number of selected ids sent to the bulk update, not the number of
            ' mails sent.
            ShowMessage(lal_SelectedLeaveEntry.Count & " Employees Leave Entry Status Updated Successfully")
        End If
        Wnd_UpdateWhcichEmpDetails.VisibleOnLoad = False
    End Sub

    ''' <summary>
    ''' Registers an alert under the fixed key "regJSval". Only the first registration with that key
    ''' in a request is emitted. The message is placed inside single quotes in the script.
    ''' </summary>
    Public Sub ShowMessage(ByVal Msg As String)
        Dim lstr_Script As String = "<script language=JavaScript> alert('" + Msg + "'); </script>"
        Page.RegisterStartupScript("regJSval", lstr_Script)
    End Sub

    ''' <summary>
    ''' Same subject rule as SendMailToEmployee, but it uses the previous and current approval flags
    ''' passed in, so each record in a bulk update gets its own wording. For example, False then
    ''' False gives "Not Approved", anything then True gives "Approved", and True then False gives
    ''' "Cancelled".
    ''' </summary>
    Public Sub SendMailToEmployeeBulk(ByVal EmployeeId As Integer, ByVal MailContent As String, ByVal PrevApproved As Boolean, ByVal CurApproved As Boolean)
        Dim lstrLeaveType As String = "Cancelled"
        If PrevApproved = CurApproved And CurApproved = False Then
            lstrLeaveType = "Not Approved"
        ElseIf CurApproved = True Then
            lstrLeaveType = "Approved"
        End If

        Dim lobj_Employee As New Employee
        lobj_Employee.EmployeeId = EmployeeId
        Dim lobj_ErrorObj As New ErrorObj
        Manage.EmployeeManagement.GetEmployeeotherDetailsById(lobj_Employee, lobj_ErrorObj)
        Dim mailSubject As String = "Your leave request has been " + lstrLeaveType  ' Subject of the mail
        Dim Sendto As String = ""
        Sendto = lobj_Employee.Email
        Dim lstr_Result As String
        Try
            lstr_Result = Manage.MailManagement.Sendmail(Sendto, mailSubject, MailContent, True, False)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills in the request-specific audit fields: client IP, the current local time in 12-hour
    ''' form with AM/PM, and the full request URL. The callers set user, operation and description
    ''' before calling it and store the log afterwards.
    ''' </summary>
    Private Sub GenerateAuditLog(ByRef objAuditLog As AuditLogs)
        Dim lstr_IPAddress As String = CommonFunctions.GetIpAddress()
        objAuditLog.IPAddress = lstr_IPAddress
        objAuditLog.LogDateTime = System.DateTime.Now.ToString("yyyy-MM-dd hh:mm:ss tt")
        objAuditLog.URLDetail = Request.Url.AbsoluteUri.ToString()
    End Sub


End Class
