<%@ Page Language="C#" AutoEventWireup="false" Inherits="PayRoll_AddOrUpdateEmployeePaySlip, 014_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Pay Slip</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript">
        // The line forms: Hdn_TypeName says which grid, Hdn_TypeId the line (0 for a new one); Save
        // raises that grid's InsertCommand with the type box's text as the record's TypeText.
        function OpenLine(typeName, link) {
            var d = link ? link.dataset : { id: '0', type: '', amount: '0', taxable: '0', remarks: '' };
            var prefix = typeName == 'Earning' ? '' : 'Deduction';
            document.getElementById('Hdn_TypeName').value = typeName;
            document.getElementById('Hdn_TypeId').value = d.id;
            document.getElementById('drp_' + typeName + 'Type').value = d.type;
            document.getElementById('txt_' + prefix + 'Amount').value = d.amount;
            document.getElementById('chk_' + typeName + 'IsTaxable').checked = (d.taxable != '0');
            document.getElementById('txt_' + prefix + 'Remarks').value = d.remarks;
            (typeName == 'Earning' ? Flyout_EarningDetails : Flyout_DeductionDetails).Open();
            return false;
        }
        function SaveLine(typeName) {
            var grid = typeName == 'Earning' ? 'Dg_Earnings' : 'Dg_Deductions';
            document.getElementById('rec_' + typeName + 'Type').value = document.getElementById('drp_' + typeName + 'Type').value;
            __doPostBack(grid, 'Insert');
        }
        function DeleteLine(typeName, id, grid, row) {
            if (confirm('Delete this ' + typeName.toLowerCase() + '?')) {
                document.getElementById('Hdn_TypeName').value = typeName;
                document.getElementById('Hdn_TypeId').value = id;
                __doPostBack(grid, 'Delete:' + row);
            }
            return false;
        }
        // The type boxes offer the types the page lists in Hdn_EarningType and Hdn_DeductionType ("a:a;b:b;").
        function LoadTypes(hidden, list) {
            var types = document.getElementById(hidden).value.split(';'), options = document.getElementById(list);
            for (var i = 0; i < types.length; i++) {
                if (types[i] != '') { var o = document.createElement('option'); o.value = types[i].split(':')[0]; options.appendChild(o); }
            }
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Pay Slip</h3>
        <p><asp:Label ID="lbl_EmployeeCode" runat="server" /> <asp:Label ID="lbl_EmployeeId" runat="server" style="display:none" />
            <a href="EmployeePayslip.aspx">Back to Pay Slips</a></p>
        <table class="form">
            <tr><td>Month</td><td>
                <asp:DropDownList ID="drp_EffectiveDateMonth" runat="server" />
                <asp:DropDownList ID="drp_EffectiveDateYear" runat="server" />
                <asp:CheckBox ID="chk_IsFreezed" runat="server" Text="Freezed" />
            </td></tr>
        </table>
        <table>
            <tr>
                <td>
                    <h4>Earnings</h4>
                    <table class="form">
                        <tr><td>Basic</td><td><asp:TextBox ID="txt_Basic" runat="server" /></td></tr>
                        <tr><td>HRA</td><td><asp:TextBox ID="txt_HRA" runat="server" /></td></tr>
                        <tr><td>DA</td><td><asp:TextBox ID="txt_DA" runat="server" /></td></tr>
                        <tr><td>Conveyance</td><td><asp:TextBox ID="txt_Conveyance" runat="server" /></td></tr>
                        <tr><td>OT Hours</td><td><asp:DropDownList ID="drp_Hour" runat="server" /> : <asp:DropDownList ID="drp_Minuts" runat="server" /></td></tr>
                        <tr><td>OT Per Hour</td><td><asp:TextBox ID="txt_OTPerHour" runat="server" /></td></tr>
                        <tr><td>Total OT</td><td><asp:TextBox ID="txt_totalOT" runat="server" /></td></tr>
                    </table>
                    <obout:Grid ID="Dg_Earnings" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid"
                            OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteEarningRecord">
                        <Columns>
                            <obout:Column DataField="PaySlipEarningId" Visible="false" />
                            <obout:Column DataField="EarningType" HeaderText="Earning" />
                            <obout:Column DataField="Amount" HeaderText="Amount" />
                            <obout:Column DataField="IsTaxable" Visible="false" />
                            <obout:Column DataField="Remarks" Visible="false" />
                            <obout:Column HeaderText="" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
                        </Columns>
                        <Templates>
                            <obout:GridTemplate ID="tplEditBtn" runat="server"><Template>
                                <a href="#" onclick="return OpenLine('Earning', this);" data-id="<%# Eval("PaySlipEarningId") %>" data-type="<%# Eval("EarningType") %>"
                                    data-amount="<%# Eval("Amount") %>" data-taxable="<%# Eval("IsTaxable") %>" data-remarks="<%# Eval("Remarks") %>">Edit</a>
                                <a href="#" onclick="return DeleteLine('Earning', '<%# Eval("PaySlipEarningId") %>', '<%# Container.Grid.UniqueID %>', <%# Container.RowIndex %>);">Delete</a>
                            </Template></obout:GridTemplate>
                            <obout:GridTemplate ID="tplAddBtn" runat="server"><Template>
                                <a href="#" onclick="return OpenLine('Earning', null);">Add Earning</a>
                            </Template></obout:GridTemplate>
                        </Templates>
                    </obout:Grid>
                    <p>Total Earning <asp:TextBox ID="txt_TotalEarning" runat="server" ReadOnly="true" /></p>
                </td>
                <td>
                    <h4>Deductions</h4>
                    <table class="form">
                        <tr><td>TDS</td><td><asp:TextBox ID="txt_TDS" runat="server" /></td></tr>
                        <tr><td>ESIC</td><td><asp:TextBox ID="txt_ESIC" runat="server" /></td></tr>
                        <tr><td>PF</td><td><asp:TextBox ID="txt_PF" runat="server" /></td></tr>
                        <tr><td>PT</td><td><asp:TextBox ID="txt_PT" runat="server" /></td></tr>
                        <tr><td>Absent Days</td><td><asp:TextBox ID="txt_AbsentDays" runat="server" /></td></tr>
                        <tr><td>LWOP Days</td><td><asp:TextBox ID="txt_LWOP" runat="server" /></td></tr>
                        <tr><td>LOP Per Day</td><td><asp:TextBox ID="txt_LOPPerday" runat="server" /></td></tr>
                        <tr><td>Total LOP</td><td><asp:TextBox ID="txt_TotalLOP" runat="server" /></td></tr>
                    </table>
                    <obout:Grid ID="Dg_Deductions" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid"
                            OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteDeductionRecord">
                        <Columns>
                            <obout:Column DataField="PaySlipDeductionId" Visible="false" />
                            <obout:Column DataField="DeductionType" HeaderText="Deduction" />
                            <obout:Column DataField="Amount" HeaderText="Amount" />
                            <obout:Column DataField="IsTaxable" Visible="false" />
                            <obout:Column DataField="Remarks" Visible="false" />
                            <obout:Column HeaderText="" TemplateId="tplEditBtn1" HeaderTemplateId="tplAddBtn1" />
                        </Columns>
                        <Templates>
                            <obout:GridTemplate ID="tplEditBtn1" runat="server"><Template>
                                <a href="#" onclick="return OpenLine('Deduction', this);" data-id="<%# Eval("PaySlipDeductionId") %>" data-type="<%# Eval("DeductionType") %>"
                                    data-amount="<%# Eval("Amount") %>" data-taxable="<%# Eval("IsTaxable") %>" data-remarks="<%# Eval("Remarks") %>">Edit</a>
                                <a href="#" onclick="return DeleteLine('Deduction', '<%# Eval("PaySlipDeductionId") %>', '<%# Container.Grid.UniqueID %>', <%# Container.RowIndex %>);">Delete</a>
                            </Template></obout:GridTemplate>
                            <obout:GridTemplate ID="tplAddBtn1" runat="server"><Template>
                                <a href="#" onclick="return OpenLine('Deduction', null);">Add Deduction</a>
                            </Template></obout:GridTemplate>
                        </Templates>
                    </obout:Grid>
                    <p>Total Deductions <asp:TextBox ID="txt_TotalDeductions" runat="server" ReadOnly="true" /></p>
                    <asp:HiddenField ID="hdn_TotalDeduction" runat="server" />
                </td>
            </tr>
        </table>
        <p><asp:Label ID="lbl_NetSalary" runat="server" Text="Net Pay" /> <asp:TextBox ID="txt_NetPay" runat="server" ReadOnly="true" /></p>
        <p><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></p>
        <p><asp:Button ID="btn_Update" runat="server" Text="Update" />
            <asp:Button ID="btn_ViewPaySlip" runat="server" Text="View Pay Slip" OnClientClick="location.href = '../Reports/GeneratePaySlip.aspx'; return false;" /></p>

        <obout:Flyout ID="Flyout_EarningDetails" runat="server" style="display:none">
            <table class="form">
                <tr><td><asp:Label ID="lbl_type" runat="server" Text="Earning" /></td><td><obout:Combobox ID="drp_EarningType" runat="server" Width="200" /></td></tr>
                <tr><td>Amount</td><td><asp:TextBox ID="txt_Amount" runat="server" Text="0" /></td></tr>
                <tr><td>Taxable</td><td><asp:CheckBox ID="chk_EarningIsTaxable" runat="server" /></td></tr>
                <tr><td>Remarks</td><td><asp:TextBox ID="txt_Remarks" runat="server" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_EarningError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2"><input type="button" value="Save" onclick="SaveLine('Earning');" /> <input type="button" value="Cancel" onclick="Flyout_EarningDetails.Close();" /></td></tr>
            </table>
            <input type="hidden" id="rec_EarningType" name="Dg_Earnings$TypeText" />
        </obout:Flyout>
        <obout:Flyout ID="Flyout_DeductionDetails" runat="server" style="display:none">
            <table class="form">
                <tr><td><asp:Label ID="Label2" runat="server" Text="Deduction" /></td><td><obout:Combobox ID="drp_DeductionType" runat="server" Width="200" /></td></tr>
                <tr><td>Amount</td><td><asp:TextBox ID="txt_DeductionAmount" runat="server" Text="0" /></td></tr>
                <tr><td>Taxable</td><td><asp:CheckBox ID="chk_DeductionIsTaxable" runat="server" /></td></tr>
                <tr><td>Remarks</td><td><asp:TextBox ID="txt_DeductionRemarks" runat="server" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="lbl_DeductionError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2"><input type="button" value="Save" onclick="SaveLine('Deduction');" /> <input type="button" value="Cancel" onclick="Flyout_DeductionDetails.Close();" /></td></tr>
            </table>
            <input type="hidden" id="rec_DeductionType" name="Dg_Deductions$TypeText" />
        </obout:Flyout>
        <asp:HiddenField ID="Hdn_TypeId" runat="server" Value="0" />
        <asp:HiddenField ID="Hdn_TypeName" runat="server" />
        <asp:HiddenField ID="Hdn_EarningType" runat="server" />
        <asp:HiddenField ID="Hdn_DeductionType" runat="server" />
        <script type="text/javascript">
            LoadTypes('Hdn_EarningType', 'drp_EarningType_list');
            LoadTypes('Hdn_DeductionType', 'drp_DeductionType_list');
        </script>
    </form>
</body>
</html>
