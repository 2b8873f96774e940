Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Utilities

Partial Class Manage_EmployeeOutDoorEntries
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The page runs only when the session token and the AuthToken cookie both exist and match.
        ' Any other case goes to LogOut.aspx. Response.Redirect(String) ends the response, so
        ' nothing below it runs after a redirect.
        If Not IsNothing(Session("AuthToken")) AndAlso Not IsNothing(Request.Cookies("AuthToken")) Then

            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginEmployee") Is Nothing Then

            ' This navigates the parent window, not the current document. When the page is shown
            ' inside a frame, the whole window returns to Default.aspx instead of only the frame.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")

        Else
            ' The hidden fields and dropdowns are filled only on the first request. Later
            ' postbacks keep their posted values.
            If IsPostBack = False Then
                hdn_EmployeeName.Value = CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeName
                ' A non-empty EmployeeDepartmentList is what marks the login employee as a
                ' department head. Every other method checks this same count before working on
                ' other employees' entries.
                If (CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeDepartmentList.Count > 0) Then
                    hdn_IsDepartmentHead.Value = "true"
                    hdn_DepartmentHeadId.Value = CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeId
                    hdn_LoginEmpName.Value = CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeName

                Else
                    hdn_IsDepartmentHead.Value = "false"
                    hdn_DepartmentHeadId.Value = "0"
                End If

                ' The time and date dropdowns are filled before the grid is bound.
                LoadTimings()
                LoadValueInFromAndToDate()
                PopulateDatagrid()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Binds the grid to the out-door entries of the departments the login employee heads. An
    ''' employee heading no department gets no binding at all. The early exit also keeps
    ''' GetFilterExpression from running with an empty department list, which it cannot handle.
    ''' </summary>
    Private Sub PopulateDatagrid()
    
        Dim objErr As New Data.Common.ErrorObj()
        Dim dv As New DataView()
        If CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeDepartmentList.Count = 0 Then
            Exit Sub
        End If
        Dim filterexpression As String = GetFilterExpression()
        ' The DataView is filled by this call, using the filter built below and ascending order.
        ' Problems are reported through objErr rather than thrown.
        Manage.SpecialEntryManagement.GetSpecialEntryDetailsWithFilterExperession(dv, CType(Session("LoginEmployee"), Data.Master.Employee).CompanyId, True, filterexpression, objErr, " asc")

        ' When the call reports an error message, the grid is not bound at this point.
        If objErr.Message <> "" Then
        Else
            ' The upper-case column names from the query are renamed to mixed case. The bulk
            ' update handler later reads selected rows under these keys, such as "FromDate" and
            ' "IsApproved".
            dv.Table.Columns("FROMDATE").ColumnName = "FromDate"
            dv.Table.Columns("TODATE").ColumnName = "ToDate"
            dv.Table.Columns("ISAPPROVED").ColumnName = "IsApproved"
            dv.Table.Columns("APPROVEDBY").ColumnName = "ApprovedBy"
            Dg_EmployeeOutDoorEntries.DataSource = dv
            Dg_EmployeeOutDoorEntries.DataBind()
        End If
    End Sub
    ''' <summary>
    ''' Builds the row filter that limits every query on this page. For company 3, departments
    ''' {4,7}, employee 12 and status "Approved", the result reads " CompanyId=3 and  DepartmentId
    ''' in(4,7) and  EmployeeId&lt;&gt;12 and   IsApproved= -1 and   SpecialEntryId &gt;0 ". A head
    ''' therefore never sees their own entries.
    ''' </summary>
    Public Function GetFilterExpression() As String
        Dim deptid As Integer
        Dim filterExpression As String = " CompanyId=" & CType(Session("LoginEmployee"), Data.Master.Employee).CompanyId & " and "
        Dim al As New ArrayList
        al = CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeDepartmentList
        filterExpression &= " DepartmentId in("
        ' Each list element is taken as an Integer department id and followed by a comma.
        For Each deptid In al
            filterExpression &= deptid & ","
        Next
        ' Removes the trailing comma and closes the list. At least one department is required.
        ' With none, the string has no comma, LastIndexOf returns -1, and Remove throws
        ' ArgumentOutOfRangeException.
        filterExpression = filterExpression.Remove(filterExpression.LastIndexOf(",")) & ") and "
        filterExpression &= " EmployeeId<>" & CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeId & " and "
        ' "All" adds no approval clause. "Approved" matches -1, which is CInt(True), the value
        ' stored from the checkbox in InsertRecord. Any other choice matches 0.
        If drp_ApprovedStatus.Text <> "All" Then
            If drp_ApprovedStatus.Text = "Approved" Then
                filterExpression &= "  IsApproved= -1 and "
            Else
                filterExpression &= "  IsApproved=0 and  "

            End If
        End If
        ' The expression ends without a trailing "and". Callers can then append " and ..."
        ' clauses, as the insert and delete handlers do.
        filterExpression &= "  SpecialEntryId >0 "

        Return filterExpression
    End Function
    ''' <summary>
    ''' Handles both adding and updating a record from the grid. An hdn_EmployeeId of "0" means a
    ''' new entry for the login employee; any other value updates that employee's entry. Every
    ''' outcome, success included, is returned to the grid through e.Record("Error").
    ''' </summary>
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)

        Dim objErr As New Data.Common.ErrorObj()

        Dim dtlEntry As New Data.Master.SpecialEntry()
        dtlEntry.SpecialEntryId = hdn_EmployeeOutDoorEntryId.Value
        dtlEntry.IsApproved = CInt(chk_IsApproved.Checked)
        Dim fromDate As String = ""
        Dim TommDate As String = ""
        ' Each date is joined from the year, month and day dropdowns as "yyyy-mm-dd". These
        ' strings are validated, stored and later parsed with CDate.
        fromDate = drp_yyyyFromDate.Value & "-" & drp_mmFromDate.Value & "-" & drp_ddFromDate.Value
        TommDate = drp_yyyyToDate.Value & "-" & drp_mmToDate.Value & "-" & drp_ddToDate.Value

        Dim ownEntries As New DataView()
        ' An update re-queries the entry under the page filter plus this entry id and employee id.
        ' A match therefore requires the entry to lie in the head's departments, to belong to
        ' someone else, and to fit the current status dropdown.
        If hdn_EmployeeId.Value <> "0" AndAlso CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeDepartmentList.Count > 0 Then
            Manage.SpecialEntryManagement.GetSpecialEntryDetailsWithFilterExperession(ownEntries, CType(Session("LoginEmployee"), Data.Master.Employee).CompanyId, True, GetFilterExpression() & " and SpecialEntryId=" & dtlEntry.SpecialEntryId & " and EmployeeId=" & CInt(hdn_EmployeeId.Value), objErr, " asc")
        End If
        ' Users who head no department are refused every change. An update whose lookup returned
        ' no row is refused as well. New entries skip the lookup but still require a department
        ' head.
        If CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeDepartmentList.Count = 0 OrElse (hdn_EmployeeId.Value <> "0" AndAlso ownEntries.Count = 0) Then
            e.Record("Error") = "You are not authorised to modify this entry"
        ElseIf Not (CommonFunctions.ValidateTime(fromDate)) Then
            e.Record("Error") = "Please enter valid From Date"
        ElseIf Not (CommonFunctions.ValidateTime(TommDate)) Then
            e.Record("Error") = "Please enter valid To Date"

        Else

            ' The approver name is kept only for an approved entry and is blanked otherwise.
            If chk_IsApproved.Checked = True Then
                dtlEntry.ApprovedBy = txt_ApprovedBy.Text
            Else
                dtlEntry.ApprovedBy = ""
            End If

            dtlEntry.FromDate = fromDate
            dtlEntry.ToDate = TommDate
            dtlEntry.Remarks = txt_Remarks.Text
            dtlEntry.IsApproved = CInt(chk_IsApproved.Checked)
            dtlEntry.BeginTime = drp_HHBeginTime.SelectedValue & ":" & drp_mmBeginTime.SelectedValue
            dtlEntry.EndTime = drp_HHEndTime.SelectedValue & ":" & drp_mmEndTime.SelectedValue
            dtlEntry.Duration = txt_Duration.Text
            dtlEntry.SpecialType = "OD"
            ' An unparseable creation date does not stop the save; it is stored as an empty
            ' string.
            Try
                dtlEntry.CreatedDate = (CDate(hdn_CreateDate.Value)).ToString("yyyy-MM-dd HH:mm")
            Catch ex As Exception
                dtlEntry.CreatedDate = ""
            End Try
            Dim ID As Integer = 0

            ' A new entry is keyed by a one-element employee list holding the login employee's own
            ' id. An update uses the single EmployeeId taken from the hidden field instead.
            If (hdn_EmployeeId.Value = "0") Then

                Dim lst As New ArrayList
                ID = CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeId
                lst.Add(ID)
                dtlEntry.EmployeeList = lst

            Else
                ID = hdn_EmployeeId.Value
                dtlEntry.EmployeeId = ID

            End If

            dtlEntry.LastModifiedBy = CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeName

            Dim objauditlogs As New Data.Master.AuditLogs


            objauditlogs.AuditLogType = "ESSAuditLogs"


            ' Only the update path below sends mail and writes an audit log. Adding an entry does
            ' neither.
            If hdn_EmployeeId.Value = "0" Then
                Manage.SpecialEntryManagement.AddSpecialEntry(dtlEntry, objErr)
                If Not (objErr.Message = "") Then
                    e.Record("Error") = objErr.Message
                Else
                    e.Record("Error") = "Out Door Entry Added Successfully. "
                End If
            Else
                Dim strApprovedStatus As String = ""
                Manage.SpecialEntryManagement.UpdateSpecialEntryById(dtlEntry, objErr)
                If Not objErr.Message = "" Then
                    e.Record("Error") = objErr.Message
                Else
                    ' The hidden field holds the approval state the entry had when it was opened.
                    ' A change in either direction mails the employee: "Approved" if the box is
                    ' now checked, "cancel" if it is now unchecked.
                    If hdn_LastApprovedStatus.Value <> chk_IsApproved.Checked Then
                        strApprovedStatus = "cancel"
                        If chk_IsApproved.Checked = True Then
                            strApprovedStatus = "Approved"
                        End If

                        Dim objEmployee As New Data.Master.Employee()
                        Dim objErr4 As New Data.Common.ErrorObj()
                        objEmployee.EmployeeId = ID
                        Manage.EmployeeManagement.GetEmployeeDetailsById(objEmployee, objErr4)
                        ' The day count is inclusive. From and to dates on the same day give 0 + 1
                        ' = 1.
                        Dim days As Integer = DateDiff(DateInterval.Day, CDate(fromDate), CDate(TommDate)) + 1
                        ' The approver shown is the text box value. GenerateTemplates replaces it
                        ' with hdn_LoginEmpName when the status is "cancel".
                        Dim MailContenteToProcess As String = GenerateTemplates(objEmployee.EmployeeName, strApprovedStatus, dtlEntry.CreatedDate, fromDate, dtlEntry.BeginTime, dtlEntry.EndTime, txt_Remarks.Text, txt_ApprovedBy.Text, TommDate)

                        SendMailToEmployee(ID, MailContenteToProcess)
                    ElseIf hdn_LastApprovedStatus.Value = chk_IsApproved.Checked And chk_IsApproved.Checked = False Then
                        strApprovedStatus = "Not Approved"
                        Dim objEmployee As New Data.Master.Employee()
                        Dim objErr4 As New Data.Common.ErrorObj()
                        objEmployee.EmployeeId = ID
                        Manage.EmployeeManagement.GetEmployeeDetailsById(objEmployee, objErr4)
                        Dim days As Integer = DateDiff(DateInterval.Day, CDate(fromDate), CDate(TommDate)) + 1
                        Dim MailContenteToProcess As String = GenerateTemplates(objEmployee.EmployeeName, strApprovedStatus, dtlEntry.CreatedDate, fromDate, dtlEntry.BeginTime, dtlEntry.EndTime, txt_Remarks.Text, hdn_LoginEmpName.Value, TommDate)
                        SendMailToEmployee(ID, MailContenteToProcess)
                    End If
                    ' The audit log is written only after a successful update. strApprovedStatus
                    ' is empty here when no mail was sent.
                    objauditlogs.UserName = CType(Session("LoginEmployee"), Data.Master.Employee).LoginName
                    ' The operation text uses the hidden copies of the entry's original code,
                    ' dates and times, not the edited values. CDate needs hdn_FromDate and
                    ' hdn_ToDate to hold parseable dates.
                    objauditlogs.OperationType = "Update OD Entry(" & hdn_EmployeeCode.Value & ":" & CDate(hdn_FromDate.Value).ToString("yyyy-MM-dd") & "To" & CDate(hdn_ToDate.Value).ToString("yyyy-MM-dd") & " :Time From" & hdn_BeginTime.Value & " To " & hdn_EndTime.Value & ":" & strApprovedStatus & ")"
                    objauditlogs.Description = "Success."
                    ' GenerateAuditLog must fill the IP, time and URL before the log is saved on
                    ' the next line.
                    GenerateAuditLog(objauditlogs)
                    Manage.AuditLogManagement.AddAuditLogDetails(objauditlogs)
                    e.Record("Error") = "Out Door Entry Updated Successfully. "

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes one entry only after confirming it is visible under the page filter. Both the
    ''' success and the failure of the delete are audited; a failed lookup returns before any audit.
    ''' </summary>
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim objauditlogs As New Data.Master.AuditLogs()
        objauditlogs.AuditLogType = "ESSAuditLogs"

        Dim objErr As New Data.Common.ErrorObj()
        Dim templist As New ArrayList()
        ' The hidden entry id string is converted to Integer here. The delete call takes a list,
        ' so it gets a one-element list.
        Dim id As Integer = hdn_EmployeeOutDoorEntryId.Value
        templist.Add(id)
        Dim ownEntries As New DataView()
        Manage.SpecialEntryManagement.GetSpecialEntryDetailsWithFilterExperession(ownEntries, CType(Session("LoginEmployee"), Data.Master.Employee).CompanyId, True, GetFilterExpression() & " and SpecialEntryId=" & id, objErr, " asc")
        If objErr.Message <> "" Then
            e.Record("Error") = objErr.Message
            Exit Sub
        End If
        ' An entry outside the head's departments, or hidden by the status dropdown, is reported
        ' as invalid and is not deleted.
        If ownEntries.Count = 0 Then
            e.Record("Error") = "Invalid Entry."
            Exit Sub
        End If

        Manage.SpecialEntryManagement.DeleteSpecialEntryById(templist, objErr)
        ' A failed delete is logged as "Failure." with the same operation text as a success. The
        ' error message is then passed back to the grid.
        If objErr.Message <> "" Then
            objauditlogs.UserName = CType(Session("LoginEmployee"), Data.Master.Employee).LoginName
            objauditlogs.OperationType = "Delete Out Door Entry(" & hdn_EmployeeCode.Value & ":" & CDate(hdn_FromDate.Value).ToString("yyyy-MM-dd") & "To" & CDate(hdn_ToDate.Value).ToString("yyyy-MM-dd") & ":Time From" & hdn_BeginTime.Value & " To " & hdn_EndTime.Value & ")"
            objauditlogs.Description = "Failure."
            GenerateAuditLog(objauditlogs)
            Manage.AuditLogManagement.AddAuditLogDetails(objauditlogs)

            e.Record("Error") = objErr.Message
        Else
            objauditlogs.UserName = CType(Session("LoginEmployee"), Data.Master.Employee).LoginName
            objauditlogs.OperationType = "Delete Out Door Entry(" & hdn_EmployeeCode.Value & ":" & CDate(hdn_FromDate.Value).ToString("yyyy-MM-dd") & "To" & CDate(hdn_ToDate.Value).ToString("yyyy-MM-dd") & ":Time From" & hdn_BeginTime.Value & " To " & hdn_EndTime.Value & ")"
            objauditlogs.Description = "Success."
            GenerateAuditLog(objauditlogs)
            Manage.AuditLogManagement.AddAuditLogDetails(objauditlogs)
            e.Record("Error") = "Employee Out Door Entry Deleted Successfully. "

        End If
    End Sub
    ''' <summary>
    ''' Deletes every selected grid row by SpecialEntryId in one call. With no selection, an empty
    ''' list is passed. Success shows no message and does not rebind the grid.
    ''' </summary>
    Public Sub DeleteMultiple()
        Dim objErr As New Data.Common.ErrorObj()
        Dim templist As New ArrayList()
        Dim dt As Hashtable
        If (Dg_EmployeeOutDoorEntries.SelectedRecords) IsNot Nothing Then
            For Each dt In Dg_EmployeeOutDoorEntries.SelectedRecords
                templist.Add(dt("SpecialEntryId"))
            Next
        End If

        Manage.SpecialEntryManagement.DeleteSpecialEntryById(templist, objErr)
        If objErr.Message <> "" Then
            ShowMessage(objErr.Message)
        Else

        End If
    End Sub
    Public Sub LoadValueInFromAndToDate()
        CommonFunctions.LoadCalender(drp_yyyyFromDate, drp_mmFromDate, drp_ddFromDate)
        CommonFunctions.LoadCalender(drp_yyyyToDate, drp_mmToDate, drp_ddToDate)
    End Sub
    ''' <summary>
    ''' Re-queries and rebinds under the current filter, so status and department limits still
    ''' apply.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)

        PopulateDatagrid()
    End Sub
    Public Sub LoadTimings()
        CommonFunctions.LoadTime(drp_HHBeginTime, drp_mmBeginTime)
        CommonFunctions.LoadTime(drp_HHEndTime, drp_mmEndTime)
    End Sub

    ''' <summary>
    ''' GetFilterExpression reads this dropdown's text, so changing it needs a fresh query.
    ''' </summary>
    Protected Sub drp_ApprovedStatus_SelectedIndexChanged(sender As Object, e As EventArgs) Handles drp_ApprovedStatus.SelectedIndexChanged

        PopulateDatagrid()
    End Sub

    ''' <summary>
    ''' Sets the approval state of all selected entries in one call, then mails each affected
    ''' employee. It then rebinds the grid, reports the count and closes the bulk window.
    ''' </summary>
    Protected Sub btn_UpdateSave1_Click(sender As Object, e As EventArgs) Handles btn_UpdateSave1.Click
        'run process to change status

        Dim objErr As New Data.Common.ErrorObj()
        Dim AllSelectedIDsArrayList As New ArrayList
        Dim ht As Hashtable
        Dim idlst As New ArrayList
        If (Dg_EmployeeOutDoorEntries.SelectedRecords) IsNot Nothing Then
            For Each ht In Dg_EmployeeOutDoorEntries.SelectedRecords
                AllSelectedIDsArrayList.Add(CInt(ht("SpecialEntryId")))
            Next
        End If
        Dim approvedBy As String = CType(Session("LoginEmployee"), Data.Master.Employee).EmployeeName
        ' Checked becomes -1 and unchecked 0, the same encoding the grid filter tests.
        Dim ApprovedStatus As Integer = CInt(chk_IsApproved_Bulk.Checked)
        Dim Remarks As String = hdn_Remarks.Value
        Dim ApprovedByName As String = hdn_ApprovedBy.Value
        ' The login employee's name and the hidden approver name are both passed, and idlst goes
        ' in empty.
        Manage.EmployeeManagement.UpdateMultipleEmployeeEntries(AllSelectedIDsArrayList, ApprovedStatus, Remarks, "OD", ApprovedByName, approvedBy, idlst, objErr)
        ' In VB, comparing a String to Nothing with = also succeeds for an empty string. A blank
        ' message therefore counts as success.
        If (objErr.Message = Nothing) Then
            Dim strApprovedStatus As String
            Dim CreatedDate As String
            Dim FromDate As String
            Dim Todate As String
            Dim BeginTime As String
            Dim EndTime As String

            ' Any exception inside this loop ends mailing for the remaining records. Control then
            ' still reaches the rebind and the success message.
            Try
                For Each ht2 As Hashtable In Dg_EmployeeOutDoorEntries.SelectedRecords

                    CreatedDate = ""
                    Try
                        CreatedDate = CDate(ht2("CreatedDate")).ToString("yyyy-MM-dd HH:mm")
                    Catch ex As Exception
                        CreatedDate = ""
                    End Try
                    ' The previous state comes from the grid row. CBool then CInt turns it into -1
                    ' or 0 so it can be compared with the checkbox Boolean.
                    Dim PrevApprovedStatus As Integer = CInt(CBool(ht2("IsApproved")))
                    FromDate = ht2("FromDate")
                    Todate = ht2("Todate")
                    BeginTime = ht2("BeginTime")
                    EndTime = ht2("EndTime")
                    ' The mailing rules match the single-entry update. A changed state mails
                    ' "Approved" or "cancel", an unchanged unapproved state mails "Not Approved",
                    ' and an unchanged approved state sends nothing.
                    If Not PrevApprovedStatus = chk_IsApproved_Bulk.Checked Then
                        strApprovedStatus = "cancel"
                        If chk_IsApproved_Bulk.Checked = True Then
                            strApprovedStatus = "Approved"
                        End If

                        Dim objEmployee As New Data.Master.Employee()
                        objErr = New Data.Common.ErrorObj()
                        objEmployee.EmployeeId = ht2("EmployeeId")
                        Manage.EmployeeManagement.GetEmployeeDetailsById(objEmployee, objErr)
                        Dim days As Integer = DateDiff(DateInterval.Day, CDate(FromDate), CDate(Todate)) + 1
                        Dim MailContenteToProcess As String = GenerateTemplates(objEmployee.EmployeeName, strApprovedStatus, CreatedDate, FromDate, BeginTime, EndTime, hdn_Remarks.Value, hdn_ApprovedBy.Value, Todate)

                        ' The Integer previous state is passed to a Boolean parameter, so -1
                        ' becomes True and 0 becomes False.
                        SendMailToEmployeeBulk(objEmployee.EmployeeId, MailContenteToProcess, PrevApprovedStatus, chk_IsApproved_Bulk.Checked)
                    ElseIf PrevApprovedStatus = chk_IsApproved_Bulk.Checked And chk_IsApproved_Bulk.Checked = False Then
                        strApprovedStatus = "Not Approved"
                        Dim objEmployee As New Data.Master.Employee()
                        objErr = New Data.Common.ErrorObj()
                        objEmployee.EmployeeId = ht2("EmployeeId")
                        Manage.EmployeeManagement.GetEmployeeDetailsById(objEmployee, objErr)
                        Dim days As Integer = DateDiff(DateInterval.Day, CDate(ht2("FromDate")), CDate(ht2("ToDate"))) + 1

                        Dim MailContenteToProcess As String = GenerateTemplates(objEmployee.EmployeeName, strApprovedStatus, CreatedDate, FromDate, BeginTime, EndTime, hdn_Remarks.Value, hdn_ApprovedBy.Value, Todate)
                        SendMailToEmployeeBulk(objEmployee.EmployeeId, MailContenteToProcess, PrevApprovedStatus, chk_IsApproved_Bulk.Checked)
                    End If
                Next
            Catch ex As Exception

            End Try
            PopulateDatagrid()
            ' The count is the number of selected entries, not the number of mails sent.
            ShowMessage(AllSelectedIDsArrayList.Count & " " & "Employees Out Door Entry Status Updated Successfully")
        Else
            ShowMessage(objErr.Message)
        End If
        Wnd_UpdateWhcichEmpDetails.VisibleOnLoad = False
    End Sub

    Public Sub ShowMessage(ByVal Msg As String)
        ' JavaScriptStringEncode escapes quotes and line breaks so the message cannot end the
        ' alert's string literal early.
        Dim TestSctipt As String = "<script language=JavaScript> " & "alert('" & System.Web.HttpUtility.JavaScriptStringEncode(Msg) & "'); </script>"
        ' Every call uses the fixed key "regJSval". A later registration with the same key in one
        ' response is ignored, so only the first message shows.
        Me.Page.RegisterStartupScript("regJSval", TestSctipt)

    End Sub
    ''' <summary>
    ''' Builds the HTML mail body for one entry. CDate reformats the dates as dd-MMM-yyyy and the
    ''' times as HH:mm, so a time of "9:30" prints as "09:30". Any unparseable date or time throws.
    ''' </summary>
    Public Function GenerateTemplates(ByVal EmpName As String, ByVal ODStatus As String, ByVal DateApplied As String, ByVal FromDate As String, ByVal BeginTime As String, ByVal EndTime As String, ByVal ApprovalRemarks As String, ByVal ApprovedBy As String, ByVal ToDate As String) As String
        Dim sb As String = ""
        ' The caption is chosen from the status string. "cancel" gives "Cancelled By", "Not
        ' Approved" gives "Not Approved By", and every other status gives "Approved by".
        Dim ApprovedByCaption As String = IIf(ODStatus = "cancel", "Cancelled By", IIf(ODStatus = "Not Approved", "Not Approved By", "Approved by"))
        If (ODStatus = "cancel") Then
            ApprovedBy = hdn_LoginEmpName.Value
        End If
        sb = sb & "<table cellspacing='0' cellpadding='0' style='border-left: #999999 thin solid; border-right: #999999 thin solid; '>"
        sb = sb & "<tr style='background-color:#80C0FF;'>"
        sb = sb & "<td colspan='3' align='center' style='height: 26px'>"
        sb = sb & "&nbsp; <strong>" & EmpName & "</strong></td>"
        sb = sb & "</tr>"
        sb = sb & "<tr>"
        sb = sb & "<td colspan='2' style='font-family: Verdana;font-size: 11px;color: #000000;	 height: 26px;'><b>OD Status:&nbsp;</b>" & ODStatus & "&nbsp;&nbsp;</td>"
        sb = sb & "<td style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'><b>Date Applied:&nbsp;</b>" & DateApplied & "&nbsp;&nbsp;</td>"

        sb = sb & "</tr>"
        sb = sb & "<tr>"
        sb = sb & "<td style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'><b>From Date:&nbsp;</b>" & CDate(FromDate).ToString("dd-MMM-yyyy") & "&nbsp;&nbsp;</td>"
        sb = sb & "<td colspan='2' style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'><b>To Date:&nbsp;</b>" & CDate(ToDate).ToString("dd-MMM-yyyy") & "&nbsp;&nbsp;</td>"

        sb = sb & "</tr>"
        sb = sb & "<tr>"
        sb = sb & "<td style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'><b>Begin Time:&nbsp;</b>" & CDate(BeginTime).ToString("HH:mm") & "&nbsp;&nbsp;</td>"
        sb = sb & "<td colspan='2' style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'><b>End Time:&nbsp;</b>" & CDate(EndTime).ToString("HH:mm") & "&nbsp;&nbsp;</td>"

        sb = sb & "</tr>"
        sb = sb & "<tr>"
        sb = sb & "<td style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'><b>Approval Remarks</b></td>"
        sb = sb & "<td colspan='2' style='width:350px;font-family: Verdana;font-size: 11px;color: #000000;'>" & ApprovalRemarks & "</td>"

        sb = sb & "</tr>"
        sb = sb & "<tr>"
        sb = sb & "<td style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'><b>" & ApprovedByCaption & "</b></td>"
        sb = sb & "<td style='font-family: Verdana;font-size: 11px;color: #000000;	height: 26px;'>" & ApprovedBy & "&nbsp;&nbsp;</td>"

        sb = sb & "</tr>"
        sb = sb & "<tr style='background-color:#80C0FF;'>"
        sb = sb & "<td colspan='3' align='center' style='height: 26px'>&nbsp; </td></tr>"
        sb = sb & "</table>"
        Return sb

    End Function
    ''' <summary>
    ''' Looks up the employee's e-mail address and sends the prepared body. The subject state is
    ''' read from the page's own checkbox and hidden field, so it matches only the entry being
    ''' edited in InsertRecord.
    ''' </summary>
    Public Sub SendMailToEmployee(ByVal EmployeeId As Integer, ByVal MailContent As String)

        Dim ApprovedStatus As String = "Cancelled"
        ' An unchanged, unchecked state reads "Not Approved" and a checked box reads "Approved".
        ' An entry that was approved and is now unchecked falls through to "Cancelled".
        If (hdn_LastApprovedStatus.Value = chk_IsApproved.Checked And chk_IsApproved.Checked = False) Then
            ApprovedStatus = "Not Approved"
        ElseIf (chk_IsApproved.Checked = True) Then
            ApprovedStatus = "Approved"
        End If
        Dim objEmployee As New Data.Master.Employee()
        objEmployee.EmployeeId = EmployeeId

        Dim objErr3 As New Data.Common.ErrorObj()
        Manage.EmployeeManagement.GetEmployeeotherDetailsById(objEmployee, objErr3)

        Dim subject As String = "Your OD request has been " & ApprovedStatus
        Dim ToAdd As String = ""
        ToAdd = objEmployee.Email
        ' A failure while sending is caught, so the update is still reported as successful.
        Try

            Dim ss As String = Manage.MailManagement.Sendmail(ToAdd, subject, MailContent, True, False)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same subject rules as SendMailToEmployee. The previous and new states arrive as
    ''' parameters, because the page controls do not describe each row of a bulk update.
    ''' </summary>
    Public Sub SendMailToEmployeeBulk(ByVal EmployeeId As Integer, ByVal MailContent As String, ByVal PrevApproved As Boolean, ByVal CurApproved As Boolean)
        Dim ApprovedStatus As String = "Cancelled"
        If (PrevApproved = CurApproved And CurApproved = False) Then
            ApprovedStatus = "Not Approved"
        ElseIf (CurApproved = True) Then
            ApprovedStatus = "Approved"
        End If
        Dim objEmployee As New Data.Master.Employee()
        objEmployee.EmployeeId = EmployeeId

        Dim objErr3 As New Data.Common.ErrorObj()
        Manage.EmployeeManagement.GetEmployeeotherDetailsById(objEmployee, objErr3)

        Dim subject As String = "Your OD request has been " & ApprovedStatus
        Dim ToAdd As String = ""
        ToAdd = objEmployee.Email
        Try

            Dim ss As String = Manage.MailManagement.Sendmail(ToAdd, subject, MailContent, True, False)

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Stamps an audit record with the client IP, the current local time and the request URL. The
    ''' caller sets the user, operation and description before calling.
    ''' </summary>
    Private Sub GenerateAuditLog(ByRef objAuditLog As Data.Master.AuditLogs)

        Dim ipAddress As String = Utilities.CommonFunctions.GetIpAddress()


        objAuditLog.IPAddress = ipAddress
        ' The timestamp uses a 12-hour clock with an AM/PM designator, not 24-hour time.
        objAuditLog.LogDateTime = DateTime.Now.ToString("yyyy-MM-dd hh:mm:ss tt")

        objAuditLog.URLDetail = Request.Url.AbsoluteUri.ToString()


    End Sub

End Class
