<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_DeviceCommands, 009_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Device Commands</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <h3>Device Commands</h3>
        <asp:HiddenField ID="Hdn_DeviceCommandId" runat="server" Value="0" />
        <asp:HiddenField ID="hidSourceID" runat="server" />
        <table class="form">
            <tr>
                <td>Device <asp:DropDownList ID="drp_Devices" runat="server" AutoPostBack="true" /></td>
                <td>From <asp:DropDownList ID="Drp_FromDateDD" runat="server" AutoPostBack="true" /> <asp:DropDownList ID="Drp_FromDateMM" runat="server" AutoPostBack="true" /> <asp:DropDownList ID="Drp_FromDateYYYY" runat="server" AutoPostBack="true" /></td>
                <td>To <asp:DropDownList ID="Drp_ToDateDD" runat="server" AutoPostBack="true" /> <asp:DropDownList ID="Drp_ToDateMM" runat="server" AutoPostBack="true" /> <asp:DropDownList ID="Drp_ToDateYYYY" runat="server" AutoPostBack="true" /></td>
                <td><asp:Button ID="btn_SelectedRecord" runat="server" Text="Delete Selected" OnClientClick="return confirm('Delete the selected commands?');" /></td>
            </tr>
        </table>
        <obout:Grid ID="Dg_DeviceCommands" runat="server" OnRebind="RebindGrid" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="DeviceCommandId" Visible="false" />
                <obout:Column DataField="DeviceFName" HeaderText="Device" Width="120" />
                <obout:Column DataField="SerialNumber" HeaderText="Serial Number" Width="120" />
                <obout:Column DataField="Title" HeaderText="Title" Width="200" />
                <obout:Column DataField="Type" HeaderText="Type" Width="120" />
                <obout:Column DataField="CreationDate" HeaderText="Created" Width="130" />
                <obout:Column DataField="Status" HeaderText="Status" Width="80" />
                <obout:Column DataField="ExecutionDate" HeaderText="Executed" TemplateId="ExecutionDate_Template" Width="130" />
                <obout:Column HeaderText="Delete" AllowDelete="true" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="ExecutionDate_Template" runat="server"><Template>
                    <span id="command_<%# Container.RowIndex %>" data-id="<%# Eval("DeviceCommandId") %>"><%# Eval("ExecutionDate", "{0:yyyy-MM-dd HH:mm}") %></span>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <script type="text/javascript">
            // The grid's Delete link names the row; the page deletes the command the hidden field names.
            var grid_doPostBack = __doPostBack;
            __doPostBack = function (target, argument) {
                var row = /^Delete:(\d+)$/.exec(argument);
                if (target == 'Dg_DeviceCommands' && row) {
                    document.getElementById('Hdn_DeviceCommandId').value = document.getElementById('command_' + row[1]).getAttribute('data-id');
                }
                grid_doPostBack(target, argument);
            };
        </script>
    </form>
</body>
</html>
