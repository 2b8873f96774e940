<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_DeviceOperationLogs, 009_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Device Operation Logs</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <h3>Device Operation Logs</h3>
        <asp:HiddenField ID="hidSourceID" runat="server" />
        <table class="form">
            <tr>
                <td>Device <asp:DropDownList ID="drp_Devices" runat="server" AutoPostBack="true" /></td>
                <td><asp:Button ID="btnUpdate" runat="server" Text="Go" /></td>
            </tr>
        </table>
        <obout:Grid ID="Dg_DeviceOperationLogs" runat="server" AllowRecordSelection="false">
            <Columns>
                <obout:Column DataField="DeviceOperationLogId" Visible="false" />
                <obout:Column DataField="DeviceFName" HeaderText="Device" Width="150" />
                <obout:Column DataField="SerialNumber" HeaderText="Serial Number" Width="150" />
                <obout:Column DataField="LogType" HeaderText="Operation" Width="100" />
                <obout:Column DataField="LogDateTime" HeaderText="Date Time" Width="150" />
            </Columns>
        </obout:Grid>
    </form>
</body>
</html>
