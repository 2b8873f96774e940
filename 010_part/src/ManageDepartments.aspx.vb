Imports System.Web.UI
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.helpers
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Utilities
Imports System.Data

Partial Class Manage_Departments
    Inherits System.Web.UI.Page

#Region "Events"
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim strPrevPage As String
        ' Any page outside Default must be reached from another page. A request with no referrer,
        ' or one whose last URL segment is empty, is sent to LogOut.
        If Not Request.FilePath.Contains("Default") Then
            strPrevPage = ""
            If (Request.UrlReferrer IsNot Nothing) Then
                strPrevPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If strPrevPage = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The session token and the AuthToken cookie must both exist and match. Otherwise the user
        ' is logged out.
        If (Session("AuthToken") IsNot Nothing) AndAlso (Request.Cookies("AuthToken") IsNot Nothing) Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If (Session("LoginUser") Is Nothing) Then
            ' Changes the parent window, not this frame, so the whole shell returns to the login
            ' page.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub
        End If

        ' Permissions are applied on every request, postbacks included, before the grid is bound
        ' on the first load.
        CheckPermission()
        If Not Page.IsPostBack Then
            PopulateDatagrid()
        End If
    End Sub

    Public Sub CheckPermission()
        ' Without ViewDepartments the user is sent to the permissions page. Response.Redirect ends
        ' the request here.
        If CType(Session("LoginUser"), Admin.User).PermissionNameList.Contains("ViewDepartments") = False Then
            Response.Redirect("~/UserPermissions.aspx")
            Exit Sub
        End If

        Dim i As Int32
        ' Without DeleteDepartments, the first column headed "Delete" is found and its delete
        ' action is turned off. This must come before the loop below, which blanks that header and
        ' would make the column impossible to find.
        If CType(Session("LoginUser"), Admin.User).PermissionNameList.Contains("DeleteDepartments") = False Then
            i = 0
            While i < Dg_Department.Columns.Count
                If Dg_Department.Columns(i).HeaderText = "Delete" Then
                    Dg_Department.Columns(i).HeaderText = ""
                    Dg_Department.Columns(i).AllowDelete = False
                    Exit While
                End If
                i = i + 1
            End While
        End If

        i = 0
        While i < Dg_Department.Columns.Count
            'to find out is hear header text as Delete or Edit
            If Dg_Department.Columns(i).HeaderText = "Delete" Or Dg_Department.Columns(i).HeaderText = "Edit" Then
                Dg_Department.Columns(i).HeaderText = ""
            End If
            i = i + 1
        End While
    End Sub

    ''' <summary>
    ''' Grid insert and update handler. A hidden DepartmentId of 0 means a new department; any other
    ''' value updates that row. The outcome text goes back to the client through the record's
    ''' "Error" field.
    ''' </summary>
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)

        'Generate Audit Record
        Dim objAuditLog As New AuditLogs
        objAuditLog.AuditLogType = "AdminAuditLogs"

        objAuditLog.UserName = CType(Session("LoginUser"), Admin.User).Login
        ' Fills in the IP address, timestamp and URL at the start. The operation type and the
        ' Success or Failure result are added once the outcome is known.
        GenerateAuditLog(objAuditLog)

        'Insert Department


        Dim objErr As New ErrorObj
        Dim objDepartment As New Department()

        objDepartment.DepartmentFullName = Trim(txt_DepartmentFullName.Text)
        objDepartment.DepartmentShortName = Trim(txt_DepartmentShortName.Text)
        objDepartment.DepartmentId = CInt(Hdn_DepartmentId.Value)
        objDepartment.Description = txt_Description.Text
        If objDepartment.DepartmentId = 0 Then
            objAuditLog.OperationType = "Add Department " & objDepartment.DepartmentShortName
            Manage.DepartmentManagement.AddDepartment(objDepartment, objErr)
            If objErr.Message <> "" Then
                objAuditLog.Description = "Failure."
                e.Record.Item("Error") = (objErr.Message)
            Else
                objAuditLog.Description = "Success."
                e.Record.Item("Error") = ("Department Added Successfully. ")
            End If
        Else   ' update

            'Din't allow to update "Default" In department name or Short name
            If objDepartment.DepartmentId = 1 Then
                ' Department 1 may be saved only if both its short and full names still read
                ' "default", after trimming and ignoring case. A rejected change exits before any
                ' audit entry is written.
                If Not (objDepartment.DepartmentShortName.ToLower.Trim = "default" = True) Or Not (objDepartment.DepartmentFullName.ToLower.Trim = "default" = True) Then
                    e.Record.Item("Error") = ("Cannot alter Default department   ")
                    Exit Sub
                End If
            End If

            objAuditLog.OperationType = "Update Department " & objDepartment.DepartmentShortName
            Manage.DepartmentManagement.UpdateDepartment(objDepartment, objErr)
            If objErr.Message <> "" Then
                objAuditLog.Description = "Failure."
                e.Record.Item("Error") = (objErr.Message)
            Else
                objAuditLog.Description = "Success."
                e.Record.Item("Error") = ("Department Updated Successfully. ")
            End If
        End If
        'Add Audit log
        Manage.AuditLogManagement.AddAuditLogDetails(objAuditLog)
    End Sub

    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)

        'Generate Audit Record
        Dim objAuditLog As New AuditLogs
        objAuditLog.AuditLogType = "AdminAuditLogs"

        Dim objErr As New ErrorObj
        Dim DepartmentId As Integer

        ' Deletion rights are checked again on the server, not only by hiding the grid column. A
        ' denied request writes no audit entry.
        If CType(Session("LoginUser"), Admin.User).PermissionNameList.Contains("DeleteDepartments") = False Then
            e.Record.Item("Error") = ("You do not have permission to delete departments. ")
            Exit Sub
        End If

        ' The id and name of the department to delete come from hidden fields that the page fills
        ' for the selected row.
        DepartmentId = CInt(Hdn_DepartmentId.Value)
        Manage.DepartmentManagement.DeleteDepartment(DepartmentId, objErr)
        If objErr.Message <> "" Then
            objAuditLog.UserName = CType(Session("LoginUser"), Admin.User).Login
            objAuditLog.OperationType = "Delete Department " & Hdn_DepartmentName.Value
            objAuditLog.Description = "Failure."
            GenerateAuditLog(objAuditLog)
            Manage.AuditLogManagement.AddAuditLogDetails(objAuditLog)
            e.Record.Item("Error") = (objErr.Message)
        Else
            objAuditLog.UserName = CType(Session("LoginUser"), Admin.User).Login
            objAuditLog.OperationType = "Delete Department " & Hdn_DepartmentName.Value
            objAuditLog.Description = "Success."
            GenerateAuditLog(objAuditLog)
            Manage.AuditLogManagement.AddAuditLogDetails(objAuditLog)
            e.Record.Item("Error") = ("Department Deleted Successfully. ")
        End If
    End Sub

#End Region

#Region "Function"
    Private Sub PopulateDatagrid()
        Dim dv As New DataView
        Dim objErr As New ErrorObj

        Manage.DepartmentManagement.GetDepartmentList(dv, objErr)
        If objErr.Message <> "" Then
            Exit Sub
        End If
        ' The list comes back with upper-case column names. They are renamed to the mixed-case
        ' names the grid binds to. On error the grid is not rebound.
        dv.Table.Columns("DEPARTMENTID").ColumnName = "DepartmentId"
        dv.Table.Columns("DEPARTMENTSNAME").ColumnName = "DepartmentSName"
        Dg_Department.DataSource = dv
        Dg_Department.DataBind()
    End Sub

    ''' <summary>
    ''' Handler with an event signature that reloads the department list into the grid.
    ''' </summary>
    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)

        PopulateDatagrid()
    End Sub
    Private Sub GenerateAuditLog(ByRef objAuditLog As AuditLogs)
        Dim strIP As String = CommonFunctions.GetIpAddress
        objAuditLog.IPAddress = strIP
        ' Server local time as a 24-hour string, for example "2024-03-05 14:07:09".
        objAuditLog.LogDateTime = Date.Now.ToString("yyyy-MM-dd HH:mm:ss")
        objAuditLog.URLDetail = Request.Url.AbsoluteUri.ToString
    End Sub

#End Region

End Class
