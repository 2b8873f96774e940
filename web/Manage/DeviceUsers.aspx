<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_DeviceUsers, 010_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Device Users</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Users on the device</h3>
        <table><tr>
            <td id="Td1" runat="server">
                <obout:EasyMenu ID="EasyMenu1" runat="server">
                    <obout:MenuItem ID="menuItem1" runat="server" OnClientClick="wnd_ChangePrivilege.Open();">Change Privilege</obout:MenuItem>
                    <obout:MenuSeparator ID="menuSeparator1" runat="server" />
                    <obout:MenuItem ID="menuItem4" runat="server" OnClientClick="wnd_DeleteMessageWindow.Open();">Delete Users From Device</obout:MenuItem>
                    <obout:MenuSeparator ID="menuSeparator2" runat="server" />
                </obout:EasyMenu>
            </td>
            <td><asp:Button ID="btnExportToCsv" runat="server" Text="Export to CSV" /></td>
        </tr></table>
        <obout:Grid ID="Dg_Employees" runat="server">
            <Columns>
                <obout:Column DataField="EmployeeId" Visible="false" />
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" />
                <obout:Column DataField="EmployeeCodeInDevice" HeaderText="Device Code" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" />
                <obout:Column DataField="CompanySName" HeaderText="Company" />
                <obout:Column DataField="DepartmentSName" HeaderText="Department" />
                <obout:Column DataField="C7" HeaderText="Privilege" />
            </Columns>
        </obout:Grid>

        <obout:Window ID="wnd_ChangePrivilege" runat="server" Title="Change the privilege of the selected users" Width="350">
            <select id="drp_Privilage" runat="server">
                <option value="0">Normal User</option>
                <option value="2">Registrator</option>
                <option value="6">Admin</option>
                <option value="10">User Defined</option>
                <option value="14">Super Admin</option>
            </select>
            <asp:Button ID="btn_Save" runat="server" Text="Save" />
            <input type="hidden" id="Hdn_Satus" runat="server" />
            <asp:HiddenField ID="Hdn_LoginUserIds" runat="server" />
            <asp:Label ID="lbl_Error" runat="server" CssClass="error" />
        </obout:Window>

        <obout:Window ID="wnd_DeleteMessageWindow" runat="server" Title="Delete the selected users from the device?" Width="350">
            <asp:Button ID="btn_DelYes" runat="server" Text="Yes" />
            <input type="button" id="Btn_DeleteNo" runat="server" value="No" onclick="wnd_DeleteMessageWindow.Close();" />
            <asp:Label ID="lbl_DelError" runat="server" CssClass="error" />
        </obout:Window>
    </form>
</body>
</html>
