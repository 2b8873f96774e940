<%@ Page Language="C#" AutoEventWireup="false" Inherits="DepartmentEntries.LeaveRecords, 017_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Leave Records</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript" src="../scripts/Common.js"></script>
    <script type="text/javascript">
        // Edit fills the flyout from the row's data attributes; Save raises the grid's InsertCommand,
        // which updates the entry named in hdn_EmployeeLeaveEntryId.
        function EditLeave(link) {
            var d = link.dataset;
            SetValues({ hdn_EmployeeLeaveEntryId: d.id, hdn_EmployeeId: d.employeeid, hdn_EmployeeCode: d.code, hdn_FromDate: d.from, hdn_ToDate: d.to,
                hdn_LeaveCode: d.leavecode, hdn_CreateDate: d.created, hdn_LastApprovedStatus: d.approved, txt_EmployeeName: d.name, txt_Remarks: d.remarks,
                drp_LeaveType: d.leavetypeid, LeaveStatus: d.status });
            SetDate('drp_FromDateYear', 'drp_FromDatemonth', 'drp_FromDateday', d.from); SetDate('drp_ToDateYear', 'drp_ToDatemonth', 'drp_ToDateday', d.to);
            document.getElementById('chk_IsApproved').checked = d.approved != '0';
            Flyout1.Open();
            return false;
        }
        function DeleteLeave(link, grid, row) {
            if (confirm('Delete this leave entry?')) {
                var d = link.dataset;
                SetValues({ hdn_EmployeeLeaveEntryId: d.id, hdn_EmployeeCode: d.code, hdn_FromDate: d.from, hdn_ToDate: d.to, hdn_LeaveCode: d.leavecode });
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
        <h3>Leave Records</h3>
        Status
        <asp:DropDownList ID="drp_ApprovedStatus" runat="server" AutoPostBack="true">
            <asp:ListItem>All</asp:ListItem><asp:ListItem>Approved</asp:ListItem><asp:ListItem Selected="True">Not Approved</asp:ListItem>
        </asp:DropDownList>
        <obout:EasyMenu ID="EasyMenu1" runat="server">
            <obout:MenuItem ID="menuItem1" runat="server" OnClientClick="Wnd_UpdateWhcichEmpDetails.Open(); return false;">Approve / Cancel Selected</obout:MenuItem>
            <obout:MenuSeparator ID="menuSeparator1" runat="server" />
        </obout:EasyMenu>
        <obout:Grid ID="Dg_EmployeeLeaveEntries" runat="server" OnRebind="RebindGrid" OnInsertCommand="InsertRecord" OnUpdateCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="LeaveEntryId" Visible="false" />
                <obout:Column DataField="EmployeeId" Visible="false" />
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" />
                <obout:Column DataField="LeaveTypeSName" HeaderText="Leave Type" />
                <obout:Column DataField="LeaveStatus" HeaderText="Leave For" />
                <obout:Column DataField="FromDate" HeaderText="From Date" TemplateId="TP_FromDateFormat" />
                <obout:Column DataField="Todate" HeaderText="To Date" TemplateId="TP_ToDateFormat" />
                <obout:Column DataField="Remarks" HeaderText="Remarks" />
                <obout:Column DataField="IsApproved" HeaderText="Approved" TemplateId="tplApprovalStatus" />
                <obout:Column DataField="ApprovedBy" HeaderText="Approved By" />
                <obout:Column DataField="CreatedDate" Visible="false" />
                <obout:Column DataField="LeaveTypeId" Visible="false" />
                <obout:Column HeaderText="" TemplateId="tplEditeLeaveEntriesBtn" HeaderTemplateId="tplAddBtn" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="TP_FromDateFormat" runat="server"><Template><%# Eval("FromDate", "{0:dd/MM/yyyy}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="TP_ToDateFormat" runat="server"><Template><%# Eval("Todate", "{0:dd/MM/yyyy}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplApprovalStatus" runat="server"><Template><%# Eval("IsApproved") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplLeaveSummaryBtn" runat="server"><Template><a href="#" onclick="return LoadMainPageWithQueryString('EmployeeLeaves.aspx');">Leave Summary</a></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplEditeLeaveEntriesBtn" runat="server"><Template>
                    <a href="#" onclick="return EditLeave(this);" data-id="<%# Eval("LeaveEntryId") %>" data-employeeid="<%# Eval("EmployeeId") %>" data-code="<%# Eval("EmployeeCode") %>"
                        data-name="<%# Eval("EmployeeName") %>" data-from="<%# Eval("FromDate", "{0:yyyy-MM-dd}") %>" data-to="<%# Eval("Todate", "{0:yyyy-MM-dd}") %>"
                        data-leavecode="<%# Eval("LeaveTypeSName") %>" data-leavetypeid="<%# Eval("LeaveTypeId") %>" data-status="<%# Eval("LeaveStatus") %>"
                        data-created="<%# Eval("CreatedDate", "{0:yyyy-MM-dd HH:mm}") %>" data-approved="<%# Eval("IsApproved") %>" data-remarks="<%# Eval("Remarks") %>">Edit</a>
                    <a href="#" onclick="return DeleteLeave(this, '<%# Container.Grid.UniqueID %>', <%# Container.RowIndex %>);" data-id="<%# Eval("LeaveEntryId") %>" data-code="<%# Eval("EmployeeCode") %>"
                        data-from="<%# Eval("FromDate", "{0:yyyy-MM-dd}") %>" data-to="<%# Eval("Todate", "{0:yyyy-MM-dd}") %>" data-leavecode="<%# Eval("LeaveTypeSName") %>">Delete</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <table class="form">
                <tr><td>Employee</td><td><asp:TextBox ID="txt_EmployeeName" runat="server" ReadOnly="true" /></td></tr>
                <tr><td>Leave Type</td><td><select id="drp_LeaveType" runat="server"></select></td></tr>
                <tr><td>Leave For</td><td>
                    <select name="Dg_EmployeeLeaveEntries$LeaveStatus" id="LeaveStatus">
                        <option value="Full Day">Full Day</option><option value="3/4 Day">3/4 Day</option><option value="1/2 Day">1/2 Day</option><option value="Quarter Day">Quarter Day</option>
                    </select>
                    <asp:RadioButtonList ID="rbtn_LeaveDays" runat="server" Visible="false" /></td></tr>
                <tr><td>From Date</td><td><select id="drp_FromDateday" runat="server"></select><select id="drp_FromDatemonth" runat="server"></select><select id="drp_FromDateYear" runat="server"></select></td></tr>
                <tr><td>To Date</td><td><select id="drp_ToDateday" runat="server"></select><select id="drp_ToDatemonth" runat="server"></select><select id="drp_ToDateYear" runat="server"></select></td></tr>
                <tr><td>Remarks</td><td><asp:TextBox ID="txt_Remarks" runat="server" /></td></tr>
                <tr><td></td><td><asp:CheckBox ID="chk_IsApproved" runat="server" Text="Approved" /></td></tr>
                <tr><td>Approved By</td><td><asp:TextBox ID="txt_ApprovedBy" runat="server" /></td></tr>
                <tr><td>Approval Remarks</td><td><asp:TextBox ID="txt_ApprovalRemarks" runat="server" /></td></tr>
                <tr><td>Notify</td><td><asp:ListBox ID="drp_Departments" runat="server" SelectionMode="Multiple" Rows="3" /></td></tr>
                <tr><td>Created</td><td><asp:TextBox ID="txt_CreatedDate" runat="server" ReadOnly="true" /></td></tr>
                <tr><td>Modified</td><td><asp:TextBox ID="txt_ModifiedDate" runat="server" ReadOnly="true" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2">
                    <input type="button" value="Save" onclick="PostEnabled(['drp_FromDateday', 'drp_FromDatemonth', 'drp_FromDateYear', 'drp_ToDateday', 'drp_ToDatemonth', 'drp_ToDateYear'], 'Dg_EmployeeLeaveEntries', 'Insert');" />
                    <input type="button" value="Cancel" onclick="Flyout1.Close();" /></td></tr>
            </table>
        </obout:Flyout>
        <obout:Window ID="Wnd_UpdateWhcichEmpDetails" runat="server" Title="Approve / Cancel the selected leave entries" Width="420">
            <table class="form">
                <tr><td></td><td><asp:CheckBox ID="chk_IsApproved_Bulk" runat="server" Text="Approved" /></td></tr>
                <tr><td>Approved By</td><td><asp:TextBox ID="txt_ApprovedBy_Bulk" runat="server" /></td></tr>
                <tr><td>Remarks</td><td><asp:TextBox ID="txt_Remarks_Bulk" runat="server" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="lbl_UpdateEmpDetailsError" runat="server" CssClass="error" /></td></tr>
                <tr><td></td><td><asp:Button ID="btn_UpdateSave1" runat="server" Text="Save" OnClientClick="BulkSave();" /></td></tr>
            </table>
        </obout:Window>
        <asp:HiddenField ID="hdn_EmployeeLeaveEntryId" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeId" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeName" runat="server" />
        <asp:HiddenField ID="hdn_IsDepartmentHead" runat="server" />
        <asp:HiddenField ID="hdn_DepartmentHeadId" runat="server" />
        <asp:HiddenField ID="hdn_LastApprovedStatus" runat="server" />
        <asp:HiddenField ID="hdn_DepartmentHeadIds" runat="server" />
        <asp:HiddenField ID="hdn_LoginEmpName" runat="server" />
        <asp:HiddenField ID="hdn_CreateDate" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeCode" runat="server" />
        <asp:HiddenField ID="hdn_FromDate" runat="server" />
        <asp:HiddenField ID="hdn_ToDate" runat="server" />
        <asp:HiddenField ID="hdn_LeaveCode" runat="server" />
        <asp:HiddenField ID="hdn_BulkActionValue" runat="server" />
        <asp:HiddenField ID="hdn_Remarks" runat="server" />
        <asp:HiddenField ID="hdn_ApprovedBy" runat="server" />
    </form>
</body>
</html>
