<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_AuditLogs, 006_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Audit Logs</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <h3>Audit Logs</h3>
        <table class="form">
            <tr>
                <td>Month</td>
                <td>
                    <asp:DropDownList ID="ddlMonth" runat="server" AutoPostBack="true">
                        <asp:ListItem Value="1">January</asp:ListItem>
                        <asp:ListItem Value="2">February</asp:ListItem>
                        <asp:ListItem Value="3">March</asp:ListItem>
                        <asp:ListItem Value="4">April</asp:ListItem>
                        <asp:ListItem Value="5">May</asp:ListItem>
                        <asp:ListItem Value="6">June</asp:ListItem>
                        <asp:ListItem Value="7">July</asp:ListItem>
                        <asp:ListItem Value="8">August</asp:ListItem>
                        <asp:ListItem Value="9">September</asp:ListItem>
                        <asp:ListItem Value="10">October</asp:ListItem>
                        <asp:ListItem Value="11">November</asp:ListItem>
                        <asp:ListItem Value="12">December</asp:ListItem>
                    </asp:DropDownList>
                </td>
                <td>Year</td>
                <td><asp:TextBox ID="txtYear" runat="server" AutoPostBack="true" MaxLength="4" Width="50" /></td>
                <td>From Day</td>
                <td><asp:DropDownList ID="ddlFromDate" runat="server" /></td>
                <td>To Day</td>
                <td><asp:DropDownList ID="ddlToDate" runat="server" /></td>
                <td>Page Size</td>
                <td><asp:TextBox ID="txtPageSize" runat="server" Text="20" Width="40" /></td>
                <td><asp:Button ID="btnGo" runat="server" Text="Go" /></td>
            </tr>
        </table>
        <asp:Label ID="lblError" runat="server" CssClass="error" />
        <obout:Grid ID="DG_AuditRecords" runat="server" AllowRecordSelection="false" PageSize="20">
            <Columns>
                <obout:Column DataField="Id" HeaderText="Id" Width="60" />
                <obout:Column DataField="LogDateTime" HeaderText="Date Time" Width="150" />
                <obout:Column DataField="UserName" HeaderText="User Name" Width="120" />
                <obout:Column DataField="IPAddress" HeaderText="IP Address" Width="110" />
                <obout:Column DataField="OperationType" HeaderText="Operation" Width="200" />
                <obout:Column DataField="Description" HeaderText="Description" Width="200" />
                <obout:Column DataField="AuditLogType" HeaderText="Log" Width="120" />
            </Columns>
        </obout:Grid>
    </form>
</body>
</html>
