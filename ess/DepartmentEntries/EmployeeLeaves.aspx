<%@ Page Language="C#" AutoEventWireup="false" Inherits="DepartmentEntries.Manage_EmployeeLeaves, 017_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Employee Leave Balance</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <h3>Employee Leave Balance</h3>
        <table id="tblEmp" runat="server" class="form">
            <tr><td>Employee</td><td><asp:DropDownList ID="ddlEmployee" runat="server" AutoPostBack="true" /><asp:DropDownList ID="ddl_EmployeeCode" runat="server" style="display:none" /></td>
                <td><asp:Label ID="lbl_EmpName" runat="server" /></td>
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
        <asp:HiddenField ID="hdn_EmployeeCode" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeName" runat="server" />
    </form>
</body>
</html>
