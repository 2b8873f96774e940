<%@ Page Language="C#" AutoEventWireup="false" Inherits="WorkerPage, 013_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Device Monitor</title>
    <link rel="stylesheet" href="styles/Site.css" />
    <script type="text/javascript">
        // The list reloads itself every txt_Interval seconds.
        window.onload = function () {
            var seconds = parseInt(document.getElementById('txt_Interval').value, 10);
            if (seconds > 0) { setTimeout(function () { window.location.reload(); }, seconds * 1000); }
        };
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <table class="form">
            <tr>
                <td>Registered Employees</td>
                <td><asp:Label ID="lblRegEmployees" runat="server" /></td>
                <td>Active Employees</td>
                <td><asp:Label ID="lblActiveEmployees" runat="server" /></td>
                <td>Present Employees</td>
                <td><asp:Label ID="lblPrEmployees" runat="server" /></td>
                <td>Active Devices</td>
                <td><asp:Label ID="lblActDevices" runat="server" /></td>
                <td>Inactive Devices</td>
                <td><asp:Label ID="lblInActDevices" runat="server" /></td>
            </tr>
        </table>
        <table class="form">
            <tr>
                <td>Location</td>
                <td><asp:DropDownList ID="drp_Location" runat="server" /></td>
                <td>Status</td>
                <td>
                    <asp:DropDownList ID="drp_Status" runat="server">
                        <asp:ListItem Text="All" Value="All" />
                        <asp:ListItem Text="Online" Value="Online" />
                        <asp:ListItem Text="Offline" Value="Offline" />
                    </asp:DropDownList>
                </td>
                <td>Refresh every (seconds)</td>
                <td><asp:TextBox ID="txt_Interval" runat="server" Text="30" Width="40" /></td>
                <td><asp:Button ID="btnUpdate" runat="server" Text="Update" /></td>
            </tr>
        </table>
        <asp:HiddenField ID="hidSourceID" runat="server" />
        <obout:Grid ID="grid_Devices" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid">
            <Columns>
                <obout:Column DataField="DeviceId" Visible="false" />
                <obout:Column DataField="DeviceSName" HeaderText="Short Name" Width="120" />
                <obout:Column DataField="DeviceFName" HeaderText="Device Name" Width="200" />
                <obout:Column DataField="SerialNumber" HeaderText="Serial Number" Width="150" />
                <obout:Column DataField="DeviceLocation" HeaderText="Location" Width="120" />
                <obout:Column DataField="LastPing" HeaderText="Last Ping" TemplateId="LastPing_Template" Width="150" />
                <obout:Column DataField="DeviceStatus" HeaderText="Status" TemplateId="DeviceStatus_Template" Width="80" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="LastPing_Template" runat="server"><Template><%# Eval("LastPing", "{0:yyyy-MM-dd HH:mm:ss}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="DeviceStatus_Template" runat="server"><Template><span class="<%# Eval("DeviceStatus") %>"><%# Eval("DeviceStatus") %></span></Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
    </form>
</body>
</html>
