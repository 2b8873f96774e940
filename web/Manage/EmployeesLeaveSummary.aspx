<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_EmployeesLeaveSummary, 010_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Leave Summary</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Leave Summary</h3>
        <table class="form">
            <tr>
                <td><asp:RadioButtonList ID="rbtn_Leaves" runat="server" AutoPostBack="true" RepeatDirection="Horizontal">
                    <asp:ListItem Value="Taken" Selected="True">Leaves Taken</asp:ListItem>
                    <asp:ListItem Value="Balance">Current Balance</asp:ListItem>
                    <asp:ListItem Value="StartOfYear">Balance at the Start of the Year</asp:ListItem>
                </asp:RadioButtonList></td>
                <td>Year <asp:DropDownList ID="drp_year" runat="server" AutoPostBack="true" /></td>
                <td><asp:Button ID="btn_Export" runat="server" Text="Export" /></td>
            </tr>
        </table>
        <%-- A column for each leave type (its short name) follows the employee's. --%>
        <obout:Grid ID="Dg_LeaveSummary" runat="server" AllowRecordSelection="false">
            <Columns>
                <obout:Column DataField="EmployeeId" Visible="false" />
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" Width="100" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" Width="200" />
                <obout:Column DataField="DepartmentSName" HeaderText="Department" Width="120" />
            </Columns>
        </obout:Grid>
    </form>
</body>
</html>
