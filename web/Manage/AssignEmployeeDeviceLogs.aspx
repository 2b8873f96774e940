<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_AssignEmployeeDeviceLogs, 009_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Assign Manual Punches</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript">
        // The header's box checks or clears every row's selection.
        function CheckAll(box) {
            var rows = document.getElementsByName('Dg_Employees$sel');
            for (var i = 0; i < rows.length; i++) { rows[i].checked = box.checked; }
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Assign Manual Punches</h3>
        <table class="form">
            <tr><td>Date</td><td><select id="drp_Day" runat="server"></select> <select id="drp_Month" runat="server"></select> <select id="drp_Year" runat="server"></select></td></tr>
            <tr><td>Time</td><td><asp:DropDownList ID="drp_Hour" runat="server" /> : <asp:DropDownList ID="drp_Minuts" runat="server" /></td></tr>
            <tr><td>Direction</td><td><select id="drp_Direcion" runat="server"><option value="in">in</option><option value="out">out</option></select></td></tr>
            <tr><td>Device</td><td><asp:DropDownList ID="drp_DeviceName" runat="server" /></td></tr>
            <tr><td>Work Code</td><td><asp:DropDownList ID="drp_WorkCode" runat="server" /></td></tr>
            <tr><td>Status</td><td><asp:TextBox ID="txtStatus" runat="server" MaxLength="50" /></td></tr>
            <tr><td></td><td><asp:CheckBox ID="chk_IsApproved" runat="server" Text="Approved" /></td></tr>
            <tr><td>Approved By</td><td><asp:TextBox ID="txtApprovedBy" runat="server" MaxLength="50" /></td></tr>
            <tr><td colspan="2"><asp:Label ID="lbl_Message" runat="server" CssClass="error" /></td></tr>
            <tr><td colspan="2"><asp:Button ID="btn_AssignManualEntries" runat="server" Text="Add Manual Punch" /></td></tr>
        </table>
        <asp:HiddenField ID="hdn_LoginEmpName" runat="server" />
        <obout:Grid ID="Dg_Employees" runat="server">
            <Columns>
                <obout:Column DataField="EmployeeId" Visible="false" />
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" Width="100" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" Width="180" />
                <obout:Column DataField="EmployeeCodeInDevice" HeaderText="Code In Device" Width="100" />
                <obout:Column DataField="CompanySName" HeaderText="Company" Width="100" />
                <obout:Column DataField="DepartmentSName" HeaderText="Department" Width="100" />
                <obout:Column DataField="Designation" HeaderText="Designation" Width="100" />
                <obout:Column DataField="Status" HeaderText="Status" Width="80" />
                <obout:Column HeaderText="" TemplateId="CheckTemplate" HeaderTemplateId="CheckAllTemplate" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="CheckTemplate" runat="server"><Template></Template></obout:GridTemplate>
                <obout:GridTemplate ID="CheckAllTemplate" runat="server"><Template><input type="checkbox" title="Select all" onclick="CheckAll(this);" /></Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
    </form>
</body>
</html>
