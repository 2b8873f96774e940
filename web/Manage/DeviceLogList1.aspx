<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_DeviceLogList1, 010_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Device Logs</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <h3>Device Logs</h3>
        <table class="form">
            <tr>
                <td>Device <asp:DropDownList ID="drp_Devices" runat="server" /></td>
                <td>Month <asp:DropDownList ID="ddlMonth" runat="server">
                    <asp:ListItem Value="1">January</asp:ListItem><asp:ListItem Value="2">February</asp:ListItem><asp:ListItem Value="3">March</asp:ListItem>
                    <asp:ListItem Value="4">April</asp:ListItem><asp:ListItem Value="5">May</asp:ListItem><asp:ListItem Value="6">June</asp:ListItem>
                    <asp:ListItem Value="7">July</asp:ListItem><asp:ListItem Value="8">August</asp:ListItem><asp:ListItem Value="9">September</asp:ListItem>
                    <asp:ListItem Value="10">October</asp:ListItem><asp:ListItem Value="11">November</asp:ListItem><asp:ListItem Value="12">December</asp:ListItem>
                </asp:DropDownList></td>
                <td>Year <asp:TextBox ID="txtYear" runat="server" Width="50" /></td>
                <td><asp:Button ID="btnGo" runat="server" Text="Go" /></td>
                <td>Page size <asp:DropDownList ID="ddlPageSize" runat="server" AutoPostBack="true">
                    <asp:ListItem>10</asp:ListItem><asp:ListItem>25</asp:ListItem><asp:ListItem>50</asp:ListItem><asp:ListItem>100</asp:ListItem>
                </asp:DropDownList></td>
            </tr>
        </table>
        <asp:GridView ID="Dg_DeviceLogs" runat="server" AutoGenerateColumns="false" EmptyDataText="No logs.">
            <Columns>
                <asp:BoundField DataField="UserId" HeaderText="User Id" />
                <asp:BoundField DataField="EmployeeName" HeaderText="Employee Name" />
                <asp:BoundField DataField="LogDate" HeaderText="Log Date" DataFormatString="{0:yyyy-MM-dd HH:mm:ss}" />
                <asp:BoundField DataField="Direction" HeaderText="Direction" />
                <asp:BoundField DataField="DeviceFName" HeaderText="Device" />
            </Columns>
        </asp:GridView>
        <table id="tblbottom" runat="server"><tr><td>
            <asp:Repeater ID="repPaging" runat="server">
                <ItemTemplate>
                    <asp:LinkButton ID="lnkPage" runat="server" Text='<%# Eval("Text") %>' CommandArgument='<%# Eval("Value") %>' Enabled='<%# Eval("Enabled") %>' OnClick="PageNumber_Changing" />
                </ItemTemplate>
            </asp:Repeater>
        </td></tr></table>
    </form>
</body>
</html>
