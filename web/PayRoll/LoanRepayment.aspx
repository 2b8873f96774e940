<%@ Page Language="C#" AutoEventWireup="false" Inherits="PayRoll_LoanRepayment, 014_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Loan Repayments</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript">
        // The form in Flyout1 adds a repayment (Hdn_LoanRepaymentId 0) or edits the one it names;
        // Save raises the grid's InsertCommand, whose handler reads the form's fields.
        function OpenRepayment(link) {
            var d = link ? link.dataset : { id: '0', month: '', year: '', amount: '0', autodeduct: '0', remarks: '' };
            document.getElementById('Hdn_LoanRepaymentId').value = d.id;
            if (link) {
                document.getElementById('drp_RepaymentMonth').value = d.month;
                document.getElementById('drp_RepaymentYear').value = d.year;
            }
            document.getElementById('txt_Amount').value = d.amount;
            document.getElementById('Chk_AutoDeduct').checked = (d.autodeduct != '0');
            document.getElementById('txt_Remarks').value = d.remarks;
            Flyout1.Open();
            return false;
        }
        function DeleteRepayment(id, grid, row) {
            if (confirm('Delete this repayment?')) {
                document.getElementById('Hdn_LoanRepaymentId').value = id;
                __doPostBack(grid, 'Delete:' + row);
            }
            return false;
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Loan Repayments</h3>
        <p><asp:Label ID="lbl_LoanDetails" runat="server" /> <a href="Loan.aspx">Back to Loans</a></p>
        <obout:Grid ID="Dg_LoanRepayment" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid"
                OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="LoanRepaymentId" Visible="false" />
                <obout:Column DataField="RepaymentMonth" HeaderText="Month" TemplateId="RepaymentMonth_Template" />
                <obout:Column DataField="RepaymentYear" HeaderText="Year" />
                <obout:Column DataField="TotalAmount" HeaderText="Amount" />
                <obout:Column DataField="IsAutoDeduct" Visible="false" />
                <obout:Column DataField="Remarks" HeaderText="Remarks" />
                <obout:Column HeaderText="" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="RepaymentMonth_Template" runat="server">
                    <Template><%# Eval("RepaymentMonth", "{0:00}") %></Template>
                </obout:GridTemplate>
                <obout:GridTemplate ID="tplEditBtn" runat="server"><Template>
                    <a href="#" onclick="return OpenRepayment(this);" data-id="<%# Eval("LoanRepaymentId") %>" data-month="<%# Eval("RepaymentMonth") %>"
                        data-year="<%# Eval("RepaymentYear") %>" data-amount="<%# Eval("TotalAmount") %>" data-autodeduct="<%# Eval("IsAutoDeduct") %>"
                        data-remarks="<%# Eval("Remarks") %>">Edit</a>
                    <a href="#" onclick="return DeleteRepayment('<%# Eval("LoanRepaymentId") %>', '<%# Container.Grid.UniqueID %>', <%# Container.RowIndex %>);">Delete</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template>
                    <a href="#" onclick="return OpenRepayment(null);">Add Repayment</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <table class="form">
                <tr><td>Month</td><td>
                    <asp:DropDownList ID="drp_RepaymentMonth" runat="server" />
                    <asp:DropDownList ID="drp_RepaymentYear" runat="server" />
                </td></tr>
                <tr><td>Amount</td><td><asp:TextBox ID="txt_Amount" runat="server" Text="0" /></td></tr>
                <tr><td>Auto Deduct</td><td><asp:CheckBox ID="Chk_AutoDeduct" runat="server" /></td></tr>
                <tr><td>Remarks</td><td><asp:TextBox ID="txt_Remarks" runat="server" TextMode="MultiLine" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2">
                    <input type="button" value="Save" onclick="__doPostBack('Dg_LoanRepayment', 'Insert');" />
                    <input type="button" value="Cancel" onclick="Flyout1.Close();" />
                </td></tr>
            </table>
            <asp:HiddenField ID="Hdn_LoanRepaymentId" runat="server" Value="0" />
        </obout:Flyout>
    </form>
</body>
</html>
