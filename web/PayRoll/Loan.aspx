<%@ Page Language="C#" AutoEventWireup="false" Inherits="PayRoll_Loan, 014_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Loans</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Loans</h3>
        <obout:Grid ID="Dg_Loan" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid"
            OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="LoanId" Visible="false" />
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" />
                <obout:Column DataField="LoanType" HeaderText="Loan Type" />
                <obout:Column DataField="LoanDate" HeaderText="Loan Date" TemplateId="TP_LoanDateFormat" />
                <obout:Column DataField="LoanAmount" HeaderText="Loan Amount" />
                <obout:Column DataField="InterestRate" HeaderText="Interest Rate (%)" />
                <obout:Column DataField="TotalAmount" HeaderText="Total Amount" />
                <obout:Column DataField="LoanRepaymentCount" HeaderText="Repayments" TemplateId="tplLoanRepaymentBtn" />
                <obout:Column DataField="BalanceAmount" HeaderText="Balance" />
                <obout:Column DataField="IsSalaryAdvance" Visible="false" />
                <obout:Column DataField="Remarks" HeaderText="Remarks" />
                <obout:Column HeaderText="" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="TP_LoanDateFormat" runat="server">
                    <Template><%# Eval("LoanDate", "{0:dd/MM/yyyy}") %></Template>
                </obout:GridTemplate>
                <obout:GridTemplate ID="tplLoanRepaymentBtn" runat="server">
                    <Template><a href="LoanRepayment.aspx?LoanId=<%# Eval("LoanId") %>&amp;EmployeeCode=<%# HttpUtility.UrlEncode(Convert.ToString(Eval("EmployeeCode"))) %>&amp;EmployeeName=<%# HttpUtility.UrlEncode(Convert.ToString(Eval("EmployeeName"))) %>"><%# Eval("LoanRepaymentCount") %></a></Template>
                </obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server">
                    <Template><a href="#" onclick="return ShowLoan(null);">Add Loan</a></Template>
                </obout:GridTemplate>
                <obout:GridTemplate ID="tplEditBtn" runat="server">
                    <Template>
                        <a href="#" onclick="return ShowLoan(this);" data-loanid="<%# Eval("LoanId") %>"
                            data-loandate="<%# Eval("LoanDate", "{0:yyyy-MM-dd}") %>" data-salaryadvance="<%# Eval("IsSalaryAdvance") %>">Edit</a>
                        <a href="#" onclick="if (confirm('Delete this loan?')) { document.getElementById('Hdn_LoanId').value = '<%# Eval("LoanId") %>'; __doPostBack('<%# Container.Grid.UniqueID %>', 'Delete:<%# Container.RowIndex %>'); } return false;">Delete</a>
                    </Template>
                </obout:GridTemplate>
            </Templates>
        </obout:Grid>

        <obout:Flyout ID="Flyout_Loan" runat="server" style="display:none">
            <table class="form">
                <tr><td>Employee</td><td><obout:Combobox ID="drp_EmployeeCode" runat="server" Width="250" /></td></tr>
                <tr><td>Loan Date</td><td>
                    <select id="drp_DOLday" runat="server"></select>
                    <select id="drp_DOLmonth" runat="server"></select>
                    <select id="drp_DOLYear" runat="server"></select>
                </td></tr>
                <tr><td>Loan Type</td><td><obout:Combobox ID="drp_LoanType" runat="server" Width="250" /></td></tr>
                <tr><td>Loan Amount</td><td><asp:TextBox ID="txt_LoanAmount" runat="server" Text="0" /></td></tr>
                <tr><td></td><td><asp:CheckBox ID="chk_IsSalaryAdvance" runat="server" Text="Salary Advance" /></td></tr>
                <tr><td>Interest Rate (%)</td><td><asp:TextBox ID="txt_InterestRate" runat="server" Text="0" /></td></tr>
                <tr><td>Total Amount</td><td><asp:TextBox ID="txt_TotalAmount" runat="server" Text="0" /></td></tr>
                <tr><td>Remarks</td><td><asp:TextBox ID="txt_Remarks" runat="server" TextMode="MultiLine" /></td></tr>
                <tr><td colspan="2">
                    <input type="button" value="Save" onclick="SaveLoan();" />
                    <input type="button" value="Cancel" onclick="Flyout_Loan.Close();" />
                    <asp:HyperLink ID="lnk_AutoRepayment" runat="server" NavigateUrl="javascript:OpenAutoRepayment();" Text="Auto Repayment" />
                </td></tr>
            </table>
            <asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" />
            <asp:HiddenField ID="Hdn_AddedLoanId" runat="server" Value="0" />
            <asp:HiddenField ID="Hdn_LoanId" runat="server" Value="0" />
            <%-- The grid's record of the loan in the form, which SaveLoan fills. --%>
            <input type="hidden" id="rec_EmployeeCode" name="Dg_Loan$EmployeeCode" />
            <input type="hidden" id="rec_LoanType" name="Dg_Loan$LoanType" />
            <input type="hidden" id="rec_TotalAmount" name="Dg_Loan$TotalAmount" />
        </obout:Flyout>

        <obout:Window ID="wnd_AutoRepayment" runat="server" Title="Auto Repayment" Width="400">
            <table class="form">
                <tr><td>Begin Month</td><td>
                    <asp:DropDownList ID="drp_BeginMonth" runat="server" />
                    <asp:DropDownList ID="drp_BeginYear" runat="server" />
                </td></tr>
                <tr><td>End Month</td><td>
                    <asp:DropDownList ID="drp_EndMonth" runat="server" />
                    <asp:DropDownList ID="drp_EndYear" runat="server" />
                </td></tr>
                <tr><td>Total Repayment Amount</td><td><asp:TextBox ID="txt_TotalRepaymentAmount" runat="server" Text="0" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="lbl_RepaymentError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2"><asp:Button ID="btn_AddAutoRepayment" runat="server" Text="Add Repayments" /></td></tr>
            </table>
        </obout:Window>

        <script type="text/javascript">
            // Fills the form with the loan of an Edit link, from its row's cells (Employee Code,
            // Name, Loan Type, Date, Loan Amount, Interest Rate, Total Amount, Repayments, Balance,
            // Remarks), or empty for the Add link, and opens it.
            function ShowLoan(link) {
                var c = ['', '', '', '', '0', '0', '0', '', '', ''], d = { loanid: '0', loandate: '', salaryadvance: '0' };
                if (link) {
                    d = link.dataset;
                    c = [];
                    var cells = link.parentNode.parentNode.cells;
                    for (var i = 0; i < cells.length; i++) { c.push(cells[i].textContent.trim()); }
                }
                var date = d.loandate.split('-');
                document.getElementById('Hdn_LoanId').value = d.loanid;
                document.getElementById('drp_EmployeeCode').value = link ? c[0] + ':' + c[1] : '';
                document.getElementById('drp_LoanType').value = c[2];
                if (date.length == 3) {
                    document.getElementById('drp_DOLYear').value = date[0];
                    document.getElementById('drp_DOLmonth').value = date[1];
                    document.getElementById('drp_DOLday').value = date[2];
                }
                document.getElementById('txt_LoanAmount').value = c[4];
                document.getElementById('txt_InterestRate').value = c[5];
                document.getElementById('txt_TotalAmount').value = c[6];
                document.getElementById('chk_IsSalaryAdvance').checked = (d.salaryadvance == '-1');
                document.getElementById('txt_Remarks').value = c[9];
                Flyout_Loan.Open();
                return false;
            }
            // Posts the form as the grid's record: the Comboboxes' texts and the total amount. The
            // page adds the loan, or updates it when Hdn_LoanId holds one.
            function SaveLoan() {
                document.getElementById('rec_EmployeeCode').value = document.getElementById('drp_EmployeeCode').value;
                document.getElementById('rec_LoanType').value = document.getElementById('drp_LoanType').value;
                document.getElementById('rec_TotalAmount').value = document.getElementById('txt_TotalAmount').value;
                __doPostBack('Dg_Loan', 'Insert');
            }
            // Repayments go to the loan in the form, or to the one just added.
            function OpenAutoRepayment() {
                var hdnLoanId = document.getElementById('Hdn_LoanId');
                if (hdnLoanId.value == '0') { hdnLoanId.value = document.getElementById('Hdn_AddedLoanId').value; }
                if (hdnLoanId.value == '0') { alert('Please save the loan first.'); return; }
                wnd_AutoRepayment.Open();
            }
            if (document.getElementById('lbl_RepaymentError').innerHTML != '') { wnd_AutoRepayment.Open(); }
        </script>
    </form>
</body>
</html>
