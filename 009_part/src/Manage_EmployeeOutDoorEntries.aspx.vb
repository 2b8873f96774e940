Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports Obout.Grid
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities

Partial Class Manage_EmployeeOutDoorEntries
    Inherits System.Web.UI.Page


    ''' <summary>
    ''' Only a request whose path contains "Default" skips the referrer test; any other request with
    ''' no referrer is sent to the logout page. When a referrer exists, its last URL segment is
    ''' taken, so a referrer whose final segment is empty is also treated as missing.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If (Not Request.FilePath.Contains("Default")) Then
            Dim strReferer As String = ""

            If (Not Request.UrlReferrer Is Nothing) Then
                strReferer = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If

            If strReferer = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The session token must exist and equal the AuthToken cookie value; a missing session
        ' token, a missing cookie or a mismatch all redirect to logout.
        If (Not (Session("AuthToken") Is Nothing)) Then


            If (Not (Request.Cookies("AuthToken") Is Nothing)) Then

                If (Not (Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value))) Then

                    Response.Redirect("~/LogOut.aspx")

                End If

            Else

                Response.Redirect("~/LogOut.aspx")

            End If
        Else
            Response.Redirect("~/LogOut.aspx")

        End If


        ' Without a logged-in user the script sends the whole parent window to the login page, and
        ' nothing below runs.
        If (Session("LoginUser") Is Nothing) Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else


            ' The permission check runs on every request, including postbacks, so a user without
            ' the view permission is redirected before any grid work.
            CheckPermission()

            ' A non-empty posted value in this hidden field ends the load handler at this point,
            ' so the initial loading and grid binding below are skipped for that request.
            If Request.Form(hidSourceID.UniqueID) <> "" Then
                Exit Sub
            End If

            If Not (IsPostBack) Then

                ' The time and date dropdowns are filled before binding, so they already hold
                ' their values when the edit form is shown.
                LoadTimings()
                LoadValueInFromAndToDate()

                ' A Status query value preselects the approval filter before the first bind, so
                ' the grid opens already filtered.
                If (Not Request.QueryString("Status") Is Nothing) Then
                    drp_ApprovedStatus.SelectedValue = Request.QueryString("Status")
                End If

                PopulateDatagrid()
                hdn_LoginEmpName.Value = DirectCast(Session("LoginUser"), Admin.User).Login

            End If


        End If

    End Sub

    ''' <summary>
    ''' The view permission is required to stay on the page. Without the delete permission, the
    ''' first column headed "Delete" loses its header and its delete action. The second loop then
    ''' blanks every remaining "Delete" or "Edit" header for all users.
    ''' </summary>
    Sub CheckPermission()
        If Not DirectCast(Session("LoginUser"), Admin.User).PermissionNameList.Contains("ViewOutDoorEntries") Then
            Response.Redirect("~/UserPermissions.aspx")
        Else
            If Not DirectCast(Session("LoginUser"), Admin.User).PermissionNameList.Contains("DeleteOutDoorEntries") Then
                Dim i As Integer = 0
                While (i < Dg_EmployeeOutDoorEntries.Columns.Count)

                    If (Dg_EmployeeOutDoorEntries.Columns(i).HeaderText = "Delete") Then
                        Dg_EmployeeOutDoorEntries.Columns(i).HeaderText = ""
                        Dg_EmployeeOutDoorEntries.Columns(i).AllowDelete = False
                        Exit While
                    End If

                    i = i + 1

                End While

            End If
            Dim k As Integer = 0
            While (k < Dg_EmployeeOutDoorEntries.Columns.Count)

                If (Dg_EmployeeOutDoorEntries.Columns(k).HeaderText = "Delete" Or Dg_EmployeeOutDoorEntries.Columns(k).HeaderText = "Edit") Then

                    Dg_EmployeeOutDoorEntries.Columns(k).HeaderText = ""

                End If

                k = k + 1

            End While
        End If


    End Sub

    ''' <summary>
    ''' The filter string is built in ErrorMessage. Selecting "Approved" gives " SpecialEntryId
    ''' &gt;0   and IsApproved= -1  ". Any value other than "All" or "Approved" adds IsApproved=0.
    ''' The library fills the view limited to the user's company list and invisible-access flag, in
    ''' ascending order.
    ''' </summary>
    Private Sub PopulateDatagrid()
        Dim ErrorMessage As String
        Dim dvEmployeeOutDoorEntries As DataView

        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        dvEmployeeOutDoorEntries = New DataView

        ErrorMessage = " SpecialEntryId >0 "

        If drp_ApprovedStatus.Text <> "All" Then
            If drp_ApprovedStatus.Text = "Approved" Then
                ErrorMessage += " " & " and IsApproved= -1  "
            Else
                ErrorMessage += " " & " and IsApproved=0   "

            End If

        End If


        eTimeTrackLiteLibrary.Manage.SpecialEntryManagement.GetSpecialEntryDetailsWithFilterExperession(dvEmployeeOutDoorEntries, DirectCast(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).CompanyIdList, DirectCast(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).AccessInvisible, ErrorMessage, objError, " asc")

        ' On a library error only the message is shown and the grid is not rebound.
        If objError.Message <> "" Then
            ShowMessage(objError.Message)
        Else


            ' The upper-case date columns from the library are renamed to mixed case before
            ' binding. If any of them is absent, Columns(...) returns Nothing and the rename
            ' throws.
            dvEmployeeOutDoorEntries.Table.Columns("FROMDATE").ColumnName = "FromDate"
            dvEmployeeOutDoorEntries.Table.Columns("TODATE").ColumnName = "ToDate"
            dvEmployeeOutDoorEntries.Table.Columns("CREATEDDATE").ColumnName = "CreatedDate"
            dvEmployeeOutDoorEntries.Table.Columns("LASTMODIFIEDDATE").ColumnName = "LastModifiedDate"


            Dg_EmployeeOutDoorEntries.DataSource = dvEmployeeOutDoorEntries

            Dg_EmployeeOutDoorEntries.DataBind()

        End If


    End Sub

    ''' <summary>
    ''' Despite its name, this handler updates the entry whose id is in the hidden field. Every
    ''' outcome, including validation failures, goes back to the grid through e.Record("Error")
    ''' rather than an alert.
    ''' </summary>
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As GridRecordEventArgs)

        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim EmployeeOutDoorEntries As New eTimeTrackLiteLibrary.Data.Master.SpecialEntry
        EmployeeOutDoorEntries.SpecialEntryId = hdn_EmployeeOutDoorEntryId.Value

        ' In VB, CInt(True) is -1 and CInt(False) is 0, so the stored flag is "-1" or "0". This
        ' matches the IsApproved= -1 filter used in PopulateDatagrid.
        EmployeeOutDoorEntries.IsApproved = CStr(CInt(chk_IsApproved.Checked))

        Dim StrFromDate As String = ""
        Dim StrFTime As String
        Dim StrTTime As String
        Dim StrF2Time As String
        Dim StrT2Time As String

        Dim strToDate As String = ""
        ' Both dates are assembled as year-month-day from three dropdowns, for example "2020-3-7",
        ' and are validated before anything is saved.
        StrFromDate = drp_yyyyFromDate.Value & "-" & drp_mmFromDate.Value & "-" & drp_ddFromDate.Value
        strToDate = drp_yyyyToDate.Value & "-" & drp_mmToDate.Value & "-" & drp_ddToDate.Value


        If (Not eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(StrFromDate)) Then
            e.Record("Error") = "Please enter valid From Date"

        ElseIf (Not eTimeTrackLiteLibrary.Utilities.CommonFunctions.ValidateTime(strToDate)) Then
            e.Record("Error") = "Please enter valid To Date"

        Else

            ' The approver name is kept only when the entry is approved; otherwise it is cleared.
            If (chk_IsApproved.Checked) Then
                EmployeeOutDoorEntries.ApprovedBy = txt_ApprovedBy.Text
            Else
                EmployeeOutDoorEntries.ApprovedBy = ""
            End If

            EmployeeOutDoorEntries.FromDate = StrFromDate
            EmployeeOutDoorEntries.ToDate = strToDate

            EmployeeOutDoorEntries.Remarks = txt_Remarks.Text
            EmployeeOutDoorEntries.IsApproved = CStr(CInt(chk_IsApproved.Checked))

            StrFTime = drp_HHBeginTime.SelectedValue & ":" & drp_mmBeginTime.SelectedValue
            StrTTime = drp_HHEndTime.SelectedValue & ":" & drp_mmEndTime.SelectedValue

            ' A time pair is saved only when neither end is "00:00". For example, begin 09:30 with
            ' end 00:00 stores both as empty. The second pair follows the same rule on its own.
            If (Not StrFTime = "00:00") And (Not StrTTime = "00:00") Then
                EmployeeOutDoorEntries.BeginTime = StrFTime
                EmployeeOutDoorEntries.EndTime = StrTTime
            Else
                EmployeeOutDoorEntries.BeginTime = ""
                EmployeeOutDoorEntries.EndTime = ""
            End If

            StrF2Time = drp_HHBeginTime2.SelectedValue & ":" & drp_mmBeginTime2.SelectedValue
            StrT2Time = drp_HHEndTime2.SelectedValue & ":" & drp_mmEndTime2.SelectedValue

            If (Not StrF2Time = "00:00") And (Not StrT2Time = "00:00") Then
                EmployeeOutDoorEntries.BeginTime2 = StrF2Time
                EmployeeOutDoorEntries.EndTime2 = StrT2Time
            Else
                EmployeeOutDoorEntries.BeginTime2 = ""
                EmployeeOutDoorEntries.EndTime2 = ""
            End If

            EmployeeOutDoorEntries.Duration = txt_Duration.Text
            ' "OD" marks the entry as an out-door entry; the bulk update passes the same code.
            EmployeeOutDoorEntries.SpecialType = "OD"

            EmployeeOutDoorEntries.EmployeeId = hdn_EmployeeId.Value
            EmployeeOutDoorEntries.LastModifiedBy = DirectCast(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login

            eTimeTrackLiteLibrary.Manage.SpecialEntryManagement.UpdateSpecialEntryById(EmployeeOutDoorEntries, objError)

            If objError.Message <> "" Then
                e.Record("Error") = objError.Message
            Else
                e.Record("Error") = "Out Door Entry Updated Successfully. "
            End If
        End If
    End Sub

    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As GridRecordEventArgs)
        ' Delete permission is checked again here, so a delete request still fails even though the
        ' column was hidden.
        If Not DirectCast(Session("LoginUser"), Admin.User).PermissionNameList.Contains("DeleteOutDoorEntries") Then
            e.Record("Error") = "You do not have permission to delete out door entries."
            Exit Sub
        End If
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        Dim SpecialEntryIdList As New System.Collections.ArrayList
        Dim intSpecialEntryId As Integer
        ' CInt throws if the hidden id is empty or not numeric. The single id is wrapped in a list
        ' because the library deletes by list.
        intSpecialEntryId = CInt(hdn_EmployeeOutDoorEntryId.Value)
        SpecialEntryIdList.Add(intSpecialEntryId)
        eTimeTrackLiteLibrary.Manage.SpecialEntryManagement.DeleteSpecialEntryById(SpecialEntryIdList, objError)
        If objError.Message <> "" Then
            e.Record("Error") = objError.Message
        Else
            e.Record("Error") = "Employee Out Door Entry Deleted Successfully. "
        End If

    End Sub

    ''' <summary>
    ''' The SpecialEntryId of each selected grid record is collected. The delete call is made even
    ''' when no record is selected, in which case the list is empty. Only a failure shows a message,
    ''' and the grid is not rebound here.
    ''' </summary>
    Public Sub DeleteMultiple()
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim SpecialEntryIdList As New System.Collections.ArrayList
        Dim rec As Hashtable

        If Not Dg_EmployeeOutDoorEntries.SelectedRecords Is Nothing Then
            For Each rec In Dg_EmployeeOutDoorEntries.SelectedRecords
                SpecialEntryIdList.Add(rec("SpecialEntryId"))
            Next
        End If

        eTimeTrackLiteLibrary.Manage.SpecialEntryManagement.DeleteSpecialEntryById(SpecialEntryIdList, objError)
        If objError.Message <> "" Then
            ShowMessage(objError.Message)
        End If

    End Sub


    ''' <summary>
    ''' Each call fills one year/month/day dropdown triple, one for the from date and one for the to
    ''' date.
    ''' </summary>
    Sub LoadValueInFromAndToDate()

        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(drp_yyyyFromDate, drp_mmFromDate, drp_ddFromDate)
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadCalender(drp_yyyyToDate, drp_mmToDate, drp_ddToDate)

    End Sub

    ''' <summary>
    ''' Rebuilds the grid with the current approval filter.
    ''' </summary>
    Public Sub RebindGrid(sender As Object, e As EventArgs)

        PopulateDatagrid()
    End Sub

    ''' <summary>
    ''' Each call fills one hour/minute dropdown pair, for the two begin/end time ranges.
    ''' </summary>
    Sub LoadTimings()
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadTime(drp_HHBeginTime, drp_mmBeginTime)
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadTime(drp_HHEndTime, drp_mmEndTime)
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadTime(drp_HHBeginTime2, drp_mmBeginTime2)
        eTimeTrackLiteLibrary.Utilities.CommonFunctions.LoadTime(drp_HHEndTime2, drp_mmEndTime2)
    End Sub

    Protected Sub drp_ApprovedStatus_SelectedIndexChanged(sender As Object, e As EventArgs) Handles drp_ApprovedStatus.SelectedIndexChanged

        PopulateDatagrid()
    End Sub

    Protected Sub Dg_EmployeeOutDoorEntries_RowDataBound(sender As Object, e As GridRowEventArgs) Handles Dg_EmployeeOutDoorEntries.RowDataBound
        ' Cell 14 holds the approval flag and cell 15 holds the approver. A flag of "-1" shows,
        ' for example, "Approved(jdoe)" in cell 20; any other non-empty flag shows "Not Approved".
        ' Any exception raised while reading or writing these cells is caught, and the row keeps
        ' its bound text.
        If (Not String.IsNullOrEmpty(e.Row.Cells(14).Text)) Then
            Try
                If (e.Row.Cells(14).Text = "-1") Then
                    e.Row.Cells(20).Text = "Approved(" + e.Row.Cells(15).Text + ")"
                Else
                    e.Row.Cells(20).Text = "Not Approved"


                End If
            Catch ex As Exception

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Applies one approval state, remark and approver to every selected entry in a single library
    ''' call.
    ''' </summary>
    Protected Sub btn_UpdateSave1_Click(sender As Object, e As EventArgs) Handles btn_UpdateSave1.Click
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

        Dim RecordIdList As New ArrayList
        Dim rec As System.Collections.Hashtable
        Dim IsApproved As Integer
        Dim ApprovedBy As String
        Dim ModifiedBy As String
        Dim Remarks As String
        Dim ErrorList As New ArrayList


        If Not (Dg_EmployeeOutDoorEntries.SelectedRecords Is Nothing) Then
            For Each rec In Dg_EmployeeOutDoorEntries.SelectedRecords
                RecordIdList.Add(CInt(rec("SpecialEntryId")))
            Next

        End If


        ModifiedBy = DirectCast(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
        ' Assigning the Boolean to an Integer gives -1 when checked and 0 when not, the same
        ' encoding InsertRecord stores.
        IsApproved = chk_IsApproved_Bulk.Checked
        Remarks = hdn_Remarks.Value


        If chk_IsApproved_Bulk.Checked = True Then
            ApprovedBy = hdn_ApprovedBy.Value
        Else
            ApprovedBy = ""
        End If


        eTimeTrackLiteLibrary.Manage.EmployeeManagement.UpdateMultipleEmployeeEntries(RecordIdList, IsApproved, Remarks, "OD", ApprovedBy, ModifiedBy, ErrorList, objError)
        ' In VB, comparing a String to Nothing with = also matches an empty string, so an empty
        ' message counts as success. The grid is then rebound, and the count is taken from the ids
        ' sent. For example, three selected rows give "3 Employees Out Door Entry Status Updated
        ' Successfully".
        If objError.Message = Nothing Then
            PopulateDatagrid()
            ShowMessage(RecordIdList.Count & " Employees Out Door Entry Status Updated Successfully")
        Else
            ShowMessage(objError.Message)
        End If

        ' The bulk-update window is hidden on the next render whatever the outcome.
        Wnd_UpdateWhcichEmpDetails.VisibleOnLoad = False

    End Sub

    Sub ShowMessage(ByVal Msg As String)
        ' JavaScriptStringEncode escapes quotes and line breaks, so the message cannot end the
        ' single-quoted alert string early. Because every alert uses the same "regJSval" key, only
        ' the first message registered in a request is emitted.
        Dim ErrorMsg As String = "<script language=JavaScript> alert('" + System.Web.HttpUtility.JavaScriptStringEncode(Msg) + "'); </script>"
        Me.Page.RegisterStartupScript("regJSval", ErrorMsg)
    End Sub

    Protected Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        ' The selected filter is passed as Status, which the target page can use to preselect its
        ' own filter.
        Response.Redirect("EmployeeOutDoorEntries.aspx?Status=" & drp_ApprovedStatus.SelectedValue)

    End Sub

End Class
