<%@ Page Language="C#" AutoEventWireup="false" Inherits="DepartmentEntries.Manage_EmployeeOutDoorEntries, 017_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Out Door Entries</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript" src="../scripts/Common.js"></script>
    <script type="text/javascript">
        // Add (hdn_EmployeeId "0": an entry of the head himself) or Edit fills the flyout; Save raises
        // the grid's InsertCommand.
        function EditOD(link) {
            var d = link ? link.dataset : { id: '0', employeeid: '0', from: '', to: '', begin: '09:00', end: '18:00', approved: '0', name: document.getElementById('hdn_LoginEmpName').value };
            SetValues({ hdn_EmployeeOutDoorEntryId: d.id, hdn_EmployeeId: d.employeeid, hdn_EmployeeCode: d.code, hdn_FromDate: d.from, hdn_ToDate: d.to,
                hdn_BeginTime: d.begin, hdn_EndTime: d.end, hdn_CreateDate: d.created, hdn_LastApprovedStatus: d.approved, txt_EmployeeName: d.name,
                txt_Remarks: d.remarks || '', txt_Duration: d.duration || '0', drp_HHBeginTime: ('0' + d.begin.split(':')[0]).slice(-2), drp_mmBeginTime: ('0' + d.begin.split(':')[1]).slice(-2),
                drp_HHEndTime: ('0' + d.end.split(':')[0]).slice(-2), drp_mmEndTime: ('0' + d.end.split(':')[1]).slice(-2) });
            if (d.from) { SetDate('drp_yyyyFromDate', 'drp_mmFromDate', 'drp_ddFromDate', d.from); SetDate('drp_yyyyToDate', 'drp_mmToDate', 'drp_ddToDate', d.to); }
            document.getElementById('chk_IsApproved').checked = d.approved != '0';
            Flyout1.Open();
            return false;
        }
        function DeleteOD(link, grid, row) {
            if (confirm('Delete this out door entry?')) {
                var d = link.dataset;
                SetValues({ hdn_EmployeeOutDoorEntryId: d.id, hdn_EmployeeCode: d.code, hdn_FromDate: d.from, hdn_ToDate: d.to, hdn_BeginTime: d.begin, hdn_EndTime: d.end });
                __doPostBack(grid, 'Delete:' + row);
            }
            return false;
        }
        function BulkSave() {
            SetValues({ hdn_Remarks: document.getElementById('txt_Remarks_Bulk').value, hdn_ApprovedBy: document.getElementById('txt_ApprovedBy_Bulk').value });
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <h3>Out Door Entries</h3>
        Status
        <asp:DropDownList ID="drp_ApprovedStatus" runat="server" AutoPostBack="true">
            <asp:ListItem>All</asp:ListItem><asp:ListItem>Approved</asp:ListItem><asp:ListItem Selected="True">Not Approved</asp:ListItem>
        </asp:DropDownList>
        <obout:EasyMenu ID="EasyMenu1" runat="server">
            <obout:MenuItem ID="menuItem1" runat="server" OnClientClick="Wnd_UpdateWhcichEmpDetails.Open(); return false;">Approve / Cancel Selected</obout:MenuItem>
            <obout:MenuSeparator ID="menuSeparator1" runat="server" />
        </obout:EasyMenu>
        <obout:Grid ID="Dg_EmployeeOutDoorEntries" runat="server" OnRebind="RebindGrid" OnInsertCommand="InsertRecord" OnUpdateCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="SpecialEntryId" Visible="false" />
                <obout:Column DataField="EmployeeId" Visible="false" />
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" />
                <obout:Column DataField="FromDate" HeaderText="From Date" TemplateId="TP_FromDateFormat" />
                <obout:Column DataField="Todate" HeaderText="To Date" TemplateId="TP_ToDateFormat" />
                <obout:Column DataField="BeginTime" HeaderText="Begin Time" />
                <obout:Column DataField="EndTime" HeaderText="End Time" />
                <obout:Column DataField="Duration" HeaderText="Duration" />
                <obout:Column DataField="Remarks" HeaderText="Remarks" />
                <obout:Column DataField="IsApproved" HeaderText="Approved" TemplateId="tplApprovalStatus" />
                <obout:Column DataField="ApprovedBy" HeaderText="Approved By" />
                <obout:Column DataField="CreatedDate" Visible="false" />
                <obout:Column HeaderText="" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="TP_FromDateFormat" runat="server"><Template><%# Eval("FromDate", "{0:dd/MM/yyyy}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="TP_ToDateFormat" runat="server"><Template><%# Eval("Todate", "{0:dd/MM/yyyy}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplApprovalStatus" runat="server"><Template><%# Eval("IsApproved") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template><a href="#" onclick="return EditOD(null);">Add My OD</a></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplEditBtn" runat="server"><Template>
                    <a href="#" onclick="return EditOD(this);" data-id="<%# Eval("SpecialEntryId") %>" data-employeeid="<%# Eval("EmployeeId") %>" data-code="<%# Eval("EmployeeCode") %>"
                        data-name="<%# Eval("EmployeeName") %>" data-from="<%# Eval("FromDate", "{0:yyyy-MM-dd}") %>" data-to="<%# Eval("Todate", "{0:yyyy-MM-dd}") %>"
                        data-begin="<%# Eval("BeginTime") %>" data-end="<%# Eval("EndTime") %>" data-duration="<%# Eval("Duration") %>" data-remarks="<%# Eval("Remarks") %>"
                        data-created="<%# Eval("CreatedDate", "{0:yyyy-MM-dd HH:mm}") %>" data-approved="<%# Eval("IsApproved") %>">Edit</a>
                    <a href="#" onclick="return DeleteOD(this, '<%# Container.Grid.UniqueID %>', <%# Container.RowIndex %>);" data-id="<%# Eval("SpecialEntryId") %>" data-code="<%# Eval("EmployeeCode") %>"
                        data-from="<%# Eval("FromDate", "{0:yyyy-MM-dd}") %>" data-to="<%# Eval("Todate", "{0:yyyy-MM-dd}") %>" data-begin="<%# Eval("BeginTime") %>" data-end="<%# Eval("EndTime") %>">Delete</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <table class="form">
                <tr><td>Employee</td><td><asp:TextBox ID="txt_EmployeeName" runat="server" ReadOnly="true" /></td></tr>
                <tr><td>From Date</td><td><select id="drp_ddFromDate" runat="server"></select><select id="drp_mmFromDate" runat="server"></select><select id="drp_yyyyFromDate" runat="server"></select></td></tr>
                <tr><td>To Date</td><td><select id="drp_ddToDate" runat="server"></select><select id="drp_mmToDate" runat="server"></select><select id="drp_yyyyToDate" runat="server"></select></td></tr>
                <tr><td>Begin Time</td><td><asp:DropDownList ID="drp_HHBeginTime" runat="server" />:<asp:DropDownList ID="drp_mmBeginTime" runat="server" /></td></tr>
                <tr><td>End Time</td><td><asp:DropDownList ID="drp_HHEndTime" runat="server" />:<asp:DropDownList ID="drp_mmEndTime" runat="server" /></td></tr>
                <tr><td>Duration (minutes)</td><td><asp:TextBox ID="txt_Duration" runat="server" /></td></tr>
                <tr><td>Remarks</td><td><asp:TextBox ID="txt_Remarks" runat="server" /></td></tr>
                <tr><td></td><td><asp:CheckBox ID="chk_IsApproved" runat="server" Text="Approved" /></td></tr>
                <tr><td>Approved By</td><td><asp:TextBox ID="txt_ApprovedBy" runat="server" /></td></tr>
                <tr><td>Created</td><td><asp:TextBox ID="txt_CreatedDate" runat="server" ReadOnly="true" /></td></tr>
                <tr><td>Modified</td><td><asp:TextBox ID="txt_ModifiedDate" runat="server" ReadOnly="true" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2"><input type="button" value="Save" onclick="__doPostBack('Dg_EmployeeOutDoorEntries', 'Insert');" /> <input type="button" value="Cancel" onclick="Flyout1.Close();" /></td></tr>
            </table>
        </obout:Flyout>
        <obout:Window ID="Wnd_UpdateWhcichEmpDetails" runat="server" Title="Approve / Cancel the selected out door entries" Width="420">
            <table class="form">
                <tr><td></td><td><asp:CheckBox ID="chk_IsApproved_Bulk" runat="server" Text="Approved" /></td></tr>
                <tr><td>Approved By</td><td><asp:TextBox ID="txt_ApprovedBy_Bulk" runat="server" /></td></tr>
                <tr><td>Remarks</td><td><asp:TextBox ID="txt_Remarks_Bulk" runat="server" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="lbl_UpdateEmpDetailsError" runat="server" CssClass="error" /></td></tr>
                <tr><td></td><td><asp:Button ID="btn_UpdateSave1" runat="server" Text="Save" OnClientClick="BulkSave();" /></td></tr>
            </table>
        </obout:Window>
        <asp:HiddenField ID="hdn_EmployeeOutDoorEntryId" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeId" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeName" runat="server" />
        <asp:HiddenField ID="hdn_IsDepartmentHead" runat="server" />
        <asp:HiddenField ID="hdn_DepartmentHeadId" runat="server" />
        <asp:HiddenField ID="hdn_LoginEmpName" runat="server" />
        <asp:HiddenField ID="hdn_LastApprovedStatus" runat="server" />
        <asp:HiddenField ID="hdn_DepartmentHeadIds" runat="server" />
        <asp:HiddenField ID="hdn_CreateDate" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeCode" runat="server" />
        <asp:HiddenField ID="hdn_FromDate" runat="server" />
        <asp:HiddenField ID="hdn_ToDate" runat="server" />
        <asp:HiddenField ID="hdn_BeginTime" runat="server" />
        <asp:HiddenField ID="hdn_EndTime" runat="server" />
        <asp:HiddenField ID="hdn_BulkActionValue" runat="server" />
        <asp:HiddenField ID="hdn_Remarks" runat="server" />
        <asp:HiddenField ID="hdn_ApprovedBy" runat="server" />
    </form>
</body>
</html>
