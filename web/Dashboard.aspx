<%@ Page Language="C#" AutoEventWireup="false" Inherits="Dashboard, 013_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Dashboard</title>
    <link rel="stylesheet" href="styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <table class="form">
            <tr>
                <td>Registered Employees</td>
                <td><asp:Label ID="lblRegEmployees" runat="server" /></td>
                <td>Present Employees</td>
                <td><asp:Label ID="lblPrEmployees" runat="server" /></td>
                <td>Active Devices</td>
                <td><asp:Label ID="lblActDevices" runat="server" /></td>
            </tr>
        </table>
        <table class="form">
            <tr>
                <td>Device</td>
                <td><asp:DropDownList ID="ddlDevice" runat="server"><asp:ListItem Value="0">--Select--</asp:ListItem></asp:DropDownList></td>
                <td>Date</td>
                <td>
                    <asp:TextBox ID="txtFromDate" runat="server" Width="90" />
                    <obout:Calendar ID="fromDateCal" runat="server" TextBoxId="txtFromDate" />
                </td>
                <td><asp:Button ID="btnGo" runat="server" Text="Go" /></td>
                <td><asp:Label ID="lblError" runat="server" CssClass="error" /></td>
            </tr>
        </table>
        <obout:Grid ID="DG_DeviceLogRecords" runat="server" AllowRecordSelection="false">
            <Columns>
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" Width="120" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" Width="200" />
                <obout:Column DataField="EmployeeCodeInDevice" HeaderText="Code In Device" Width="120" />
                <obout:Column DataField="Punches" HeaderText="Punches" Width="300" />
            </Columns>
        </obout:Grid>
        <p><asp:Button ID="btnLogin" runat="server" Text="Login" /></p>
    </form>
</body>
</html>
