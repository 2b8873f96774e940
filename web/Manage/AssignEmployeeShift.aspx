<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_AssignEmployeeShift, 005_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Assign Employee Shift</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Assign Employee Shift</h3>
        <table class="form">
            <tr><td>From</td><td><select id="drp_Fromday" runat="server"></select> <select id="drp_Frommonth" runat="server"></select> <select id="drp_FromYear" runat="server"></select></td></tr>
            <tr><td>To</td><td><select id="drp_Today" runat="server"></select> <select id="drp_Tomonth" runat="server"></select> <select id="drp_ToYear" runat="server"></select></td></tr>
            <tr><td></td><td>
                <asp:RadioButtonList ID="rbtn_ShiftOrShiftCalendar" runat="server" RepeatDirection="Horizontal" AutoPostBack="true">
                    <asp:ListItem Value="Shift" Selected="True">Shift</asp:ListItem>
                    <asp:ListItem Value="ShiftCalendar">Shift Calendar</asp:ListItem>
                </asp:RadioButtonList>
            </td></tr>
            <tr><td>Shift</td><td><select id="drp_Shift" runat="server"></select></td></tr>
            <tr><td colspan="2"><asp:Button ID="btn_AssignShift" runat="server" Text="Assign" />
                <asp:Label ID="lbl_Message" runat="server" CssClass="error" /></td></tr>
        </table>
        <asp:HiddenField ID="hdn_ShifttsIds" runat="server" />
        <asp:HiddenField ID="hdn_Shiftts" runat="server" />
        <asp:HiddenField ID="hdn_ShifttCalendarIds" runat="server" />
        <asp:HiddenField ID="hdn_ShifttCalendar" runat="server" />
        <asp:HiddenField ID="hdn_ShiftId" runat="server" />
        <asp:HiddenField ID="hdn_ShiftType" runat="server" />
        <obout:Grid ID="Dg_Employees" runat="server">
            <Columns>
                <obout:Column DataField="EmployeeId" Visible="false" />
                <obout:Column HeaderText="" TemplateId="CheckTemplate" HeaderTemplateId="CheckAllTemplate" Width="30" />
                <obout:Column DataField="EmployeeCode" HeaderText="Code" />
                <obout:Column DataField="EmployeeName" HeaderText="Name" Width="180" />
                <obout:Column DataField="CompanySName" HeaderText="Company" />
                <obout:Column DataField="DepartmentSName" HeaderText="Department" />
                <obout:Column DataField="Designation" HeaderText="Designation" />
            </Columns>
            <Templates>
                <%-- The row's own selection box is the grid's; these select all rows or none. --%>
                <obout:GridTemplate ID="CheckTemplate" runat="server"><Template></Template></obout:GridTemplate>
                <obout:GridTemplate ID="CheckAllTemplate" runat="server"><Template>
                    <input type="checkbox" title="All" onclick="var boxes = document.getElementsByName('Dg_Employees$sel'); for (var i = 0; i < boxes.length; i++) { boxes[i].checked = this.checked; }" />
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
    </form>
</body>
</html>
