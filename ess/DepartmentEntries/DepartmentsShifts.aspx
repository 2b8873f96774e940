<%@ Page Language="C#" AutoEventWireup="false" Inherits="DepartmentEntries.Manage_DepartmentsShifts, 017_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Department Shifts</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript" src="../scripts/Common.js"></script>
    <script type="text/javascript">
        // Add (Hdn_CompanyDepartmentShiftId 0) or Edit fills the flyout; Save posts the shift type and
        // shift as the grid's record (ShiftType, ShiftId) and raises its InsertCommand.
        function EditDepartmentShift(link) {
            var d = link ? link.dataset : { id: '0', shifttype: 'Shift' };
            SetValues({ Hdn_CompanyDepartmentShiftId: d.id, drp_company: d.companyid, drp_Department: d.departmentid });
            document.querySelector('#rbtnlst_ShiftType input[value="' + d.shifttype + '"]').checked = true;
            FillShifts('drp_Shift', d.shifttype);
            SetValues({ drp_Shift: d.shiftid });
            if (d.from) { SetDate('drp_FromYYYYDate', 'drp_FromMMDate', 'drp_FromddDate', d.from); SetDate('drp_ToYYYYDate', 'drp_ToMMDate', 'drp_ToddDate', d.to); }
            Flyout1.Open();
            return false;
        }
        function SaveDepartmentShift() {
            SetValues({ ShiftType: CheckedValue('rbtnlst_ShiftType'), ShiftId: document.getElementById('drp_Shift').value });
            __doPostBack('Dg_DepartmentShift', 'Insert');
        }
        function DeleteDepartmentShift(id, grid, row) {
            if (confirm('Delete this department shift?')) {
                SetValues({ Hdn_CompanyDepartmentShiftId: id });
                __doPostBack(grid, 'Delete:' + row);
            }
            return false;
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <h3>Department Shifts</h3>
        <obout:Grid ID="Dg_DepartmentShift" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid" OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="CompanyDepartmentShiftId" Visible="false" />
                <obout:Column DataField="CompanyId" Visible="false" />
                <obout:Column DataField="DepartmentId" Visible="false" />
                <obout:Column DataField="ShiftId" Visible="false" />
                <obout:Column DataField="CompanySName" HeaderText="Company" />
                <obout:Column DataField="DepartmentSName" HeaderText="Department" />
                <obout:Column DataField="ShiftType" HeaderText="Shift Type" />
                <obout:Column DataField="ShiftSName" HeaderText="Shift" />
                <obout:Column DataField="FromDate" HeaderText="From Date" TemplateId="TP_FromDate" />
                <obout:Column DataField="ToDate" HeaderText="To Date" TemplateId="TP_ToDate" />
                <obout:Column HeaderText="Edit" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="TP_FromDate" runat="server"><Template><%# Eval("FromDate", "{0:dd/MM/yyyy}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="TP_ToDate" runat="server"><Template><%# Eval("ToDate", "{0:dd/MM/yyyy}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template><a href="#" onclick="return EditDepartmentShift(null);">Add New</a></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplEditBtn" runat="server"><Template>
                    <a href="#" onclick="return EditDepartmentShift(this);" data-id="<%# Eval("CompanyDepartmentShiftId") %>" data-companyid="<%# Eval("CompanyId") %>"
                        data-departmentid="<%# Eval("DepartmentId") %>" data-shifttype="<%# Eval("ShiftType") %>" data-shiftid="<%# Eval("ShiftId") %>"
                        data-from="<%# Eval("FromDate", "{0:yyyy-MM-dd}") %>" data-to="<%# Eval("ToDate", "{0:yyyy-MM-dd}") %>">Edit</a>
                    <a href="#" onclick="return DeleteDepartmentShift('<%# Eval("CompanyDepartmentShiftId") %>', '<%# Container.Grid.UniqueID %>', <%# Container.RowIndex %>);">Delete</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <table class="form">
                <tr><td>Company</td><td><select id="drp_company" runat="server"></select></td></tr>
                <tr><td>Department</td><td><select id="drp_Department" runat="server"></select></td></tr>
                <tr><td>Shift Type</td><td><asp:RadioButtonList ID="rbtnlst_ShiftType" runat="server" RepeatDirection="Horizontal" onclick="FillShifts('drp_Shift', CheckedValue('rbtnlst_ShiftType'));">
                    <asp:ListItem Value="Shift" Selected="True">Shift</asp:ListItem><asp:ListItem Value="ShiftCalendar">Shift Calendar</asp:ListItem>
                </asp:RadioButtonList></td></tr>
                <tr><td>Shift</td><td><select id="drp_Shift"></select></td></tr>
                <tr><td>From Date</td><td><select id="drp_FromddDate" runat="server"></select><select id="drp_FromMMDate" runat="server"></select><select id="drp_FromYYYYDate" runat="server"></select></td></tr>
                <tr><td>To Date</td><td><select id="drp_ToddDate" runat="server"></select><select id="drp_ToMMDate" runat="server"></select><select id="drp_ToYYYYDate" runat="server"></select></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2"><input type="button" value="Save" onclick="SaveDepartmentShift();" /> <input type="button" value="Cancel" onclick="Flyout1.Close();" /></td></tr>
            </table>
            <input type="hidden" id="ShiftType" name="Dg_DepartmentShift$ShiftType" />
            <input type="hidden" id="ShiftId" name="Dg_DepartmentShift$ShiftId" />
            <asp:HiddenField ID="Hdn_CompanyDepartmentShiftId" runat="server" />
        </obout:Flyout>
        <asp:HiddenField ID="hdn_ShifttsIds" runat="server" />
        <asp:HiddenField ID="hdn_Shiftts" runat="server" />
        <asp:HiddenField ID="hdn_ShifttCalendarIds" runat="server" />
        <asp:HiddenField ID="hdn_ShifttCalendar" runat="server" />
    </form>
</body>
</html>
