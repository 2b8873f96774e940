<%@ Page Language="C#" AutoEventWireup="false" Inherits="DepartmentEntries.Manage_EmployeesShifts, 017_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Employee Shifts</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript" src="../scripts/Common.js"></script>
    <script type="text/javascript">
        // Edit fills the flyout; Save posts the shift type and shift as the grid's record (ShiftType,
        // ShiftId) and raises its InsertCommand, which updates the assignment.
        function EditEmployeeShift(link) {
            var d = link.dataset;
            SetValues({ hdn_EmployeeShiftId: d.id, hdn_EmployeeId: d.employeeid, txt_EmployeeName: d.name });
            document.querySelector('#rbtn_ShiftOrShiftCalender input[value="' + d.shifttype + '"]').checked = true;
            FillShifts('drp_Shift', d.shifttype);
            SetValues({ drp_Shift: d.shiftid });
            SetDate('drp_FromDateYear', 'drp_FromDatemonth', 'drp_FromDateday', d.from); SetDate('drp_ToDateYear', 'drp_ToDatemonth', 'drp_ToDateday', d.to);
            Flyout1.Open();
            return false;
        }
        function SaveEmployeeShift() {
            SetValues({ ShiftType: CheckedValue('rbtn_ShiftOrShiftCalender'), ShiftId: document.getElementById('drp_Shift').value });
            __doPostBack('Dg_EmployeeShifts', 'Insert');
        }
        function DeleteEmployeeShift(id, grid, row) {
            if (confirm('Delete this shift of the employee?')) {
                SetValues({ hdn_EmployeeShiftId: id });
                __doPostBack(grid, 'Delete:' + row);
            }
            return false;
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <h3>Employee Shifts</h3>
        <obout:Grid ID="Dg_EmployeeShifts" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid" OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="EmployeeShiftId" Visible="false" />
                <obout:Column DataField="EmployeeId" Visible="false" />
                <obout:Column DataField="ShiftId" Visible="false" />
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" />
                <obout:Column DataField="ShiftType" HeaderText="Shift Type" />
                <obout:Column DataField="ShiftSName" HeaderText="Shift" />
                <obout:Column DataField="FromDate" HeaderText="From Date" TemplateId="TP_FromDate" />
                <obout:Column DataField="ToDate" HeaderText="To Date" TemplateId="TP_ToDate" />
                <obout:Column HeaderText="Edit" TemplateId="tplEditActualLeavesBtn" HeaderTemplateId="tplAddBtn" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="TP_FromDate" runat="server"><Template><%# Eval("FromDate", "{0:dd/MM/yyyy}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="TP_ToDate" runat="server"><Template><%# Eval("ToDate", "{0:dd/MM/yyyy}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template><a href="#" onclick="return LoadMainPageWithQueryString('DepartmentEntries/AssignEmployeeShift.aspx');">Assign Shift</a></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplEditActualLeavesBtn" runat="server"><Template>
                    <a href="#" onclick="return EditEmployeeShift(this);" data-id="<%# Eval("EmployeeShiftId") %>" data-employeeid="<%# Eval("EmployeeId") %>" data-name="<%# Eval("EmployeeName") %>"
                        data-shifttype="<%# Eval("ShiftType") %>" data-shiftid="<%# Eval("ShiftId") %>" data-from="<%# Eval("FromDate", "{0:yyyy-MM-dd}") %>" data-to="<%# Eval("ToDate", "{0:yyyy-MM-dd}") %>">Edit</a>
                    <a href="#" onclick="return DeleteEmployeeShift('<%# Eval("EmployeeShiftId") %>', '<%# Container.Grid.UniqueID %>', <%# Container.RowIndex %>);">Delete</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <table class="form">
                <tr><td>Employee</td><td><asp:TextBox ID="txt_EmployeeName" runat="server" ReadOnly="true" /></td></tr>
                <tr><td>Shift Type</td><td><asp:RadioButtonList ID="rbtn_ShiftOrShiftCalender" runat="server" RepeatDirection="Horizontal" onclick="FillShifts('drp_Shift', CheckedValue('rbtn_ShiftOrShiftCalender'));">
                    <asp:ListItem Value="Shift" Selected="True">Shift</asp:ListItem><asp:ListItem Value="ShiftCalendar">Shift Calendar</asp:ListItem>
                </asp:RadioButtonList></td></tr>
                <tr><td>Shift</td><td><select id="drp_Shift"></select></td></tr>
                <tr><td>From Date</td><td><select id="drp_FromDateday" runat="server"></select><select id="drp_FromDatemonth" runat="server"></select><select id="drp_FromDateYear" runat="server"></select></td></tr>
                <tr><td>To Date</td><td><select id="drp_ToDateday" runat="server"></select><select id="drp_ToDatemonth" runat="server"></select><select id="drp_ToDateYear" runat="server"></select></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2"><input type="button" value="Save" onclick="SaveEmployeeShift();" /> <input type="button" value="Cancel" onclick="Flyout1.Close();" /></td></tr>
            </table>
            <input type="hidden" id="ShiftType" name="Dg_EmployeeShifts$ShiftType" />
            <input type="hidden" id="ShiftId" name="Dg_EmployeeShifts$ShiftId" />
            <asp:HiddenField ID="hdn_EmployeeShiftId" runat="server" />
            <asp:HiddenField ID="hdn_EmployeeId" runat="server" />
        </obout:Flyout>
        <asp:HiddenField ID="hdn_ShifttsIds" runat="server" />
        <asp:HiddenField ID="hdn_Shiftts" runat="server" />
        <asp:HiddenField ID="hdn_ShifttCalendarIds" runat="server" />
        <asp:HiddenField ID="hdn_ShifttCalendar" runat="server" />
    </form>
</body>
</html>
