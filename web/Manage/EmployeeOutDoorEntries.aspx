<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_EmployeeOutDoorEntries, 009_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Out Door Entries</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Out Door Entries</h3>
        <asp:HiddenField ID="hidSourceID" runat="server" />
        <table class="form">
            <tr>
                <td>Status <asp:DropDownList ID="drp_ApprovedStatus" runat="server" AutoPostBack="true">
                    <asp:ListItem Value="All">All</asp:ListItem><asp:ListItem Value="Approved">Approved</asp:ListItem><asp:ListItem Value="NotApproved">Not Approved</asp:ListItem>
                </asp:DropDownList></td>
                <td><asp:Button ID="btnUpdate" runat="server" Text="Go" /></td>
            </tr>
        </table>
        <obout:EasyMenu ID="EasyMenu1" runat="server">
            <obout:MenuItem ID="menuItem1" runat="server" OnClientClick="Wnd_UpdateWhcichEmpDetails.Open();">Approve / Disapprove Selected</obout:MenuItem>
            <obout:MenuSeparator ID="menuSeparator1" runat="server" />
        </obout:EasyMenu>
        <%-- Cells the page reads by position: 14 the approval flag, 15 who approved, 20 the approval it writes. --%>
        <obout:Grid ID="Dg_EmployeeOutDoorEntries" runat="server" OnRebind="RebindGrid" OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="SpecialEntryId" Visible="false" />
                <obout:Column DataField="EmployeeId" Visible="false" />
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" Width="100" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" Width="150" />
                <obout:Column DataField="FromDate" HeaderText="From Date" TemplateId="TP_FromDateFormat" Width="90" />
                <obout:Column DataField="ToDate" HeaderText="To Date" TemplateId="TP_ToDateFormat" Width="90" />
                <obout:Column DataField="BeginTime" HeaderText="From" Width="50" />
                <obout:Column DataField="EndTime" HeaderText="To" Width="50" />
                <obout:Column DataField="BeginTime2" HeaderText="From 2" Width="50" />
                <obout:Column DataField="EndTime2" HeaderText="To 2" Width="50" />
                <obout:Column DataField="Duration" HeaderText="Duration" Width="60" />
                <obout:Column DataField="Remarks" HeaderText="Remarks" Width="150" />
                <obout:Column DataField="CreatedDate" Visible="false" />
                <obout:Column DataField="LastModifiedDate" Visible="false" />
                <obout:Column DataField="IsApproved" Visible="false" />
                <obout:Column DataField="ApprovedBy" Visible="false" />
                <obout:Column DataField="DepartmentSName" HeaderText="Department" Width="90" />
                <obout:Column DataField="SpecialType" Visible="false" />
                <obout:Column HeaderText="Edit" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
                <obout:Column HeaderText="Delete" AllowDelete="true" />
                <obout:Column HeaderText="Approval" Width="130" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="TP_FromDateFormat" runat="server"><Template><%# Eval("FromDate", "{0:dd/MM/yyyy}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="TP_ToDateFormat" runat="server"><Template><%# Eval("ToDate", "{0:dd/MM/yyyy}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplApprovalStatus" runat="server"><Template></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplEditBtn" runat="server"><Template>
                    <a href="#" id="od_<%# Container.RowIndex %>" onclick="return EditOutDoor(this);" data-id="<%# Eval("SpecialEntryId") %>" data-employee="<%# Eval("EmployeeId") %>"
                        data-name="<%# Eval("EmployeeName") %>" data-from="<%# Eval("FromDate", "{0:yyyy-M-d}") %>" data-to="<%# Eval("ToDate", "{0:yyyy-M-d}") %>"
                        data-begin="<%# Eval("BeginTime") %>" data-end="<%# Eval("EndTime") %>" data-begin2="<%# Eval("BeginTime2") %>" data-end2="<%# Eval("EndTime2") %>"
                        data-duration="<%# Eval("Duration") %>" data-remarks="<%# Eval("Remarks") %>" data-approved="<%# Eval("IsApproved") %>" data-by="<%# Eval("ApprovedBy") %>"
                        data-created="<%# Eval("CreatedDate") %>" data-modified="<%# Eval("LastModifiedDate") %>">Edit</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template><a href="AssignEmployeeOutDoor.aspx">Add New</a></Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>

        <obout:Flyout ID="Flyout_UpdateOutDoorEntries" runat="server" style="display:none">
            <table class="form">
                <tr><td>Employee Name</td><td><asp:TextBox ID="txt_EmployeeName" runat="server" ReadOnly="true" /></td></tr>
                <tr><td>From Date</td><td><select id="drp_ddFromDate" runat="server"></select> <select id="drp_mmFromDate" runat="server"></select> <select id="drp_yyyyFromDate" runat="server"></select></td></tr>
                <tr><td>To Date</td><td><select id="drp_ddToDate" runat="server"></select> <select id="drp_mmToDate" runat="server"></select> <select id="drp_yyyyToDate" runat="server"></select></td></tr>
                <tr><td>Time (00:00 for none)</td><td><asp:DropDownList ID="drp_HHBeginTime" runat="server" /> : <asp:DropDownList ID="drp_mmBeginTime" runat="server" /> to
                    <asp:DropDownList ID="drp_HHEndTime" runat="server" /> : <asp:DropDownList ID="drp_mmEndTime" runat="server" /></td></tr>
                <tr><td>Second Time</td><td><asp:DropDownList ID="drp_HHBeginTime2" runat="server" /> : <asp:DropDownList ID="drp_mmBeginTime2" runat="server" /> to
                    <asp:DropDownList ID="drp_HHEndTime2" runat="server" /> : <asp:DropDownList ID="drp_mmEndTime2" runat="server" /></td></tr>
                <tr><td>Duration (mins)</td><td><asp:TextBox ID="txt_Duration" runat="server" /></td></tr>
                <tr><td></td><td><asp:CheckBox ID="chk_IsApproved" runat="server" Text="Approved" /></td></tr>
                <tr><td>Approved By</td><td><asp:TextBox ID="txt_ApprovedBy" runat="server" MaxLength="50" /></td></tr>
                <tr><td>Remarks</td><td><asp:TextBox ID="txt_Remarks" runat="server" MaxLength="255" /></td></tr>
                <tr><td>Created</td><td><asp:TextBox ID="txt_CreatedDate" runat="server" ReadOnly="true" /></td></tr>
                <tr><td>Modified</td><td><asp:TextBox ID="txt_ModifiedDate" runat="server" ReadOnly="true" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2">
                    <input type="button" value="Save" onclick="__doPostBack('Dg_EmployeeOutDoorEntries', 'Insert');" />
                    <input type="button" value="Cancel" onclick="Flyout_UpdateOutDoorEntries.Close();" />
                </td></tr>
            </table>
            <asp:HiddenField ID="hdn_EmployeeOutDoorEntryId" runat="server" Value="0" />
            <asp:HiddenField ID="hdn_EmployeeId" runat="server" Value="0" />
            <asp:HiddenField ID="hdn_LoginEmpName" runat="server" />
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
                Field('drp_yyyy' + prefix + 'Date').value = parts[0]; Field('drp_mm' + prefix + 'Date').value = ('0' + parts[1]).slice(-2); Field('drp_dd' + prefix + 'Date').value = ('0' + parts[2]).slice(-2);
            }
            function SetTime(hour, minute, time) {
                var parts = (time || '00:00').split(':');
                Field(hour).value = parts[0]; Field(minute).value = parts[1];
            }
            // The row's Edit link fills the flyout's form; Save raises the grid's Insert, whose handler reads it.
            function EditOutDoor(link) {
                var get = function (name) { return link.getAttribute('data-' + name); };
                Field('hdn_EmployeeOutDoorEntryId').value = get('id');
                Field('hdn_EmployeeId').value = get('employee');
                Field('txt_EmployeeName').value = get('name');
                SetDate('From', get('from'));
                SetDate('To', get('to'));
                SetTime('drp_HHBeginTime', 'drp_mmBeginTime', get('begin'));
                SetTime('drp_HHEndTime', 'drp_mmEndTime', get('end'));
                SetTime('drp_HHBeginTime2', 'drp_mmBeginTime2', get('begin2'));
                SetTime('drp_HHEndTime2', 'drp_mmEndTime2', get('end2'));
                Field('txt_Duration').value = get('duration');
                Field('txt_Remarks').value = get('remarks');
                Field('chk_IsApproved').checked = get('approved') == '-1';
                Field('txt_ApprovedBy').value = get('by') != '' ? get('by') : Field('hdn_LoginEmpName').value;
                Field('txt_CreatedDate').value = get('created');
                Field('txt_ModifiedDate').value = get('modified');
                Flyout_UpdateOutDoorEntries.Open();
                return false;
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
                if (target == 'Dg_EmployeeOutDoorEntries' && row) {
                    Field('hdn_EmployeeOutDoorEntryId').value = Field('od_' + row[1]).getAttribute('data-id');
                }
                grid_doPostBack(target, argument);
            };
        </script>
    </form>
</body>
</html>
