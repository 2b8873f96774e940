Imports System.Web.UI.WebControls
Imports System.Data
Imports eTimeTrackLiteLibrary

Partial Class Manage_LeaveTypes
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Checks run in a fixed order: referrer, then auth token, then logged-in user, then
    ''' permissions. Only after all of them pass is the grid bound. Any earlier check can redirect
    ''' before the later ones run.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Any request whose path lacks "Default" must carry a referrer. Typing the URL directly
        ' leaves PreviousPageName empty and sends the user to LogOut.aspx.
        If Not Request.FilePath.Contains("Default") Then
            Dim PreviousPageName As String = ""

            If Not Request.UrlReferrer Is Nothing Then
                ' Takes the last path segment of the referrer. For example, a referrer ending in
                ' "/Admin/Home.aspx" yields "Home.aspx". The value is empty only when there was no
                ' referrer.
                PreviousPageName = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If PreviousPageName = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The session and the cookie must both hold an AuthToken, and the two values must match
        ' exactly. A missing token on either side, or a mismatch, ends in LogOut.aspx.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            ' Sets the parent window's location so that a page shown inside a frame moves its
            ' whole window to the login page. Exit Sub stops CheckPermission from reading the
            ' permission list of a user that is not in session.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub
        End If

        'Security Check 
        CheckPermission()

        ' The grid is filled only on the first request. Postbacks keep the grid's existing state
        ' unless RebindGrid reloads it.
        If Me.Page.IsPostBack = False Then

            PopulateDatagrid()
        End If

    End Sub

    ''' <summary>
    ''' Works on column header text, so it must run before the grid is bound and before any code
    ''' looks up columns by their "Delete" or "Edit" headers.
    ''' </summary>
    Public Sub CheckPermission()
        Dim ObjUser As eTimeTrackLiteLibrary.Data.Admin.User = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User)

        If Not ObjUser.PermissionNameList.Contains("ViewLeaveTypes") Then
            Response.Redirect("~/UserPermissions.aspx")
            Exit Sub
        End If

        ' Without DeleteLeaveTypes, only the first column headed "Delete" has deleting turned off.
        ' Exit While leaves any later column with that header unchanged.
        If Not ObjUser.PermissionNameList.Contains("DeleteLeaveTypes") Then
            Dim iCount As Integer = 0
            While (iCount < Dg_Leave.Columns.Count)
                If Dg_Leave.Columns(iCount).HeaderText = "Delete" Then
                    Dg_Leave.Columns(iCount).HeaderText = ""
                    Dg_Leave.Columns(iCount).AllowDelete = False
                    Exit While
                End If
                iCount = iCount + 1
            End While
        End If

        ' This loop runs for every user, with or without delete permission. It blanks any header
        ' still reading "Delete" or "Edit".
        Dim iCount1 As Integer = 0
        While (iCount1 < Dg_Leave.Columns.Count)
            If Dg_Leave.Columns(iCount1).HeaderText = "Delete" Or Dg_Leave.Columns(iCount1).HeaderText = "Edit" Then
                Dg_Leave.Columns(iCount1).HeaderText = ""
            End If
            iCount1 = iCount1 + 1
        End While
    End Sub

    ''' <summary>
    ''' One handler serves both add and edit. The hidden Hdn_LeaveTypeId decides which: 0 adds a new
    ''' leave type, and any other value updates that row.
    ''' </summary>
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim objLeaveType As New eTimeTrackLiteLibrary.Data.Master.LeaveType
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        objLeaveType.LeaveTypeFName = Trim(txt_LeaveFName.Text)
        objLeaveType.LeaveTypeSName = Trim(txt_LeaveSName.Text)
        objLeaveType.YearlyLimit = Trim(txt_YearlyLimit.Text)
        objLeaveType.CarryforwardLimit = Trim(txt_CarryForwordLimit.Text)
        ' Gender comes from the grid record, while every other field comes from the form controls.
        objLeaveType.Gender = CStr(e.Record.Item("Gender"))
        objLeaveType.MarkedAs = drp_markedAs.Value
        objLeaveType.ConsiderWeeklyOff = Chk_considerWeeklyOff.Checked
        objLeaveType.ConsiderHoliday = Chk_considerHoliday.Checked
        objLeaveType.Description = Trim(txt_Description.Text)
        objLeaveType.LeaveTypeId = Hdn_LeaveTypeId.Value
        objLeaveType.IsAllowNegativeBalance = chk_NegativeBalance.Checked

        Dim objAuditLog As New eTimeTrackLiteLibrary.Data.Master.AuditLogs
        objAuditLog.AuditLogType = "AdminAuditLogs"
        objAuditLog.UserName = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
        ' Stamps IP, time and URL before the add or update runs, so the logged time is taken
        ' before the database call.
        GenerateAuditLog(objAuditLog)
        If objLeaveType.LeaveTypeId = 0 Then
            'Code for insert 
            objAuditLog.OperationType = "Add LeaveType " & objLeaveType.LeaveTypeSName
            eTimeTrackLiteLibrary.Manage.LeaveTypeManagement.AddLeaveType(objLeaveType, objError)
            If objError.Message <> "" Then
                objAuditLog.Description = "Failure."
                ' The record's "Error" field carries the message back to the grid on both failure
                ' and success.
                e.Record.Item("Error") = objError.Message
            Else
                objAuditLog.Description = "Success."
                e.Record.Item("Error") = "LeaveType Added Successfully. "
            End If
        Else
            'Code for update
            Dim objLeaveTypeDb As New eTimeTrackLiteLibrary.Data.Master.LeaveType
            objLeaveTypeDb.LeaveTypeId = objLeaveType.LeaveTypeId
            ' Loads the stored row so the protected CL, SL and PL types can be compared against
            ' their saved names.
            eTimeTrackLiteLibrary.Manage.LeaveTypeManagement.GetLeaveTypeDetailsById(objLeaveTypeDb, objError)

            ' For a stored short name of exactly "CL", the edit must keep short name "cl" and the
            ' same full name, ignoring case and surrounding spaces. Other fields may still change.
            ' For example, "cl" with the full name in different case passes, but "CL2" is
            ' rejected. A rejected edit exits before any audit entry is written.
            If (objLeaveTypeDb.LeaveTypeSName = "CL") Then
                If objLeaveType.LeaveTypeSName.ToLower().Trim() <> "cl" Or objLeaveType.LeaveTypeFName.ToLower().Trim() <> objLeaveTypeDb.LeaveTypeFName.ToLower().Trim() Then
                    e.Record.Item("Error") = "Cannot alter CL leave type   "
                    Exit Sub
                End If
            End If

            If (objLeaveTypeDb.LeaveTypeSName = "SL") Then
                If objLeaveType.LeaveTypeSName.ToLower().Trim() <> "sl" Or objLeaveType.LeaveTypeFName.ToLower().Trim() <> objLeaveTypeDb.LeaveTypeFName.ToLower().Trim() Then
                    e.Record.Item("Error") = "Cannot alter SL leave type   "
                    Exit Sub
                End If
            End If

            If (objLeaveTypeDb.LeaveTypeSName = "PL") Then
                If objLeaveType.LeaveTypeSName.ToLower().Trim() <> "pl" Or objLeaveType.LeaveTypeFName.ToLower().Trim() <> objLeaveTypeDb.LeaveTypeFName.ToLower().Trim() Then
                    e.Record.Item("Error") = "Cannot alter PL leave type   "
                    Exit Sub
                End If
            End If
            ' A fresh ErrorObj means a message left over from GetLeaveTypeDetailsById cannot make
            ' the update look like a failure.
            objError = New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
            objAuditLog.OperationType = "Update LeaveType " & objLeaveType.LeaveTypeSName
            eTimeTrackLiteLibrary.Manage.LeaveTypeManagement.UpdateLeaveType(objLeaveType, objError)
            If objError.Message <> "" Then
                objAuditLog.Description = "Failure."
                e.Record.Item("Error") = objError.Message
            Else
                objAuditLog.Description = "Success."
                e.Record.Item("Error") = "LeaveType Updated Successfully. "
            End If
        End If

        ' Reached only by completed add or update attempts, whether they succeeded or failed.
        ' Rejected protected edits return earlier and are not logged.
        eTimeTrackLiteLibrary.Manage.AuditLogManagement.AddAuditLogDetails(objAuditLog)
    End Sub

    ''' <summary>
    ''' GetLeaveTypeDetails fills objDv. On error, an alert is shown and the grid is not rebound.
    ''' </summary>
    Private Sub PopulateDatagrid()
        Dim objDv As DataView = New DataView
        Dim objError As eTimeTrackLiteLibrary.Data.Common.ErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
        eTimeTrackLiteLibrary.Manage.LeaveTypeManagement.GetLeaveTypeDetails(objDv, objError)
        If objError.Message <> "" Then
            ' JavaScriptStringEncode escapes quotes and other special characters so the message
            ' cannot break the alert's string literal.
            ClientScript.RegisterStartupScript(Me.GetType(), "LoadError", "alert('" & System.Web.HttpUtility.JavaScriptStringEncode(objError.Message) & "');", True)
        Else
            Dg_Leave.DataSource = objDv
            Dg_Leave.DataBind()
        End If
    End Sub

    Public Sub RebindGrid(ByVal sender As Object, ByVal e As EventArgs)
        PopulateDatagrid()
    End Sub

    ''' <summary>
    ''' Permission is checked again on the server, because CheckPermission only changes the grid's
    ''' columns.
    ''' </summary>
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim intLeaveId As Integer

        Dim objLoginUser As eTimeTrackLiteLibrary.Data.Admin.User = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User)
        If objLoginUser Is Nothing OrElse Not objLoginUser.PermissionNameList.Contains("DeleteLeaveTypes") Then
            e.Record.Item("Error") = "You do not have permission to delete Leave Types."
            Exit Sub
        End If

        Dim objAuditLog As New eTimeTrackLiteLibrary.Data.Master.AuditLogs
        objAuditLog.AuditLogType = "AdminAuditLogs"
        Dim objError As eTimeTrackLiteLibrary.Data.Common.ErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj()

        ' The id comes from the hidden field, not from e.Record, so the client must set
        ' Hdn_LeaveTypeId before deleting.
        intLeaveId = Hdn_LeaveTypeId.Value
        ' Ids 1, 2 and 3 are refused outright, and no audit entry is written for them.
        If intLeaveId = 1 Or intLeaveId = 2 Or intLeaveId = 3 Then
            e.Record.Item("Error") = "Cannot delete this Leave Type."
        Else
            eTimeTrackLiteLibrary.Manage.LeaveTypeManagement.DeleteLeaveType(intLeaveId, objError)
            If objError.Message <> "" Then
                objAuditLog.UserName = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
                objAuditLog.OperationType = "Delete LeaveType " & Hdn_LeaveTypeName.Value
                objAuditLog.Description = "Failure."
                ' Both branches build the same audit entry; only Description differs between
                ' "Failure." and "Success.".
                GenerateAuditLog(objAuditLog)
                eTimeTrackLiteLibrary.Manage.AuditLogManagement.AddAuditLogDetails(objAuditLog)
                e.Record.Item("Error") = objError.Message
            Else
                objAuditLog.UserName = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
                objAuditLog.OperationType = "Delete LeaveType " & Hdn_LeaveTypeName.Value
                objAuditLog.Description = "Success."
                GenerateAuditLog(objAuditLog)
                eTimeTrackLiteLibrary.Manage.AuditLogManagement.AddAuditLogDetails(objAuditLog)
                e.Record.Item("Error") = "Leave Type Deleted Successfully. "
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets fields on the passed object. LogDateTime uses a sortable year-month-day, 24-hour text
    ''' format.
    ''' </summary>
    Private Sub GenerateAuditLog(ByRef objAuditLog As eTimeTrackLiteLibrary.Data.Master.AuditLogs)
        Dim ipAddress As String = eTimeTrackLiteLibrary.Utilities.CommonFunctions.GetIpAddress
        objAuditLog.IPAddress = ipAddress
        objAuditLog.LogDateTime = Date.Now.ToString("yyyy-MM-dd HH:mm:ss")
        objAuditLog.URLDetail = Request.Url.AbsoluteUri.ToString()

    End Sub

End Class
