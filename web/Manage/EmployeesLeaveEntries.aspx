<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_EmployeesLeaveEntries, 009_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Leave Entries</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <style type="text/css">
        .approval-1:before { content: 'Approved '; }
        .approval0:before { content: 'Not Approved'; }
    </style>
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Leave Entries</h3>
        <asp:HiddenField ID="hidSourceID" runat="server" />
        <table class="form">
            <tr>
                <td>Status <asp:DropDownList ID="drp_ApprovedStatus" runat="server">
                    <asp:ListItem Value="All">All</asp:ListItem><asp:ListItem Value="Approved">Approved</asp:ListItem><asp:ListItem Value="NotApproved">Not Approved</asp:ListItem>
                </asp:DropDownList></td>
                <td><asp:Button ID="btnUpdate" runat="server" Text="Go" /></td>
            </tr>
        </table>
        <obout:EasyMenu ID="EasyMenu1" runat="server">
            <obout:MenuItem ID="menuItem1" runat="server" OnClientClick="Wnd_UpdateWhcichEmpDetails.Open();">Approve / Disapprove Selected</obout:MenuItem>
            <obout:MenuSeparator ID="menuSeparator1" runat="server" />
        </obout:EasyMenu>
        <obout:Grid ID="Dg_EmployeeLeaveEntries" runat="server" OnRebind="RebindGrid" OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="LeaveEntryId" Visible="false" />
                <obout:Column DataField="EmployeeId" Visible="false" />
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" Width="100" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" Width="150" />
                <obout:Column DataField="LeaveTypeId" Visible="false" />
                <obout:Column DataField="LeaveTypeSName" HeaderText="Leave Type" Width="80" />
                <obout:Column DataField="FromDate" HeaderText="From Date" TemplateId="TP_FromDateFormat" Width="90" />
                <obout:Column DataField="ToDate" HeaderText="To Date" TemplateId="TP_ToDateFormat" Width="90" />
                <obout:Column DataField="LeaveStatus" HeaderText="Leave Days" Width="80" />
                <obout:Column DataField="LeaveDuration" HeaderText="Duration" Width="60" />
                <obout:Column DataField="Remarks" HeaderText="Remarks" Width="150" />
                <obout:Column DataField="IsApproved" Visible="false" />
                <obout:Column DataField="ApprovedBy" Visible="false" />
                <obout:Column DataField="CreatedDate" Visible="false" />
                <obout:Column DataField="LastModifiedDate" Visible="false" />
                <obout:Column HeaderText="Approval" TemplateId="tplApprovalStatus" Width="130" />
                <obout:Column HeaderText="Edit" TemplateId="tplEditeLeaveEntriesBtn" HeaderTemplateId="tplAddBtn" />
                <obout:Column HeaderText="Delete" AllowDelete="true" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="TP_FromDateFormat" runat="server"><Template><%# Eval("FromDate", "{0:dd/MM/yyyy}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="TP_ToDateFormat" runat="server"><Template><%# Eval("ToDate", "{0:dd/MM/yyyy}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplApprovalStatus" runat="server"><Template><span class="approval<%# Eval("IsApproved") %>"><%# Eval("ApprovedBy") %></span></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplEditeLeaveEntriesBtn" runat="server"><Template>
                    <a href="#" id="leave_<%# Container.RowIndex %>" onclick="return EditLeave(this);" data-id="<%# Eval("LeaveEntryId") %>" data-employee="<%# Eval("EmployeeId") %>"
                        data-name="<%# Eval("EmployeeName") %>" data-type="<%# Eval("LeaveTypeId") %>" data-from="<%# Eval("FromDate", "{0:yyyy-M-d}") %>" data-to="<%# Eval("ToDate", "{0:yyyy-M-d}") %>"
                        data-status="<%# Eval("LeaveStatus") %>" data-remarks="<%# Eval("Remarks") %>" data-approved="<%# Eval("IsApproved") %>" data-by="<%# Eval("ApprovedBy") %>"
                        data-created="<%# Eval("CreatedDate") %>" data-modified="<%# Eval("LastModifiedDate") %>">Edit</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template><a href="AssignEmployeesLeaveEntries.aspx">Add New</a></Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>

        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <table class="form">
                <tr><td>Employee Name</td><td><asp:TextBox ID="txt_EmployeeName" runat="server" ReadOnly="true" /></td></tr>
                <tr><td>Leave Type</td><td><select id="drp_LeaveType" runat="server"></select></td></tr>
                <tr><td>Leave Days</td><td><asp:RadioButtonList ID="rbtn_LeaveDays" runat="server" RepeatDirection="Horizontal">
                    <asp:ListItem Selected="True">Full Day</asp:ListItem><asp:ListItem>3/4 Day</asp:ListItem><asp:ListItem>1/2 Day</asp:ListItem><asp:ListItem>Quarter Day</asp:ListItem>
                </asp:RadioButtonList></td></tr>
                <tr><td>From Date</td><td><select id="drp_FromDateday" runat="server"></select> <select id="drp_FromDatemonth" runat="server"></select> <select id="drp_FromDateYear" runat="server"></select></td></tr>
                <tr><td>To Date</td><td><select id="drp_ToDateday" runat="server"></select> <select id="drp_ToDatemonth" runat="server"></select> <select id="drp_ToDateYear" runat="server"></select></td></tr>
                <tr><td>Remarks</td><td><asp:TextBox ID="txt_Remarks" runat="server" MaxLength="255" /></td></tr>
                <tr><td></td><td><asp:CheckBox ID="chk_IsApproved" runat="server" Text="Approved" /></td></tr>
                <tr><td>Approved By</td><td><asp:TextBox ID="txt_ApprovedBy" runat="server" MaxLength="50" /></td></tr>
                <tr><td>Created</td><td><asp:TextBox ID="txt_CreatedDate" runat="server" ReadOnly="true" /></td></tr>
                <tr><td>Modified</td><td><asp:TextBox ID="txt_ModifiedDate" runat="server" ReadOnly="true" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2">
                    <input type="button" value="Save" onclick="SaveLeave();" />
                    <input type="button" value="Cancel" onclick="Flyout1.Close();" />
                </td></tr>
            </table>
            <asp:HiddenField ID="hdn_EmployeeLeaveEntryId" runat="server" Value="0" />
            <asp:HiddenField ID="hdn_EmployeeId" runat="server" Value="0" />
            <asp:HiddenField ID="hdn_LoginEmpName" runat="server" />
            <input type="hidden" id="rec_LeaveStatus" name="Dg_EmployeeLeaveEntries$LeaveStatus" />
        </obout:Flyout>

        <obout:Window ID="Wnd_UpdateWhcichEmpDetails" runat="server" Title="Approve / Disapprove the selected entries" Width="400">
            <table class="form">
                <tr><td></td><td><asp:CheckBox ID="chk_IsApproved_Bulk" runat="server" Text="Approved" /></td></tr>
                <tr><td>Approved By</td><td><asp:TextBox ID="txt_ApprovedBy_Bulk" runat="server" /></td></tr>
                <tr><td>Remarks</td><td><asp:TextBox ID="txt_Remarks_Bulk" runat="server" TextMode="MultiLine" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="lbl_UpdateEmpDetailsError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2"><asp:Button ID="btn_UpdateSave1" runat="server" Text="Save" OnClientClick="return CopyBulkFields();" /></td></tr>
            </table>
            <asp:HiddenField ID="hdn_BulkActionValue" runat="server" />
            <asp:HiddenField ID="hdn_Remarks" runat="server" />
            <asp:HiddenField ID="hdn_ApprovedBy" runat="server" />
        </obout:Window>

        <script type="text/javascript">
            function Field(id) { return document.getElementById(id); }
            function SetDate(prefix, date) {
                var parts = date.split('-');
                Field('drp_' + prefix + 'DateYear').value = parts[0]; Field('drp_' + prefix + 'Datemonth').value = ('0' + parts[1]).slice(-2); Field('drp_' + prefix + 'Dateday').value = ('0' + parts[2]).slice(-2);
            }
            var LeaveDays = { 'FullDay': 'Full Day', '3/4Day': '3/4 Day', 'HalfDay': '1/2 Day', 'QuarterDay': 'Quarter Day' };
            // The row's Edit link fills the flyout's form; Save raises the grid's Insert with the leave days as the record's LeaveStatus.
            function EditLeave(link) {
                var get = function (name) { return link.getAttribute('data-' + name); };
                Field('hdn_EmployeeLeaveEntryId').value = get('id');
                Field('hdn_EmployeeId').value = get('employee');
                Field('txt_EmployeeName').value = get('name');
                Field('drp_LeaveType').value = get('type');
                var days = document.getElementsByName('rbtn_LeaveDays');
                for (var i = 0; i < days.length; i++) { days[i].checked = days[i].value == LeaveDays[get('status')]; }
                SetDate('From', get('from'));
                SetDate('To', get('to'));
                Field('txt_Remarks').value = get('remarks');
                Field('chk_IsApproved').checked = get('approved') == '-1';
                Field('txt_ApprovedBy').value = get('by') != '' ? get('by') : Field('hdn_LoginEmpName').value;
                Field('txt_CreatedDate').value = get('created');
                Field('txt_ModifiedDate').value = get('modified');
                Flyout1.Open();
                return false;
            }
            // The date lists are shown disabled; they are sent with the form as they stand.
            function SaveLeave() {
                var ids = ['drp_FromDateYear', 'drp_FromDatemonth', 'drp_FromDateday', 'drp_ToDateYear', 'drp_ToDatemonth', 'drp_ToDateday'];
                for (var i = 0; i < ids.length; i++) { Field(ids[i]).disabled = false; }
                var days = document.getElementsByName('rbtn_LeaveDays');
                for (var d = 0; d < days.length; d++) { if (days[d].checked) { Field('rec_LeaveStatus').value = days[d].value; } }
                __doPostBack('Dg_EmployeeLeaveEntries', 'Insert');
            }
            function CopyBulkFields() {
                Field('hdn_Remarks').value = Field('txt_Remarks_Bulk').value;
                Field('hdn_ApprovedBy').value = Field('txt_ApprovedBy_Bulk').value;
                return true;
            }
            // The grid's Delete link names the row; the page deletes the entry the hidden field names.
            var grid_doPostBack = __doPostBack;
            __doPostBack = function (target, argument) {
                var row = /^Delete:(\d+)$/.exec(argument);
                if (target == 'Dg_EmployeeLeaveEntries' && row) {
                    Field('hdn_EmployeeLeaveEntryId').value = Field('leave_' + row[1]).getAttribute('data-id');
                }
                grid_doPostBack(target, argument);
            };
        </script>
    </form>
</body>
</html>
