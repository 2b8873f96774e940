<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_EmployeesShifts, 005_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Employee Shifts</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Employee Shifts</h3>
        <obout:Grid ID="Dg_EmployeeShifts" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid"
                OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="EmployeeShiftId" Visible="false" />
                <obout:Column DataField="EmployeeId" Visible="false" />
                <obout:Column DataField="EmployeeCode" HeaderText="Code" />
                <obout:Column DataField="EmployeeName" HeaderText="Name" Width="150" />
                <obout:Column DataField="ShiftType" HeaderText="Type" />
                <obout:Column DataField="ShiftId" Visible="false" />
                <obout:Column DataField="ShiftSName" HeaderText="Shift" />
                <obout:Column DataField="FromDate" HeaderText="From" TemplateId="TP_FromDateFormat" />
                <obout:Column DataField="ToDate" HeaderText="To" TemplateId="TP_ToDateFormat" />
                <obout:Column HeaderText="Edit" TemplateId="tplEditActualLeavesBtn" HeaderTemplateId="tplAddBtn" />
                <obout:Column HeaderText="Delete" AllowDelete="true" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="TP_FromDateFormat" runat="server">
                    <Template><%# Eval("FromDate", "{0:dd/MM/yyyy}") %></Template>
                </obout:GridTemplate>
                <obout:GridTemplate ID="TP_ToDateFormat" runat="server">
                    <Template><%# Eval("ToDate", "{0:dd/MM/yyyy}") %></Template>
                </obout:GridTemplate>
                <obout:GridTemplate ID="tplEditActualLeavesBtn" runat="server"><Template>
                    <a href="#" onclick="return EditEmployeeShift(this);" data-id="<%# Eval("EmployeeShiftId") %>" data-employee="<%# Eval("EmployeeId") %>"
                        data-shift="<%# Eval("ShiftId") %>" data-from="<%# Eval("FromDate", "{0:yyyy-MM-dd}") %>" data-to="<%# Eval("ToDate", "{0:yyyy-MM-dd}") %>">Edit</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template>
                    <a href="AssignEmployeeShift.aspx">Add New</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <table class="form">
                <tr><td>Employee</td><td><asp:TextBox ID="txt_EmployeeName" runat="server" ReadOnly="true" /></td></tr>
                <tr><td>From</td><td>
                    <select id="drp_FromDateday" runat="server"></select>
                    <select id="drp_FromDatemonth" runat="server"></select>
                    <select id="drp_FromDateYear" runat="server"></select>
                </td></tr>
                <tr><td>To</td><td>
                    <select id="drp_ToDateday" runat="server"></select>
                    <select id="drp_ToDatemonth" runat="server"></select>
                    <select id="drp_ToDateYear" runat="server"></select>
                </td></tr>
                <tr><td></td><td>
                    <asp:RadioButtonList ID="rbtn_ShiftOrShiftCalender" runat="server" RepeatDirection="Horizontal" onclick="FillShifts();">
                        <asp:ListItem Value="Shift" Selected="True">Shift</asp:ListItem>
                        <asp:ListItem Value="ShiftCalendar">Shift Calendar</asp:ListItem>
                    </asp:RadioButtonList>
                </td></tr>
                <tr><td>Shift</td><td><select id="drp_Shift" runat="server"></select></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2">
                    <input type="button" value="Save" onclick="SaveEmployeeShift();" />
                    <input type="button" value="Cancel" onclick="Flyout1.Close();" />
                </td></tr>
            </table>
            <asp:HiddenField ID="hdn_EmployeeShiftId" runat="server" Value="0" />
            <asp:HiddenField ID="hdn_EmployeeId" runat="server" Value="0" />
            <%-- The lists of shifts and shift calendars (ids and names) the Shift list is filled from. --%>
            <asp:HiddenField ID="hdn_ShifttsIds" runat="server" />
            <asp:HiddenField ID="hdn_Shiftts" runat="server" />
            <asp:HiddenField ID="hdn_ShifttCalendarIds" runat="server" />
            <asp:HiddenField ID="hdn_ShifttCalendar" runat="server" />
            <%-- The grid's record of the period: the type and the shift chosen. --%>
            <input type="hidden" id="rec_ShiftType" name="Dg_EmployeeShifts$ShiftType" />
            <input type="hidden" id="rec_ShiftId" name="Dg_EmployeeShifts$ShiftId" />
        </obout:Flyout>
        <script type="text/javascript">
            function ShiftType() { return document.querySelector('input[name="rbtn_ShiftOrShiftCalender"]:checked').value; }
            // Fills the Shift list with the shifts or the shift calendars, as the type says.
            function FillShifts() {
                var calendar = ShiftType() == 'ShiftCalendar';
                var ids = document.getElementById(calendar ? 'hdn_ShifttCalendarIds' : 'hdn_ShifttsIds').value.split(',');
                var names = document.getElementById(calendar ? 'hdn_ShifttCalendar' : 'hdn_Shiftts').value.split(',');
                var list = document.getElementById('drp_Shift');
                list.options.length = 0;
                for (var i = 0; i < ids.length; i++) { if (ids[i] != '') { list.options.add(new Option(names[i], ids[i])); } }
            }
            function SetDate(prefix, date) {
                var parts = date.split('-');
                document.getElementById(prefix + 'Year').value = parts[0];
                document.getElementById(prefix + 'month').value = parts[1];
                document.getElementById(prefix + 'day').value = parts[2];
            }
            // Fills the form with the period of an Edit link's row (type and employee from its cells).
            function EditEmployeeShift(link) {
                var d = link.dataset, cells = link.closest('tr').cells;
                document.getElementById('hdn_EmployeeShiftId').value = d.id;
                document.getElementById('hdn_EmployeeId').value = d.employee;
                document.getElementById('txt_EmployeeName').value = cells[0].textContent.trim() + ' ' + cells[1].textContent.trim();
                var radios = document.getElementsByName('rbtn_ShiftOrShiftCalender');
                for (var i = 0; i < radios.length; i++) { radios[i].checked = radios[i].value == cells[2].textContent.trim(); }
                FillShifts();
                document.getElementById('drp_Shift').value = d.shift;
                SetDate('drp_FromDate', d.from);
                SetDate('drp_ToDate', d.to);
                Flyout1.Open();
                return false;
            }
            // The type and shift go in the grid's record (the list itself, filled here, is not posted).
            function SaveEmployeeShift() {
                document.getElementById('rec_ShiftType').value = ShiftType();
                document.getElementById('rec_ShiftId').value = document.getElementById('drp_Shift').value;
                document.getElementById('drp_Shift').disabled = true;
                __doPostBack('Dg_EmployeeShifts', 'Insert');
            }
            // A row's Delete link deletes the period hdn_EmployeeShiftId names: the row's.
            document.addEventListener('click', function (e) {
                var link = e.target.closest('a[href*="Delete:"]');
                if (link) { document.getElementById('hdn_EmployeeShiftId').value = link.closest('tr').querySelector('[data-id]').getAttribute('data-id'); }
            }, true);
        </script>
    </form>
</body>
</html>
