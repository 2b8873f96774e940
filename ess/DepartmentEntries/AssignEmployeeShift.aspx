<%@ Page Language="C#" AutoEventWireup="false" Inherits="DepartmentEntries.Manage_AssignEmployeeShift, 017_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Assign Employee Shift</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript" src="../scripts/Common.js"></script>
    <script type="text/javascript">
        // The shift chosen goes to the server in hdn_ShiftType and hdn_ShiftId.
        function ChooseShift() {
            SetValues({ hdn_ShiftType: CheckedValue('rbtn_ShiftOrShiftCalendar'), hdn_ShiftId: document.getElementById('drp_Shift').value });
        }
        window.onload = function () { FillShifts('drp_Shift', CheckedValue('rbtn_ShiftOrShiftCalendar')); ChooseShift(); };
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <h3>Assign Employee Shift</h3>
        <table class="form">
            <tr><td>From Date</td><td><select id="drp_Fromday" runat="server"></select><select id="drp_Frommonth" runat="server"></select><select id="drp_FromYear" runat="server"></select></td>
                <td>To Date</td><td><select id="drp_Today" runat="server"></select><select id="drp_Tomonth" runat="server"></select><select id="drp_ToYear" runat="server"></select></td></tr>
            <tr><td>Shift Type</td><td><asp:RadioButtonList ID="rbtn_ShiftOrShiftCalendar" runat="server" RepeatDirection="Horizontal" onclick="FillShifts('drp_Shift', CheckedValue('rbtn_ShiftOrShiftCalendar')); ChooseShift();">
                    <asp:ListItem Value="Shift" Selected="True">Shift</asp:ListItem><asp:ListItem Value="ShiftCalendar">Shift Calendar</asp:ListItem>
                </asp:RadioButtonList></td>
                <td>Shift</td><td><select id="drp_Shift" onchange="ChooseShift();"></select></td></tr>
        </table>
        <obout:Grid ID="Dg_Employees" runat="server">
            <Columns>
                <obout:Column DataField="EmployeeId" Visible="false" />
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" />
                <obout:Column DataField="DepartmentSName" HeaderText="Department" />
                <obout:Column DataField="Designation" HeaderText="Designation" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="CheckTemplate" runat="server"><Template></Template></obout:GridTemplate>
                <obout:GridTemplate ID="CheckAllTemplate" runat="server"><Template></Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <asp:Label ID="lbl_Message" runat="server" CssClass="error" />
        <asp:Button ID="btn_AssignShift" runat="server" Text="Assign Shift" OnClientClick="ChooseShift();" />
        <asp:HiddenField ID="hdn_ShifttsIds" runat="server" />
        <asp:HiddenField ID="hdn_Shiftts" runat="server" />
        <asp:HiddenField ID="hdn_ShifttCalendarIds" runat="server" />
        <asp:HiddenField ID="hdn_ShifttCalendar" runat="server" />
        <asp:HiddenField ID="hdn_ShiftId" runat="server" />
        <asp:HiddenField ID="hdn_ShiftType" runat="server" />
    </form>
</body>
</html>
