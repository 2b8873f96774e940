<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_DepartmentsShifts, 009_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Department Shifts</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Department Shifts</h3>
        <obout:Grid ID="Dg_DepartmentShift" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid"
                OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="CompanyDepartmentShiftId" Visible="false" />
                <obout:Column DataField="CompanyId" Visible="false" />
                <obout:Column DataField="DepartmentId" Visible="false" />
                <obout:Column DataField="ShiftId" Visible="false" />
                <obout:Column DataField="CompanySName" HeaderText="Company" Width="120" />
                <obout:Column DataField="DepartmentSName" HeaderText="Department" Width="120" />
                <obout:Column DataField="ShiftType" HeaderText="Shift Type" Width="100" />
                <obout:Column DataField="ShiftSName" HeaderText="Shift" Width="100" />
                <obout:Column DataField="FromDate" HeaderText="From Date" TemplateId="TP_FromDateFormat" Width="100" />
                <obout:Column DataField="ToDate" HeaderText="To Date" TemplateId="TP_ToDateFormat" Width="100" />
                <obout:Column HeaderText="Edit" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
                <obout:Column HeaderText="Delete" AllowDelete="true" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="TP_FromDateFormat" runat="server"><Template><%# Eval("FromDate", "{0:dd/MM/yyyy}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="TP_ToDateFormat" runat="server"><Template><%# Eval("ToDate", "{0:dd/MM/yyyy}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplEditBtn" runat="server"><Template>
                    <a href="#" id="deptshift_<%# Container.RowIndex %>" data-id="<%# Eval("CompanyDepartmentShiftId") %>" data-company="<%# Eval("CompanyId") %>"
                        data-department="<%# Eval("DepartmentId") %>" data-type="<%# Eval("ShiftType") %>" data-shift="<%# Eval("ShiftId") %>"
                        data-from="<%# Eval("FromDate", "{0:yyyy-MM-dd}") %>" data-to="<%# Eval("ToDate", "{0:yyyy-MM-dd}") %>" onclick="return OpenDepartmentShift(this);">Edit</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template>
                    <a href="#" onclick="return OpenDepartmentShift(null);">Add New</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <table class="form">
                <tr><td>Company</td><td><select id="drp_company" runat="server"></select></td></tr>
                <tr><td>Department</td><td><select id="drp_Department" runat="server"></select></td></tr>
                <tr><td>Shift Type</td><td><asp:RadioButtonList ID="rbtnlst_ShiftType" runat="server" RepeatDirection="Horizontal" onclick="LoadShifts('');">
                    <asp:ListItem Value="Shift" Selected="True">Shift</asp:ListItem><asp:ListItem Value="ShiftCalendar">Shift Calendar</asp:ListItem></asp:RadioButtonList></td></tr>
                <%-- The shift list is filled from the hidden lists of the chosen type; it is posted as the record's ShiftId. --%>
                <tr><td>Shift</td><td><select id="drp_Shift" name="Dg_DepartmentShift$ShiftId"></select></td></tr>
                <tr><td>From Date</td><td><select id="drp_FromddDate" runat="server"></select> <select id="drp_FromMMDate" runat="server"></select> <select id="drp_FromYYYYDate" runat="server"></select></td></tr>
                <tr><td>To Date</td><td><select id="drp_ToddDate" runat="server"></select> <select id="drp_ToMMDate" runat="server"></select> <select id="drp_ToYYYYDate" runat="server"></select></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2">
                    <input type="button" value="Save" onclick="SaveDepartmentShift();" />
                    <input type="button" value="Cancel" onclick="Flyout1.Close();" />
                </td></tr>
            </table>
            <input type="hidden" id="rec_ShiftType" name="Dg_DepartmentShift$ShiftType" />
        </obout:Flyout>
        <asp:HiddenField ID="Hdn_CompanyDepartmentShiftId" runat="server" Value="0" />
        <asp:HiddenField ID="hdn_ShifttsIds" runat="server" />
        <asp:HiddenField ID="hdn_Shiftts" runat="server" />
        <asp:HiddenField ID="hdn_ShifttCalendarIds" runat="server" />
        <asp:HiddenField ID="hdn_ShifttCalendar" runat="server" />
        <script type="text/javascript">
            function Field(id) { return document.getElementById(id); }
            function ShiftType() {
                var types = document.getElementsByName('rbtnlst_ShiftType');
                for (var i = 0; i < types.length; i++) { if (types[i].checked) { return types[i].value; } }
                return 'Shift';
            }
            // The shifts, or the shift calendars, as the hidden lists give them ("1,2," and "WO,GS,").
            function LoadShifts(selected) {
                var calendar = ShiftType() == 'ShiftCalendar';
                var ids = Field(calendar ? 'hdn_ShifttCalendarIds' : 'hdn_ShifttsIds').value.split(',');
                var names = Field(calendar ? 'hdn_ShifttCalendar' : 'hdn_Shiftts').value.split(',');
                var list = Field('drp_Shift');
                list.options.length = 0;
                for (var i = 0; i < ids.length - 1; i++) { list.options.add(new Option(names[i], ids[i], false, ids[i] == selected)); }
            }
            function SetDate(prefix, date) {
                var parts = date.split('-');
                Field('drp_' + prefix + 'YYYYDate').value = parts[0]; Field('drp_' + prefix + 'MMDate').value = parts[1]; Field('drp_' + prefix + 'ddDate').value = parts[2];
            }
            // The form adds an assignment (Hdn_CompanyDepartmentShiftId 0) or edits the one the row's Edit
            // link names; Save raises the grid's Insert with the shift type and shift as the record's fields.
            function OpenDepartmentShift(link) {
                var get = function (name) { return link == null ? '' : link.getAttribute('data-' + name); };
                Field('Hdn_CompanyDepartmentShiftId').value = link == null ? '0' : get('id');
                if (link != null) {
                    Field('drp_company').value = get('company');
                    Field('drp_Department').value = get('department');
                    var types = document.getElementsByName('rbtnlst_ShiftType');
                    for (var i = 0; i < types.length; i++) { types[i].checked = types[i].value == get('type'); }
                    SetDate('From', get('from'));
                    SetDate('To', get('to'));
                }
                LoadShifts(get('shift'));
                Flyout1.Open();
                return false;
            }
            function SaveDepartmentShift() {
                Field('rec_ShiftType').value = ShiftType();
                __doPostBack('Dg_DepartmentShift', 'Insert');
            }
            // The grid's Delete link names the row; the page deletes the assignment the hidden field names.
            var grid_doPostBack = __doPostBack;
            __doPostBack = function (target, argument) {
                var row = /^Delete:(\d+)$/.exec(argument);
                if (target == 'Dg_DepartmentShift' && row) {
                    Field('Hdn_CompanyDepartmentShiftId').value = Field('deptshift_' + row[1]).getAttribute('data-id');
                }
                grid_doPostBack(target, argument);
            };
        </script>
    </form>
</body>
</html>
