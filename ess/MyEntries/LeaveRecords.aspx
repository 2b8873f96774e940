<%@ Page Language="C#" AutoEventWireup="false" Inherits="EmployeeLeaveRecords, 002_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Leave Records</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript">
        // Withdraw asks the grid to delete the row's leave entry, named in the hidden fields.
        function WithdrawLeave(grid, row, id, code, fromDate, toDate, leaveCode) {
            if (confirm('Withdraw this leave application?')) {
                document.getElementById('hdn_EmployeeLeaveEntryId').value = id;
                document.getElementById('hdn_EmployeeCode').value = code;
                document.getElementById('hdn_FromDate').value = fromDate;
                document.getElementById('hdn_ToDate').value = toDate;
                document.getElementById('hdn_LeaveCode').value = leaveCode;
                __doPostBack(grid, 'Delete:' + row);
            }
            return false;
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <h3>Leave Records</h3>
        Status
        <asp:DropDownList ID="drp_ApprovedStatus" runat="server" AutoPostBack="true">
            <asp:ListItem>All</asp:ListItem><asp:ListItem>Approved</asp:ListItem><asp:ListItem>Not Approved</asp:ListItem>
        </asp:DropDownList>
        <obout:Grid ID="Dg_EmployeeLeaveEntries" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid" OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="LeaveEntryId" Visible="false" />
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" />
                <obout:Column DataField="LeaveTypeSName" HeaderText="Leave Type" />
                <obout:Column DataField="LeaveStatus" HeaderText="Leave For" />
                <obout:Column DataField="FromDate" HeaderText="From Date" TemplateId="TP_FromDateFormat" />
                <obout:Column DataField="ToDate" HeaderText="To Date" TemplateId="TP_ToDateFormat" />
                <obout:Column DataField="Remarks" HeaderText="Remarks" />
                <obout:Column DataField="IsApproved" HeaderText="Approved" TemplateId="tplApprovalStatus" />
                <obout:Column DataField="ApprovedBy" HeaderText="Approved By" />
                <obout:Column HeaderText="" TemplateId="tplDeleteLeaveEntriesBtn" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="TP_FromDateFormat" runat="server"><Template><%# Eval("FromDate", "{0:dd/MM/yyyy}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="TP_ToDateFormat" runat="server"><Template><%# Eval("ToDate", "{0:dd/MM/yyyy}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplApprovalStatus" runat="server"><Template><%# Eval("IsApproved") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplEditeLeaveEntriesBtn" runat="server"><Template></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplDeleteLeaveEntriesBtn" runat="server"><Template>
                    <a href="#" onclick="return WithdrawLeave('<%# Container.Grid.UniqueID %>', <%# Container.RowIndex %>, '<%# Eval("LeaveEntryId") %>', '<%# Eval("EmployeeCode") %>', '<%# Eval("FromDate", "{0:yyyy-MM-dd}") %>', '<%# Eval("ToDate", "{0:yyyy-MM-dd}") %>', '<%# Eval("LeaveTypeSName") %>');">Withdraw</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <table class="form">
                <tr><td>Employee</td><td><asp:TextBox ID="txt_EmployeeName" runat="server" ReadOnly="true" /></td></tr>
                <tr><td>Leave Type</td><td><select id="drp_LeaveType" runat="server"></select></td></tr>
                <tr><td>Leave For</td><td><asp:RadioButtonList ID="rbtn_LeaveDays" runat="server" RepeatDirection="Horizontal">
                    <asp:ListItem>Full Day</asp:ListItem><asp:ListItem>3/4 Day</asp:ListItem><asp:ListItem>1/2 Day</asp:ListItem><asp:ListItem>Quarter Day</asp:ListItem>
                </asp:RadioButtonList></td></tr>
                <tr><td>From Date</td><td><select id="drp_FromDateday" runat="server"></select><select id="drp_FromDatemonth" runat="server"></select><select id="drp_FromDateYear" runat="server"></select></td></tr>
                <tr><td>To Date</td><td><select id="drp_ToDateday" runat="server"></select><select id="drp_ToDatemonth" runat="server"></select><select id="drp_ToDateYear" runat="server"></select></td></tr>
                <tr><td>Remarks</td><td><asp:TextBox ID="txt_Remarks" runat="server" ReadOnly="true" /></td></tr>
                <tr><td></td><td><asp:CheckBox ID="chk_IsApproved" runat="server" Text="Approved" Enabled="false" /></td></tr>
                <tr><td>Approved By</td><td><asp:TextBox ID="txt_ApprovedBy" runat="server" ReadOnly="true" /></td></tr>
                <tr><td>Created</td><td><asp:TextBox ID="txt_CreatedDate" runat="server" ReadOnly="true" /></td></tr>
                <tr><td>Modified</td><td><asp:TextBox ID="txt_ModifiedDate" runat="server" ReadOnly="true" /></td></tr>
            </table>
        </obout:Flyout>
        <asp:HiddenField ID="hdn_EmployeeLeaveEntryId" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeCode" runat="server" />
        <asp:HiddenField ID="hdn_FromDate" runat="server" />
        <asp:HiddenField ID="hdn_ToDate" runat="server" />
        <asp:HiddenField ID="hdn_LeaveCode" runat="server" />
    </form>
</body>
</html>
