Imports System.Web.UI.WebControls

Public Class Manage_Geofences
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents Head1 As System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents MyHeader As header
    Protected Column1 As Obout.Grid.Column
    Protected Column4 As Obout.Grid.Column
    Protected Column2 As Obout.Grid.Column
    Protected WithEvents tplEditBtn As Obout.Grid.GridTemplate
    Protected WithEvents tplAddBtn As Obout.Grid.GridTemplate
    Protected WithEvents Dg_Geofences As Obout.Grid.Grid
    Protected WithEvents txt_GeofenceName As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_Description As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_Location1Latitude As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_Location1Longitude As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_Location1Radius As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_Location2Latitude As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_Location2Longitude As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_Location2Radius As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_Location3Latitude As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_Location3Longitude As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_Location3Radius As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_Location4Latitude As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_Location4Longitude As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_Location4Radius As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_Location5Latitude As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_Location5Longitude As System.Web.UI.WebControls.TextBox
    Protected WithEvents txt_Location5Radius As System.Web.UI.WebControls.TextBox
    Protected WithEvents Lbl_InvalidError As System.Web.UI.WebControls.Label
    Protected WithEvents Hdn_GeofenceId As System.Web.UI.WebControls.HiddenField
    Protected WithEvents Hdn_GeofenceName As System.Web.UI.WebControls.HiddenField
    Protected WithEvents Flyout_Geofence As OboutInc.Flyout2.Flyout
    Protected WithEvents form1 As System.Web.UI.HtmlControls.HtmlForm

    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return CType(Me.Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As ASP.global_asax
        Get
            Return CType(Context.ApplicationInstance, ASP.global_asax)
        End Get
    End Property

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Request.FilePath.Contains("Default") Then
            Dim PreviousPage As String = ""
            If Not Request.UrlReferrer Is Nothing Then

                PreviousPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If PreviousPage = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        If Not Session("AuthToken") Is Nothing Then
            If Not Request.Cookies("AuthToken") Is Nothing Then
                If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            Else
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If (Session("LoginUser") Is Nothing) Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            CheckPermission()
            If (Not Page.IsPostBack) Then
                PopulateDatagrid()
            End If
        End If
    End Sub
    Public Sub CheckPermission()
        If (CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("ViewGeofences")) Then
            Dim count As Integer
            If Not (CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("DeleteGeofences")) Then
                count = 0
                While count < Dg_Geofences.Columns.Count
                    If Dg_Geofences.Columns(count).HeaderText = "Delete" Then
                        Dg_Geofences.Columns(count).HeaderText = ""
                        Dg_Geofences.Columns(count).AllowDelete = False
                        Exit While
                    End If
                    count = count + 1
                End While
            End If
            count = 0
            While count < Dg_Geofences.Columns.Count
                If Dg_Geofences.Columns(count).HeaderText = "Delete" Or Dg_Geofences.Columns(count).HeaderText = "Edit" Then
                    Dg_Geofences.Columns(count).HeaderText = ""
                End If
                count = count + 1
            End While
        Else
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub
    Private Sub PopulateDatagrid()
        Dim dvGeofenceList As New DataView
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        eTimeTrackLiteLibrary.Manage.GeofenceManagement.GetGeofenceList(dvGeofenceList, objError)
        If (objError.Message <> "") Then
            Lbl_InvalidError.Text = objError.Message
            Exit Sub
        Else
            dvGeofenceList.Table.Columns("GEOFENCEID").ColumnName = "GeofenceId"
            dvGeofenceList.Table.Columns("GEOFENCENAME").ColumnName = "GeofenceName"
            dvGeofenceList.Table.Columns("DESCRIPTION").ColumnName = "Description"
            dvGeofenceList.Table.Columns("LOCATIONS").ColumnName = "Locations"
            Dg_Geofences.DataSource = dvGeofenceList
            Dg_Geofences.DataBind()
        End If
    End Sub
    Public Sub InsertRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        Dim objAuditLog As New eTimeTrackLiteLibrary.Data.Master.AuditLogs
        objAuditLog.AuditLogType = "AdminAuditLogs"
        objAuditLog.UserName = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
        GenerateAuditLog(objAuditLog)
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim objGeofence As New eTimeTrackLiteLibrary.Data.Master.Geofence
        objGeofence.GeofenceId = Hdn_GeofenceId.Value
        objGeofence.GeofenceName = Trim(txt_GeofenceName.Text)
        objGeofence.Description = Trim(txt_Description.Text)
        Dim location As String = ""
        For x As Integer = 1 To 5
            Dim locations As String = ""
            Dim txtLocationLatitude As TextBox = DirectCast(Flyout_Geofence.FindControl("txt_Location" & x & "Latitude"), TextBox)
            Dim txtLocationLongitude As TextBox = DirectCast(Flyout_Geofence.FindControl("txt_Location" & x & "Longitude"), TextBox)
            Dim txtLocationRadius As TextBox = DirectCast(Flyout_Geofence.FindControl("txt_Location" & x & "Radius"), TextBox)
            If Not String.IsNullOrEmpty(txtLocationLatitude.Text) Then
                locations = txtLocationLatitude.Text & ","
            Else
                locations = "0,"
            End If
            If Not String.IsNullOrEmpty(txtLocationLongitude.Text) Then
                locations = locations & txtLocationLongitude.Text & ","
            Else
                locations = locations & "0,"
            End If
            If Not String.IsNullOrEmpty(txtLocationRadius.Text) Then
                locations = locations & txtLocationRadius.Text & ","
            Else
                locations = locations & "0,"
            End If
            location = location & locations.TrimEnd(","c) & ":"
        Next
        objGeofence.Locations = location.TrimEnd(":"c)
        If objGeofence.GeofenceId = 0 Then
            objAuditLog.OperationType = "Add Geofence " & objGeofence.GeofenceName
            eTimeTrackLiteLibrary.Manage.GeofenceManagement.AddGeofence(objGeofence, objError)
            If objError.Message <> "" Then
                objAuditLog.Description = "Failure."
                ''Record will not get inserted incase of error
                e.Record("Error") = objError.Message
            Else
                objAuditLog.Description = "Success."
                ''Record gets inserted
                e.Record("Error") = "Geofence Added Successfully. "
            End If
        Else
            objAuditLog.OperationType = "Update Geofence " & objGeofence.GeofenceName
            eTimeTrackLiteLibrary.Manage.GeofenceManagement.UpdateGeofence(objGeofence, objError)
            If objError.Message <> "" Then
                objAuditLog.Description = "Failure."
                ''Record will not get inserted incase of error
                e.Record("Error") = objError.Message
            Else
                objAuditLog.Description = "Success."
                ''Record gets inserted
                e.Record("Error") = "Geofence Updated Successfully. "

            End If
        End If
        eTimeTrackLiteLibrary.Manage.AuditLogManagement.AddAuditLogDetails(objAuditLog)
    End Sub
    Public Sub DeleteRecord(ByVal sender As Object, ByVal e As Obout.Grid.GridRecordEventArgs)
        If Not (CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("DeleteGeofences")) Then
            e.Record("Error") = "You do not have permission to delete geofences. "
            Exit Sub
        End If
        Dim objAuditLog As New eTimeTrackLiteLibrary.Data.Master.AuditLogs
        objAuditLog.AuditLogType = "AdminAuditLogs"
        Dim objError As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
        Dim GeofenceId As Integer = Hdn_GeofenceId.Value
        eTimeTrackLiteLibrary.Manage.GeofenceManagement.DeleteGeofence(GeofenceId, objError)
        If objError.Message <> "" Then
            objAuditLog.UserName = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
            objAuditLog.OperationType = "Delete Geofence " & Hdn_GeofenceName.Value
            objAuditLog.Description = "Failure."
            GenerateAuditLog(objAuditLog)
            eTimeTrackLiteLibrary.Manage.AuditLogManagement.AddAuditLogDetails(objAuditLog)
            e.Record("Error") = objError.Message
            Exit Sub
        Else
            objAuditLog.UserName = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
            objAuditLog.OperationType = "Delete Geofence " & Hdn_GeofenceName.Value
            objAuditLog.Description = "Success."
            GenerateAuditLog(objAuditLog)
            eTimeTrackLiteLibrary.Manage.AuditLogManagement.AddAuditLogDetails(objAuditLog)
            e.Record("Error") = "Geofence Deleted Successfully. "
        End If
    End Sub
    Private Sub GenerateAuditLog(ByRef objAuditLog As eTimeTrackLiteLibrary.Data.Master.AuditLogs)
        Dim ipaddress As String
        ipaddress = eTimeTrackLiteLibrary.Utilities.CommonFunctions.GetIpAddress()
        objAuditLog.IPAddress = ipaddress
        objAuditLog.LogDateTime = DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
        objAuditLog.URLDetail = Request.Url.AbsoluteUri.ToString()
    End Sub
    Public Sub RebindGrid(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PopulateDatagrid()
    End Sub
End Class
