Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Data.Admin
Imports eTimeTrackLiteLibrary.Data.Common

Partial Class Manage_DeviceOperationLogs
    Inherits System.Web.UI.Page
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not Request.FilePath.Contains("Default") Then
            Dim url As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                url = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If url = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' A missing or mismatched AuthToken in the session or cookie sends the user to logout, as
        ' does an empty referrer above.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            ' A post that carries a non-empty hidSourceID value ends page handling before any
            ' permission check or grid loading.
            If Request.Form(hidSourceID.UniqueID) <> "" Then
                Exit Sub
            End If
            ' Permission, device list, preselection and grid run only on first load; on postbacks
            ' the grid is refreshed by the dropdown handler.
            If Not IsPostBack Then
                CheckPermission()
                LoadDevice()
                ' The Device query value is applied only when it matches a list item, so an
                ' unknown id leaves "All" selected.
                If Request.QueryString("Device") IsNot Nothing AndAlso drp_Devices.Items.FindByValue(Request.QueryString("Device")) IsNot Nothing Then
                    drp_Devices.SelectedValue = Request.QueryString("Device")
                End If
                populatedatagrid()

            End If
        End If

    End Sub
    Public Sub CheckPermission()

        If Not CType(Session("LoginUser"), Admin.User).PermissionNameList.Contains("DeviceManagement") Then
            Response.Redirect("~/UserPermissions.aspx")
        End If

    End Sub
    Public Sub populatedatagrid()

        Dim FilterExpression As String
        Dim DvDeviceOperationLogs As New DataView
        Dim Err As New ErrorObj
        FilterExpression = ""
        ' Value 0 is the "All" entry and gives " DeviceId>0"; otherwise Val converts the value, so
        ' "12" gives " DeviceId=12" and an empty value gives " DeviceId=0".
        If drp_Devices.SelectedValue <> "" AndAlso CDbl(drp_Devices.SelectedValue) = 0 Then
            FilterExpression = " DeviceId>0"
        Else
            FilterExpression = " DeviceId=" & CStr(Val(drp_Devices.SelectedValue))
        End If

        Manage.DeviceManagement.GetDeviceOperationLogs(DvDeviceOperationLogs, FilterExpression, Err)
        ' On a load error the grid is cleared and the encoded message is shown in an alert.
        If Err.Message <> "" Then
            Dg_DeviceOperationLogs.DataSource = Nothing
            Dg_DeviceOperationLogs.DataBind()
            ClientScript.RegisterStartupScript(Me.GetType(), "DeviceOperationLogsError", "alert('" & System.Web.HttpUtility.JavaScriptStringEncode(Err.Message) & "');", True)
            Exit Sub
        End If

        Dg_DeviceOperationLogs.DataSource = DvDeviceOperationLogs

        Dg_DeviceOperationLogs.DataBind()

    End Sub

    Private Sub LoadDevice()
        Dim Err As New ErrorObj, Lst As New ArrayList
        Manage.DeviceManagement.GetDeviceNamesList(Lst, Err)
        ' On error or an empty list the dropdown stays unbound, so populatedatagrid then sees an
        ' empty value and filters on DeviceId=0.
        If Err.Message <> "" Then
            Exit Sub
        End If
        If Lst.Count > 0 Then
            Dim Def As New RecordList
            Def.Id = 0
            Def.Name = "All"
            ' The "All" entry with Id 0 goes first, so it is the default selection.
            Lst.Insert(0, Def)

            drp_Devices.DataSource = Lst
            drp_Devices.DataValueField = "Id"
            drp_Devices.DataTextField = "Name"
            drp_Devices.DataBind()
        End If
    End Sub

    Protected Sub drp_Devices_SelectedIndexChanged(sender As Object, e As EventArgs) Handles drp_Devices.SelectedIndexChanged
        populatedatagrid()
    End Sub

    Protected Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnUpdate.Click
        ' Redirecting with the current device forces a fresh first load, which re-runs the
        ' permission check and reapplies the selection from the query string.
        Response.Redirect("DeviceOperationLogs.aspx?Device=" & drp_Devices.SelectedValue)
    End Sub
End Class
