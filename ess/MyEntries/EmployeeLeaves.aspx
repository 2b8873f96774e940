<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_EmployeeLeaves, 002_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Leave Balance</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <h3>Leave Balance</h3>
        <table class="form">
            <tr><td>Employee</td><td><asp:Label ID="lbl_EmpName" runat="server" /></td>
                <td>Year</td><td><asp:DropDownList ID="drp_Year" runat="server" AutoPostBack="true" /></td></tr>
        </table>
        <obout:Grid ID="Dg_EmployeeLeaves" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid" OnInsertCommand="InsertRecord">
            <Columns>
                <obout:Column DataField="LeaveTypeId" Visible="false" />
                <obout:Column DataField="LeaveTypeSName" HeaderText="Leave Type" />
                <obout:Column DataField="LeaveTypeFName" HeaderText="Name" />
                <obout:Column DataField="Year" HeaderText="Year" />
                <obout:Column DataField="ActualLeaves" HeaderText="Allowed" />
                <obout:Column DataField="LeaveTaken" HeaderText="Taken" />
                <obout:Column DataField="LeaveBalance" HeaderText="Balance" />
            </Columns>
        </obout:Grid>
    </form>
</body>
</html>
