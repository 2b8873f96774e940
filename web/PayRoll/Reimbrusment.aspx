<%@ Page Language="C#" AutoEventWireup="false" Inherits="PayRoll_Reimbrusment, 014_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Reimbursements</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Reimbursements</h3>
        <obout:Grid ID="Dg_Reimbrusment" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid"
            OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="ReimbursementId" Visible="false" />
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" />
                <obout:Column DataField="ReimbursementDate" HeaderText="Date" TemplateId="TP_ReimbursementDateFormat" />
                <obout:Column DataField="ReimbursementReason" HeaderText="Reason" />
                <obout:Column DataField="ReimbursementAmount" HeaderText="Amount" />
                <obout:Column DataField="IsApproved" Visible="false" />
                <obout:Column DataField="Remarks" HeaderText="Remarks" />
                <obout:Column HeaderText="" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="TP_ReimbursementDateFormat" runat="server">
                    <Template><%# Eval("ReimbursementDate", "{0:dd/MM/yyyy}") %></Template>
                </obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server">
                    <Template><a href="#" onclick="return ShowReimbursement(null);">Add Reimbursement</a></Template>
                </obout:GridTemplate>
                <obout:GridTemplate ID="tplEditBtn" runat="server">
                    <Template>
                        <a href="#" onclick="return ShowReimbursement(this);" data-id="<%# Eval("ReimbursementId") %>"
                            data-date="<%# Eval("ReimbursementDate", "{0:yyyy-MM-dd}") %>" data-approved="<%# Eval("IsApproved") %>">Edit</a>
                        <a href="#" onclick="if (confirm('Delete this reimbursement?')) { document.getElementById('Hdn_ReimbursementId').value = '<%# Eval("ReimbursementId") %>'; __doPostBack('<%# Container.Grid.UniqueID %>', 'Delete:<%# Container.RowIndex %>'); } return false;">Delete</a>
                    </Template>
                </obout:GridTemplate>
            </Templates>
        </obout:Grid>

        <obout:Flyout ID="Flyout_Reimbursement" runat="server" style="display:none">
            <table class="form">
                <tr><td>Employee</td><td><obout:Combobox ID="drp_EmployeeCode" runat="server" Width="250" /></td></tr>
                <tr><td>Date</td><td>
                    <select id="drp_DOLday" runat="server"></select>
                    <select id="drp_DOLmonth" runat="server"></select>
                    <select id="drp_DOLYear" runat="server"></select>
                </td></tr>
                <tr><td>Reason</td><td><obout:Combobox ID="drp_Reason" runat="server" Width="250" /></td></tr>
                <tr><td>Amount</td><td><asp:TextBox ID="txt_Amount" runat="server" Text="0" /></td></tr>
                <tr><td>Approved</td><td><asp:CheckBox ID="chk_IsApproved" runat="server" /></td></tr>
                <tr><td>Remarks</td><td><asp:TextBox ID="txt_Remarks" runat="server" TextMode="MultiLine" /></td></tr>
                <tr><td colspan="2">
                    <input type="button" value="Save" onclick="SaveReimbursement();" />
                    <input type="button" value="Cancel" onclick="Flyout_Reimbursement.Close();" />
                </td></tr>
            </table>
            <asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" />
            <asp:HiddenField ID="Hdn_ReimbursementId" runat="server" Value="0" />
            <%-- The grid's record of the reimbursement in the form, which SaveReimbursement fills. --%>
            <input type="hidden" id="rec_EmployeeCode" name="Dg_Reimbrusment$EmployeeCode" />
            <input type="hidden" id="rec_ReimbursementReason" name="Dg_Reimbrusment$ReimbursementReason" />
        </obout:Flyout>

        <script type="text/javascript">
            // Fills the form with the reimbursement of an Edit link, from its row's cells (Employee
            // Code, Name, Date, Reason, Amount, Remarks), or empty for the Add link, and opens it.
            function ShowReimbursement(link) {
                var c = ['', '', '', '', '0', ''], d = { id: '0', date: '', approved: '0' };
                if (link) {
                    d = link.dataset;
                    c = [];
                    var cells = link.parentNode.parentNode.cells;
                    for (var i = 0; i < cells.length; i++) { c.push(cells[i].textContent.trim()); }
                }
                var date = d.date.split('-');
                document.getElementById('Hdn_ReimbursementId').value = d.id;
                document.getElementById('drp_EmployeeCode').value = link ? c[0] + ':' + c[1] : '';
                document.getElementById('drp_Reason').value = c[3];
                if (date.length == 3) {
                    document.getElementById('drp_DOLYear').value = date[0];
                    document.getElementById('drp_DOLmonth').value = date[1];
                    document.getElementById('drp_DOLday').value = date[2];
                }
                document.getElementById('txt_Amount').value = c[4];
                document.getElementById('chk_IsApproved').checked = (d.approved != '0');
                document.getElementById('txt_Remarks').value = c[5];
                Flyout_Reimbursement.Open();
                return false;
            }
            // Posts the form as the grid's record: the Comboboxes' texts. The page adds the
            // reimbursement, or updates it when Hdn_ReimbursementId holds one.
            function SaveReimbursement() {
                document.getElementById('rec_EmployeeCode').value = document.getElementById('drp_EmployeeCode').value;
                document.getElementById('rec_ReimbursementReason').value = document.getElementById('drp_Reason').value;
                __doPostBack('Dg_Reimbrusment', 'Insert');
            }
        </script>
    </form>
</body>
</html>
