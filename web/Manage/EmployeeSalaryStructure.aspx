<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_EmployeeSalaryStructure, 014_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Salary Structure</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript">
        // The boxes a payroll formula drives (the hidden fields hold the formulas, written with B,
        // H, D and C for Basic, HRA, DA and Conveyance) are worked out here from those four, first
        // HRA, DA and Conveyance, then the others; Save posts the boxes the page disabled too.
        var formulaBoxes = [['txt_HRA', 'hdn_HRA'], ['txt_DA', 'hdn_DA'], ['txt_Conveyance', 'hdn_Conveyance'], ['txt_OTperHour', 'hdn_OT'],
            ['txt_PT', 'hdn_PT'], ['txt_TDS', 'hdn_TDS'], ['txt_PF', 'hdn_EmployeePF'], ['txt_EmployerPFContribution', 'hdn_EmployerPF'],
            ['txt_ESIC', 'hdn_EmployeeESIC'], ['txt_EmployerESICContribution', 'hdn_EmployerESIC'], ['txt_LOP', 'hdn_LOP']];
        function ApplyFormulas() {
            for (var i = 0; i < formulaBoxes.length; i++) {
                var formula = document.getElementById(formulaBoxes[i][1]).value;
                if (formula == '') { continue; }
                var values = { B: 'txt_Basic', H: 'txt_HRA', D: 'txt_DA', C: 'txt_Conveyance' };
                var expression = formula.replace(/[BHDC]/g, function (c) { return '(' + (parseFloat(document.getElementById(values[c]).value) || 0) + ')'; });
                try { document.getElementById(formulaBoxes[i][0]).value = Math.round(eval(expression) * 100) / 100; } catch (e) { }
            }
        }
        function SaveStructure() {
            ApplyFormulas();
            for (var i = 0; i < formulaBoxes.length; i++) { document.getElementById(formulaBoxes[i][0]).disabled = false; }
            return true;
        }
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
        <h3>Salary Structure</h3>
        <p><asp:Label ID="lbl_EmpName" runat="server" /> <obout:Combobox ID="drp_EmployeeCode" runat="server" Width="250" />
            <asp:HyperLink ID="Link_RedirectEmployeePaySlip" runat="server" NavigateUrl="~/PayRoll/EmployeesPayDetails.aspx" Text="Back to Employee Pay Details" /></p>
        <table class="form">
            <tr><td>Effective From</td><td>
                <asp:DropDownList ID="drp_Month" runat="server" />
                <asp:DropDownList ID="drp_Year" runat="server" />
            </td></tr>
            <tr><td>Basic</td><td><asp:TextBox ID="txt_Basic" runat="server" Text="0" onchange="ApplyFormulas();" /></td></tr>
            <tr><td>HRA</td><td><asp:TextBox ID="txt_HRA" runat="server" Text="0" onchange="ApplyFormulas();" /></td></tr>
            <tr><td>DA</td><td><asp:TextBox ID="txt_DA" runat="server" Text="0" onchange="ApplyFormulas();" /></td></tr>
            <tr><td>Conveyance</td><td><asp:TextBox ID="txt_Conveyance" runat="server" Text="0" onchange="ApplyFormulas();" /></td></tr>
            <tr><td><asp:CheckBox ID="chk_OTperHour" runat="server" Text="OT Per Hour" /></td><td><asp:TextBox ID="txt_OTperHour" runat="server" Text="0" /></td></tr>
            <tr><td><asp:CheckBox ID="chk_TDS" runat="server" Text="TDS" /></td><td><asp:TextBox ID="txt_TDS" runat="server" Text="0" /></td></tr>
            <tr><td><asp:CheckBox ID="chk_ESIC" runat="server" Text="ESIC" /></td><td>
                Employee <asp:TextBox ID="txt_ESIC" runat="server" Text="0" />
                Employer <asp:TextBox ID="txt_EmployerESICContribution" runat="server" Text="0" />
                <asp:CheckBox ID="chk_FloatingESIC" runat="server" Text="Floating" />
            </td></tr>
            <tr><td><asp:CheckBox ID="chk_PT" runat="server" Text="PT" /></td><td>
                <asp:TextBox ID="txt_PT" runat="server" Text="0" />
                <asp:CheckBox ID="chk_FloatingPT" runat="server" Text="Floating" />
            </td></tr>
            <tr><td><asp:CheckBox ID="chk_PF" runat="server" Text="PF" /></td><td>
                Employee <asp:TextBox ID="txt_PF" runat="server" Text="0" />
                Employer <asp:TextBox ID="txt_EmployerPFContribution" runat="server" Text="0" />
                <asp:CheckBox ID="chk_FloatingPF" runat="server" Text="Floating" />
            </td></tr>
            <tr><td><asp:CheckBox ID="chk_LOP" runat="server" Text="LOP Per Day" /></td><td>
                <asp:TextBox ID="txt_LOP" runat="server" Text="0" />
                <asp:RadioButtonList ID="rbtn_FixedOrFloatingLOP" runat="server" RepeatDirection="Horizontal" RepeatLayout="Flow">
                    <asp:ListItem>Fixed</asp:ListItem>
                    <asp:ListItem Selected="True">Floating</asp:ListItem>
                </asp:RadioButtonList>
            </td></tr>
            <tr><td colspan="2"><asp:Label ID="lbl_Error" runat="server" CssClass="error" /></td></tr>
            <tr><td colspan="2"><asp:Button ID="btn_Update" runat="server" Text="Add" OnClientClick="return SaveStructure();" /></td></tr>
        </table>
        <asp:HiddenField ID="hdn_HRA" runat="server" />
        <asp:HiddenField ID="hdn_Conveyance" runat="server" />
        <asp:HiddenField ID="hdn_DA" runat="server" />
        <asp:HiddenField ID="hdn_OT" runat="server" />
        <asp:HiddenField ID="hdn_PT" runat="server" />
        <asp:HiddenField ID="hdn_TDS" runat="server" />
        <asp:HiddenField ID="hdn_EmployeePF" runat="server" />
        <asp:HiddenField ID="hdn_EmployerPF" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeESIC" runat="server" />
        <asp:HiddenField ID="hdn_EmployerESIC" runat="server" />
        <asp:HiddenField ID="hdn_LOP" runat="server" />

        <table id="tble_EarningAndDeduction" runat="server" visible="false">
            <tr>
                <td>
                    <h4>Earnings</h4>
                    <obout:Grid ID="Dg_Earnings" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid"
                            OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteEarningRecord">
                        <Columns>
                            <obout:Column DataField="SalaryStructureEarningId" Visible="false" />
                            <obout:Column DataField="EarningType" HeaderText="Earning" />
                            <obout:Column DataField="Amount" HeaderText="Amount" />
                            <obout:Column DataField="IsTaxable" Visible="false" />
                            <obout:Column DataField="Remarks" Visible="false" />
                            <obout:Column HeaderText="" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
                        </Columns>
                        <Templates>
                            <obout:GridTemplate ID="tplEditBtn" runat="server"><Template>
                                <a href="#" onclick="return OpenLine('Earning', this);" data-id="<%# Eval("SalaryStructureEarningId") %>" data-type="<%# Eval("EarningType") %>"
                                    data-amount="<%# Eval("Amount") %>" data-taxable="<%# Eval("IsTaxable") %>" data-remarks="<%# Eval("Remarks") %>">Edit</a>
                                <a href="#" onclick="return DeleteLine('Earning', '<%# Eval("SalaryStructureEarningId") %>', '<%# Container.Grid.UniqueID %>', <%# Container.RowIndex %>);">Delete</a>
                            </Template></obout:GridTemplate>
                            <obout:GridTemplate ID="tplAddBtn" runat="server"><Template>
                                <a href="#" onclick="return OpenLine('Earning', null);">Add Earning</a>
                            </Template></obout:GridTemplate>
                        </Templates>
                    </obout:Grid>
                </td>
                <td>
                    <h4>Deductions</h4>
                    <obout:Grid ID="Dg_Deductions" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid"
                            OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteDeductionRecord">
                        <Columns>
                            <obout:Column DataField="SalaryStructureDeductionId" Visible="false" />
                            <obout:Column DataField="DeductionType" HeaderText="Deduction" />
                            <obout:Column DataField="Amount" HeaderText="Amount" />
                            <obout:Column DataField="IsTaxable" Visible="false" />
                            <obout:Column DataField="Remarks" Visible="false" />
                            <obout:Column HeaderText="" TemplateId="tplEditBtn1" HeaderTemplateId="tplAddBtn1" />
                        </Columns>
                        <Templates>
                            <obout:GridTemplate ID="tplEditBtn1" runat="server"><Template>
                                <a href="#" onclick="return OpenLine('Deduction', this);" data-id="<%# Eval("SalaryStructureDeductionId") %>" data-type="<%# Eval("DeductionType") %>"
                                    data-amount="<%# Eval("Amount") %>" data-taxable="<%# Eval("IsTaxable") %>" data-remarks="<%# Eval("Remarks") %>">Edit</a>
                                <a href="#" onclick="return DeleteLine('Deduction', '<%# Eval("SalaryStructureDeductionId") %>', '<%# Container.Grid.UniqueID %>', <%# Container.RowIndex %>);">Delete</a>
                            </Template></obout:GridTemplate>
                            <obout:GridTemplate ID="tplAddBtn1" runat="server"><Template>
                                <a href="#" onclick="return OpenLine('Deduction', null);">Add Deduction</a>
                            </Template></obout:GridTemplate>
                        </Templates>
                    </obout:Grid>
                </td>
            </tr>
        </table>

        <obout:Flyout ID="Flyout_EarningDetails" runat="server" style="display:none">
            <table class="form">
                <tr><td><asp:Label ID="lbl_type" runat="server" Text="Earning" /></td><td><obout:Combobox ID="drp_EarningType" runat="server" Width="200" /></td></tr>
                <tr><td>Amount</td><td><asp:TextBox ID="txt_Amount" runat="server" Text="0" /></td></tr>
                <tr><td>Taxable</td><td><asp:CheckBox ID="chk_EarningIsTaxable" runat="server" /></td></tr>
                <tr><td>Remarks</td><td><asp:TextBox ID="txt_Remarks" runat="server" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2"><input type="button" value="Save" onclick="SaveLine('Earning');" /> <input type="button" value="Cancel" onclick="Flyout_EarningDetails.Close();" /></td></tr>
            </table>
            <input type="hidden" id="rec_EarningType" name="Dg_Earnings$TypeText" />
        </obout:Flyout>
        <obout:Flyout ID="Flyout_DeductionDetails" runat="server" style="display:none">
            <table class="form">
                <tr><td><asp:Label ID="Label1" runat="server" Text="Deduction" /></td><td><obout:Combobox ID="drp_DeductionType" runat="server" Width="200" /></td></tr>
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
