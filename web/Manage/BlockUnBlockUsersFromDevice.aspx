<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_BlockUnBlockUsersFromDevice, 009_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Block / Unblock Users</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript">
        // The header's box checks or clears every row's selection.
        function CheckAll(box, grid) {
            var rows = document.getElementsByName(grid + '$sel');
            for (var i = 0; i < rows.length; i++) { rows[i].checked = box.checked; }
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Block / Unblock Users On The Devices</h3>
        <table class="form">
            <tr>
                <td id="Td1" runat="server">Status <asp:DropDownList ID="drp_FilterStatus" runat="server" AutoPostBack="true" /></td>
                <td><asp:Button ID="btn_BlockUnblock" runat="server" Text="Block" /></td>
            </tr>
        </table>
        <obout:Grid ID="Dg_Employees" runat="server">
            <Columns>
                <obout:Column DataField="EmployeeId" Visible="false" />
                <obout:Column DataField="EmployeeCodeInDevice" HeaderText="Code In Device" Width="100" />
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" Width="100" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" Width="180" />
                <obout:Column DataField="Designation" HeaderText="Designation" Width="120" />
                <obout:Column DataField="Status" HeaderText="Status" Width="80" />
                <obout:Column DataField="FPCount" HeaderText="Fingerprints" Width="80" />
                <obout:Column DataField="DevicePassword" HeaderText="Password" TemplateId="DevicePassword_Template" />
                <obout:Column HeaderText="" TemplateId="CheckTemplate" HeaderTemplateId="CheckAllTemplate" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="DevicePassword_Template" runat="server"><Template><%# Eval("DevicePassword") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="CheckTemplate" runat="server"><Template></Template></obout:GridTemplate>
                <obout:GridTemplate ID="CheckAllTemplate" runat="server"><Template><input type="checkbox" title="Select all" onclick="CheckAll(this, 'Dg_Employees');" /></Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
    </form>
</body>
</html>
