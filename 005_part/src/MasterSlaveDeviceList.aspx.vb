' Lists master devices in a grid for a user who has the device management permission, and lets
' them delete one. On each request Page_Load checks the referring page, the auth token and the
' login, then checks the permission, and fills the grid only on the first request. RebindGrid and
' DeleteRecord are grid event handlers: the first reloads the rows, and the second deletes the
' device whose id is in a hidden field and reports the outcome through the record.
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Data.Manage
Imports System.Web
Imports System.Web.UI.WebControls.WebControl
Imports System.Web.UI.WebControls
Imports System.Resources
Imports System.Threading
Imports System.Web.UI
Imports System.Data

Partial Class Manage_MasterSlaveDeviceList
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' No one can simply open this page directly; it must be reached from another page of the site.
        ' The previous page url should not be empty.

        If Not Request.FilePath.Contains("Default") Then
            Dim Url As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                ' Keeps only the last path segment of the referrer, so a referrer ending in
                ' "/Manage/Home.aspx" gives "Home.aspx"; with no referrer Url stays empty and the
                ' user is logged out.
                Url = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If Url = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' cookies check
        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then

            ' Sends a script that points the parent window at the default page, instead of
            ' redirecting on the server.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")

        Else
            Call CheckPermission()


            ' Postbacks skip this, so the grid keeps its rows until RebindGrid reloads them.
            If Not Page.IsPostBack Then
                PopulateDataGrid()

                hdn_LoginEmpName.Value = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).Login
            End If

        End If

    End Sub

    Public Sub CheckPermission()
        'check Permission for logged user
        If Not CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("DeviceManagement") Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub

    Public Sub PopulateDataGrid()
        Dim dv As New DataView
        Dim errObj As New ErrorObj
        Dim condition As String
        condition = " MasterId=1 "

        DeviceManagement.GetDeviceDetails(dv, errObj, "DeviceSName", condition)
        If dv.Table IsNot Nothing Then
            ' DataColumnCollection lookups ignore case, so the later uppercase lookups still find
            ' these renamed columns.
            dv.Table.Columns("LASTPING").ColumnName = "LastPing"
            dv.Table.Columns("DEVICEID").ColumnName = "DeviceId"

            ' The grid is bound only when the lookup reported no error message.
            If errObj.Message = "" Then
                dv.Table.Columns("DEVICEID").ColumnName = "DeviceId"
                dv.Table.Columns("DEVICESNAME").ColumnName = "DeviceSName"
                dv.Table.Columns("SERIALNUMBER").ColumnName = "SerialNumber"
                dv.Table.Columns("LASTPING").ColumnName = "LastPing"
                dv.Table.Columns("TIMEOUT").ColumnName = "TimeOut"
                dv.Table.Columns("FACEDEVICETYPE").ColumnName = "FaceDeviceType"
                grid_Devices.DataSource = dv
                grid_Devices.DataBind()
            End If
        End If
    End Sub

    Public Sub RebindGrid(ByVal sender As Object, ByVal e As System.EventArgs)
        PopulateDataGrid()
    End Sub

    Public Sub DeleteRecord(sender As Object, e As Obout.Grid.GridRecordEventArgs)
        Dim err As New ErrorObj
        'call to delete the master device
        DeviceManagement.DeleteMasterDevice(hdn_DeviceId.Value, err)

        If err.Message <> "" Then
            ' The outcome text goes into the record's "Error" field, whether the delete failed or
            ' succeeded.
            e.Record("Error") = err.Message
        Else
            e.Record("Error") = "Master device deleted successfully. "
        End If

    End Sub


End Class
