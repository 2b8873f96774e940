<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_Geofences, 009_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Geofences</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Geofences</h3>
        <obout:Grid ID="Dg_Geofences" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid"
                OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="GeofenceId" Visible="false" />
                <obout:Column DataField="GeofenceName" HeaderText="Geofence Name" Width="180" />
                <obout:Column DataField="Description" HeaderText="Description" Width="200" />
                <obout:Column DataField="Locations" HeaderText="Locations (latitude,longitude,radius)" Width="350" />
                <obout:Column HeaderText="Edit" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
                <obout:Column HeaderText="Delete" AllowDelete="true" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="tplEditBtn" runat="server"><Template>
                    <a href="#" id="geofence_<%# Container.RowIndex %>" data-id="<%# Eval("GeofenceId") %>" data-name="<%# Eval("GeofenceName") %>"
                        data-description="<%# Eval("Description") %>" data-locations="<%# Eval("Locations") %>" onclick="return OpenGeofence(this);">Edit</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template>
                    <a href="#" onclick="return OpenGeofence(null);">Add New</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <obout:Flyout ID="Flyout_Geofence" runat="server" style="display:none">
            <table class="form">
                <tr><td>Geofence Name</td><td colspan="3"><asp:TextBox ID="txt_GeofenceName" runat="server" MaxLength="100" /></td></tr>
                <tr><td>Description</td><td colspan="3"><asp:TextBox ID="txt_Description" runat="server" MaxLength="255" /></td></tr>
                <tr><td></td><td>Latitude</td><td>Longitude</td><td>Radius (m)</td></tr>
                <tr><td>Location 1</td><td><asp:TextBox ID="txt_Location1Latitude" runat="server" /></td><td><asp:TextBox ID="txt_Location1Longitude" runat="server" /></td><td><asp:TextBox ID="txt_Location1Radius" runat="server" /></td></tr>
                <tr><td>Location 2</td><td><asp:TextBox ID="txt_Location2Latitude" runat="server" /></td><td><asp:TextBox ID="txt_Location2Longitude" runat="server" /></td><td><asp:TextBox ID="txt_Location2Radius" runat="server" /></td></tr>
                <tr><td>Location 3</td><td><asp:TextBox ID="txt_Location3Latitude" runat="server" /></td><td><asp:TextBox ID="txt_Location3Longitude" runat="server" /></td><td><asp:TextBox ID="txt_Location3Radius" runat="server" /></td></tr>
                <tr><td>Location 4</td><td><asp:TextBox ID="txt_Location4Latitude" runat="server" /></td><td><asp:TextBox ID="txt_Location4Longitude" runat="server" /></td><td><asp:TextBox ID="txt_Location4Radius" runat="server" /></td></tr>
                <tr><td>Location 5</td><td><asp:TextBox ID="txt_Location5Latitude" runat="server" /></td><td><asp:TextBox ID="txt_Location5Longitude" runat="server" /></td><td><asp:TextBox ID="txt_Location5Radius" runat="server" /></td></tr>
                <tr><td colspan="4"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="4">
                    <input type="button" value="Save" onclick="__doPostBack('Dg_Geofences', 'Insert');" />
                    <input type="button" value="Cancel" onclick="Flyout_Geofence.Close();" />
                </td></tr>
            </table>
        </obout:Flyout>
        <asp:HiddenField ID="Hdn_GeofenceId" runat="server" Value="0" />
        <asp:HiddenField ID="Hdn_GeofenceName" runat="server" />
        <script type="text/javascript">
            function Field(id) { return document.getElementById(id); }
            // The form adds a geofence (Hdn_GeofenceId 0) or edits the one the row's Edit link names, its
            // locations ("lat,lon,radius" joined by ":") spread over the five rows; Save raises the grid's Insert.
            function OpenGeofence(link) {
                var get = function (name) { return link == null ? '' : link.getAttribute('data-' + name); };
                Field('Hdn_GeofenceId').value = link == null ? '0' : get('id');
                Field('txt_GeofenceName').value = get('name');
                Field('txt_Description').value = get('description');
                var locations = get('locations').split(':');
                for (var n = 1; n <= 5; n++) {
                    var parts = (locations[n - 1] || '').split(',');
                    Field('txt_Location' + n + 'Latitude').value = parts[0] || '';
                    Field('txt_Location' + n + 'Longitude').value = parts[1] || '';
                    Field('txt_Location' + n + 'Radius').value = parts[2] || '';
                }
                Flyout_Geofence.Open();
                return false;
            }
            // The grid's Delete link names the row; the page deletes the geofence the hidden fields name.
            var grid_doPostBack = __doPostBack;
            __doPostBack = function (target, argument) {
                var row = /^Delete:(\d+)$/.exec(argument);
                if (target == 'Dg_Geofences' && row) {
                    var geofence = Field('geofence_' + row[1]);
                    Field('Hdn_GeofenceId').value = geofence.getAttribute('data-id');
                    Field('Hdn_GeofenceName').value = geofence.getAttribute('data-name');
                }
                grid_doPostBack(target, argument);
            };
        </script>
    </form>
</body>
</html>
