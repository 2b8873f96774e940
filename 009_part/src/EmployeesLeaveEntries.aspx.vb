Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Data.Admin
Imports Obout.Grid

Partial Public Class Manage_EmployeesLeaveEntries
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Two paths share the same session checks. When the hidSourceID form field is empty or absent,
    ''' the first branch runs the referrer, token and login checks and, on a first load, builds the
    ''' page. When that field carries a value, only the token, login and permission checks run, and
    ''' the grid is left for RebindGrid to refresh.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Request.Form(hidSourceID.UniqueID) = "" Then
            ' Pages whose path lacks "Default" must be reached from another page. A request with
            ' no referrer, or one whose referrer ends in an empty segment, is sent to LogOut.aspx.
            If Not Request.FilePath.Contains("Default") Then
                Dim Previouspage_CheckPreSession As String = ""

                If Request.UrlReferrer IsNot Nothing Then

                    Previouspage_CheckPreSession = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)

                End If
                If Previouspage_CheckPreSession = "" Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            End If


            ' The AuthToken value in the session must equal the AuthToken cookie. If either is
            ' missing or they differ, the user is logged out.
            If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
                If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            Else
                Response.Redirect("~/LogOut.aspx")
            End If

            ' A missing LoginUser makes the parent window go to Default.aspx through script
            ' instead of a server redirect.
            If Session("LoginUser") Is Nothing Then

                Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Else

                CheckPermission()
                ' Set-up runs only on the first GET. It fills the date and leave-type dropdowns,
                ' applies any Status filter from the query string, binds the grid, and stores the
                ' login name in a hidden field.
                If Page.IsPostBack = False Then

                    LoadValueInFromAndToDate()
                    LoadLeaveType()

                    ' btnUpdate_Click puts the Status value here, so the chosen approval filter
                    ' survives the redirect.
                    If Not Request.QueryString("Status") Is Nothing Then

                        drp_ApprovedStatus.SelectedValue = Request.QueryString("Status")

                    End If
                    PopulateDatagrid()
                    hdn_LoginEmpName.Value = (CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User)).Login
                End If
            End If
        Else
            ' This repeats the first branch's token and login checks as a single condition.
            If Session("AuthToken") Is Nothing OrElse Request.Cookies("AuthToken") Is Nothing OrElse Session("LoginUser") Is Nothing OrElse Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
            CheckPermission()
        End If
    End Sub

    ''' <summary>
    ''' Runs on every request. Without ViewLeaveEntries the user is sent to UserPermissions.aspx.
    ''' Otherwise the grid's Delete and Edit headers are blanked, and for users without
    ''' DeleteLeaveEntries the Delete column also stops allowing deletes.
    ''' </summary>
    Sub CheckPermission()


        If Not (CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User)).PermissionNameList.Contains("ViewLeaveEntries") Then

            Response.Redirect("~/UserPermissions.aspx")

        Else
            If Not (CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User)).PermissionNameList.Contains("DeleteLeaveEntries") Then
                Dim Column As Integer = 0
                ' Only the first column headed "Delete" is disabled, because Exit While ends the
                ' scan there.
                While (Column < Dg_EmployeeLeaveEntries.Columns.Count)
                    If (Dg_EmployeeLeaveEntries.Columns(Column).HeaderText = "Delete") Then
                        Dg_EmployeeLeaveEntries.Columns(Column).HeaderText = ""
                        Dg_EmployeeLeaveEntries.Columns(Column).AllowDelete = False
                        Exit While
                    End If
                    Column = Column + 1
                End While
            End If

            Dim col As Integer = 0
            ' The first loop has already blanked that header, so this pass blanks "Edit" and any
            ' further "Delete" headers.
            While (col < Dg_EmployeeLeaveEntries.Columns.Count)
                If ((Dg_EmployeeLeaveEntries.Columns(col).HeaderText = "Delete") Or ((Dg_EmployeeLeaveEntries.Columns(col).HeaderText = "Edit"))) Then

                    Dg_EmployeeLeaveEntries.Columns(col).HeaderText = ""
                End If
                col = col + 1
            End While

        End If
    End Sub

    Private Sub LoadLeaveType()
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim arrDetails As New ArrayList
        Dim objRecordList As New eTimeTrackLiteLibrary.Data.Common.RecordList

        ' The "All" entry with Id 0 goes first, so it heads the dropdown ahead of the names the
        ' library adds.
        objRecordList.Id = 0
        objRecordList.Name = "All"
        arrDetails.Add(objRecordList)
        eTimeTrackLiteLibrary.Manage.LeaveTypeManagement.GetLeaveTypeNamesList(arrDetails, objError)
        ' If the library reports an error, the message is shown and the dropdown stays unbound.
        If objError.Message <> "" Then
            ShowMessage(objError.Message)
        Else
            If arrDetails.Count > 0 Then
                drp_LeaveType.DataSource = arrDetails
                drp_LeaveType.DataValueField = "Id"
                drp_LeaveType.DataTextField = "Name"
                drp_LeaveType.DataBind()

            End If
        End If
    End Sub

    Private Sub PopulateDatagrid()

        ' This always-true base clause lets each status condition be appended with a leading
        ' "and".
        Dim strFilter As String = " LeaveEntryId >0 "
        If drp_ApprovedStatus.Text <> "All" Then

            If drp_ApprovedStatus.Text = "Approved" Then

                ' Approval is stored as -1 for true. InsertRecord and the bulk update write it the
                ' same way, because CInt(True) gives -1.
                strFilter = strFilter & "  and IsApproved= -1  "

            Else

                ' Any non-"All" status other than "Approved" selects unapproved entries.
                strFilter = strFilter & "  and IsApproved=0   "

            End If

        End If


        Dim dvListView As New DataView
        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        ' Rows are limited by the logged-in user's CompanyIdList and AccessInvisible setting, plus
        ' the status filter, and sorted " asc".
        eTimeTrackLiteLibrary.Manage.LeaveEntryManagement.GetLeaveEntryDetailsWithFilterExperession(dvListView, (CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User)).CompanyIdList, (CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User)).AccessInvisible, strFilter, objErrorObj, " asc")

        If objErrorObj.Message <> "" Then
            ShowMessage(objErrorObj.Message)
        Else


            ' The grid expects these mixed-case column names. If any of these upper-case columns
            ' is absent, the lookup returns Nothing and the rename throws.
            dvListView.Table.Columns("FROMDATE").ColumnName = "FromDate"
            dvListView.Table.Columns("TODATE").ColumnName = "ToDate"
            dvListView.Table.Columns("ISAPPROVED").ColumnName = "IsApproved"
            dvListView.Table.Columns("APPROVEDBY").ColumnName = "ApprovedBy"
            dvListView.Table.Columns("CREATEDDATE").ColumnName = "CreatedDate"
            dvListView.Table.Columns("LASTMODIFIEDDATE").ColumnName = "LastModifiedDate"
            Dg_EmployeeLeaveEntries.DataSource = dvListView
            Dg_EmployeeLeaveEntries.DataBind()

        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handler updates an existing entry. The entry is found by the id in
    ''' hdn_EmployeeLeaveEntryId, and every outcome is reported back through the record's Error
    ''' field.
    ''' </summary>
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As GridRecordEventArgs)

        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objLeaveEntry As New eTimeTrackLiteLibrary.Data.Master.LeaveEntry
        objLeaveEntry.LeaveEntryId = hdn_EmployeeLeaveEntryId.Value

        Dim fromdate As String
        ' Each date is built as year-month-day from three dropdowns and checked with ValidateTime.
        ' The first failure sets the Error field and ends the handler.
        fromdate = drp_FromDateYear.Value() & "-" & drp_FromDatemonth.Value() & "-" & drp_FromDateday.Value()
        Dim Todate As String
        Todate = drp_ToDateYear.Value() & "-" & drp_ToDatemonth.Value() & "-" & drp_ToDateday.Value()

        If Not eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(fromdate) Then
            e.Record.Item("Error") = "Please enter valid from date"
            Exit Sub
        ElseIf Not eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(Todate) Then
            e.Record.Item("Error") = "Please enter valid to date"
            Exit Sub
        End If
        objLeaveEntry.FromDate = fromdate
        objLeaveEntry.ToDate = Todate
        objLeaveEntry.Remarks = txt_Remarks.Text
        ' A checked box gives -1 and an unchecked one gives 0, which matches the filter in
        ' PopulateDatagrid.
        objLeaveEntry.IsApproved = CInt(chk_IsApproved.Checked)
        objLeaveEntry.LeaveTypeId = drp_LeaveType.Value()
        ' ApprovedBy is kept only for approved entries and is cleared otherwise.
        If chk_IsApproved.Checked = True Then
            objLeaveEntry.ApprovedBy = txt_ApprovedBy.Text
        Else
            objLeaveEntry.ApprovedBy = ""
        End If
        ' Grid labels are mapped to stored codes. Every partial-day status sets ToDate to the
        ' from-date, so those entries span one day. If the label matches none of the four,
        ' LeaveStatus is left unset.
        If (e.Record.Item("LeaveStatus") = "Full Day") Then
            objLeaveEntry.LeaveStatus = "FullDay"
            objLeaveEntry.ToDate = drp_ToDateYear.Value() & "-" & drp_ToDatemonth.Value() & "-" & drp_ToDateday.Value()
        ElseIf (e.Record.Item("LeaveStatus") = "3/4 Day") Then
            objLeaveEntry.LeaveStatus = "3/4Day"
            objLeaveEntry.ToDate = drp_FromDateYear.Value & "-" & drp_FromDatemonth.Value & "-" & drp_FromDateday.Value
        ElseIf (e.Record.Item("LeaveStatus") = "1/2 Day") Then
            objLeaveEntry.LeaveStatus = "HalfDay"
            objLeaveEntry.ToDate = drp_FromDateYear.Value & "-" & drp_FromDatemonth.Value & "-" & drp_FromDateday.Value
        ElseIf (e.Record.Item("LeaveStatus") = "Quarter Day") Then
            objLeaveEntry.LeaveStatus = "QuarterDay"
            objLeaveEntry.ToDate = drp_FromDateYear.Value & "-" & drp_FromDatemonth.Value & "-" & drp_FromDateday.Value
        End If
        objLeaveEntry.EmployeeId = hdn_EmployeeId.Value
        objLeaveEntry.LastModifiedBy = (CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User)).Login

        eTimeTrackLiteLibrary.Manage.LeaveEntryManagement.UpdateLeaveEntryById(objLeaveEntry, objError)
        If objError.Message <> "" Then
            e.Record.Item("Error") = objError.Message
            Exit Sub
        Else
            e.Record.Item("Error") = ("Leave Entry Upadeted Successfully. ")
            Exit Sub

        End If

    End Sub



    ''' <summary>
    ''' Permission is checked again here because hiding the Delete column in CheckPermission changes
    ''' only the grid.
    ''' </summary>
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)

        If Not (CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User)).PermissionNameList.Contains("DeleteLeaveEntries") Then
            e.Record.Item("Error") = "You do not have permission to delete leave entries."
            Exit Sub
        End If

        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim searchId As Integer
        Dim arr As New ArrayList
        ' The id comes from the hidden field, not from e.Record. A non-numeric value makes CType
        ' throw.
        searchId = CType(hdn_EmployeeLeaveEntryId.Value, Integer)
        arr.Add(searchId)
        eTimeTrackLiteLibrary.Manage.LeaveEntryManagement.DeleteLeaveEntryById(arr, objError)

        If objError.Message <> "" Then
            e.Record.Item("Error") = objError.Message
        Else
            e.Record.Item("Error") = ("Leave Entry Deleted Successfully. ")

        End If

    End Sub

    ''' <summary>
    ''' Fills both year/month/day triplets with LoadCalender and then disables all six, so both
    ''' dates start locked on the first load.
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
    ''' Re-queries with the current status filter. Postbacks reach the grid only through this
    ''' handler or after a bulk update.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As EventArgs)

        PopulateDatagrid()

    End Sub

    ''' <summary>
    ''' Applies one approval state, remark and approver to every selected grid record in a single
    ''' library call.
    ''' </summary>
    Protected Sub btn_UpdateSave1_Click(sender As Object, e As EventArgs) Handles btn_UpdateSave1.Click

        Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim arrEmployeeIdList As New ArrayList
        Dim arrUpdatedEmpIdList As New ArrayList

        If Dg_EmployeeLeaveEntries.SelectedRecords IsNot Nothing Then
            For Each row As Hashtable In Dg_EmployeeLeaveEntries.SelectedRecords
                ' Although the list is named for employees, it collects the LeaveEntryId of each
                ' selected record.
                arrEmployeeIdList.Add(CType(row.Item("LeaveEntryId"), Integer))
            Next
        End If

        Dim loguserName As String = CType((CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User)).Login, String)

        Dim IsApproved As Integer = CInt(chk_IsApproved_Bulk.Checked)
        Dim Remarks As String = hdn_Remarks.Value
        Dim ApprovedBy As String = ""

        If chk_IsApproved_Bulk.Checked = True Then
            ApprovedBy = hdn_ApprovedBy.Value
        Else
            ApprovedBy = ""
        End If

        ' The literal "Leave" is passed along with the ids, the approval values and the login
        ' name.
        eTimeTrackLiteLibrary.Manage.EmployeeManagement.UpdateMultipleEmployeeEntries(arrEmployeeIdList, IsApproved, Remarks, "Leave", ApprovedBy, loguserName, arrUpdatedEmpIdList, objErrorObj)

        ' In VB, comparing a string to Nothing is also true for an empty string, so both count as
        ' success.
        If objErrorObj.Message = Nothing Then
            PopulateDatagrid()
            ' The reported count is the number of selected records, not arrUpdatedEmpIdList.Count.
            ShowMessage(arrEmployeeIdList.Count & " Employees Leave Entry Status Updated Successfully")
        Else
            ShowMessage(objErrorObj.Message)
        End If
        ' The window is hidden whether the update succeeded or failed.
        Wnd_UpdateWhcichEmpDetails.VisibleOnLoad = False

    End Sub

    Public Sub ShowMessage(ByVal Msg As String)
        ' JavaScriptStringEncode escapes quotes and line breaks, so the message stays inside the
        ' alert's string literal.
        Dim strScript As String = "<script language=JavaScript> alert('" & System.Web.HttpUtility.JavaScriptStringEncode(Msg) & "'); </script>"
        ' All alerts share the key "regJSval", so only the first message registered in a response
        ' is shown.
        Page.RegisterStartupScript("regJSval", strScript)
    End Sub

    Protected Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click

        ' Redirecting with the status as a query string reloads the page as a fresh GET. Page_Load
        ' then applies the filter during first-load set-up.
        Response.Redirect("EmployeesLeaveEntries.aspx?Status=" & drp_ApprovedStatus.SelectedValue)
    End Sub
End Class
