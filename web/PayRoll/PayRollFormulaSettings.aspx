<%@ Page Language="C#" AutoEventWireup="false" Inherits="PayRoll_PayRollFormulaSettings, 014_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Payroll Formula Settings</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript">
        // A formula is written with the names Basic, HRA, DA and Conveyance (e.g. Basic*0.4). The
        // builder window edits the formula of one box; OK puts it in the box and sets its list to
        // Formula. Save copies each box into its hidden field, which the page saves from.
        var builderBox = '', builderList = '';
        function OpenFormulaBuilder(box, list) {
            builderBox = box;
            builderList = list;
            document.getElementById('txt_FormulaBuilder').value = document.getElementById(box).value;
            document.getElementById('lbl_FormulaBuilderError').innerHTML = '';
            wnd_FormulaBuilder.Open();
            return false;
        }
        function AddToFormula(text) {
            document.getElementById('txt_FormulaBuilder').value += text;
        }
        function CloseFormulaBuilder() {
            var formula = document.getElementById('txt_FormulaBuilder').value;
            try {
                eval(formula.replace(/Basic|HRA|DA|Conveyance/g, '1'));
            } catch (e) {
                document.getElementById('lbl_FormulaBuilderError').innerHTML = 'Invalid Formula.';
                return false;
            }
            document.getElementById(builderBox).value = formula;
            document.getElementById(builderList).value = 'Formula';
            wnd_FormulaBuilder.Close();
            return false;
        }
        function CopyFormulas() {
            var boxes = { txt_HRA: 'hdn_HRA', txt_DA: 'hdn_DA', txt_Conveyance: 'hdn_Conveyance', txt_PT: 'hdn_PT', txt_TDS: 'hdn_TDS',
                txt_EmployeePF: 'hdn_EmployeePF', txt_EmployerPF: 'hdn_EmployerPF', txt_OtPerHour: 'hdn_OT', txt_LOPPerDay: 'hdn_LOP',
                txt_EmployeeESIC: 'hdn_EmployeeESIC', txt_EmployerESIC: 'hdn_EmployerESIC' };
            for (var box in boxes) { document.getElementById(boxes[box]).value = document.getElementById(box).value; }
            return true;
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <obout:Window ID="wnd_PayRollFormula" runat="server" Title="Payroll Formula Settings" VisibleOnLoad="true" Width="650">
            <table class="form">
                <tr>
                    <td>HRA</td>
                    <td><asp:DropDownList ID="drp_HRA" runat="server"><asp:ListItem>Manual</asp:ListItem><asp:ListItem>Formula</asp:ListItem></asp:DropDownList></td>
                    <td>
                        <asp:TextBox ID="txt_HRA" runat="server" Width="220" />
                        <asp:Button ID="btn_HRA" runat="server" Text="..." OnClientClick="return OpenFormulaBuilder('txt_HRA', 'drp_HRA');" /></td>
                </tr>
                <tr>
                    <td>DA</td>
                    <td><asp:DropDownList ID="drp_DA" runat="server"><asp:ListItem>Manual</asp:ListItem><asp:ListItem>Formula</asp:ListItem></asp:DropDownList></td>
                    <td>
                        <asp:TextBox ID="txt_DA" runat="server" Width="220" />
                        <asp:Button ID="btn_DA" runat="server" Text="..." OnClientClick="return OpenFormulaBuilder('txt_DA', 'drp_DA');" /></td>
                </tr>
                <tr>
                    <td>Conveyance</td>
                    <td><asp:DropDownList ID="drp_Conveyance" runat="server"><asp:ListItem>Manual</asp:ListItem><asp:ListItem>Formula</asp:ListItem></asp:DropDownList></td>
                    <td>
                        <asp:TextBox ID="txt_Conveyance" runat="server" Width="220" />
                        <asp:Button ID="btn_Conveyance" runat="server" Text="..." OnClientClick="return OpenFormulaBuilder('txt_Conveyance', 'drp_Conveyance');" /></td>
                </tr>
                <tr>
                    <td>PT</td>
                    <td><asp:DropDownList ID="drp_PT" runat="server"><asp:ListItem>Manual</asp:ListItem><asp:ListItem>Formula</asp:ListItem></asp:DropDownList></td>
                    <td>
                        <asp:TextBox ID="txt_PT" runat="server" Width="220" />
                        <asp:Button ID="btn_PT" runat="server" Text="..." OnClientClick="return OpenFormulaBuilder('txt_PT', 'drp_PT');" /></td>
                </tr>
                <tr>
                    <td>TDS</td>
                    <td><asp:DropDownList ID="drp_TDS" runat="server"><asp:ListItem>Manual</asp:ListItem><asp:ListItem>Formula</asp:ListItem></asp:DropDownList></td>
                    <td>
                        <asp:TextBox ID="txt_TDS" runat="server" Width="220" />
                        <asp:Button ID="btn_TDS" runat="server" Text="..." OnClientClick="return OpenFormulaBuilder('txt_TDS', 'drp_TDS');" /></td>
                </tr>
                <tr>
                    <td>PF</td>
                    <td><asp:DropDownList ID="drp_PF" runat="server"><asp:ListItem>Manual</asp:ListItem><asp:ListItem>Formula</asp:ListItem></asp:DropDownList></td>
                    <td>
Employee <asp:TextBox ID="txt_EmployeePF" runat="server" Width="220" />
                        <asp:Button ID="BTN_EmployeePF" runat="server" Text="..." OnClientClick="return OpenFormulaBuilder('txt_EmployeePF', 'drp_PF');" />
                        Employer <asp:TextBox ID="txt_EmployerPF" runat="server" Width="220" />
                        <asp:Button ID="BTN_EmployerPF" runat="server" Text="..." OnClientClick="return OpenFormulaBuilder('txt_EmployerPF', 'drp_PF');" /></td>
                </tr>
                <tr>
                    <td>OT Per Hour</td>
                    <td><asp:DropDownList ID="drp_OtPerHour" runat="server"><asp:ListItem>Manual</asp:ListItem><asp:ListItem>Formula</asp:ListItem></asp:DropDownList></td>
                    <td>
                        <asp:TextBox ID="txt_OtPerHour" runat="server" Width="220" />
                        <asp:Button ID="btn_OtPerHour" runat="server" Text="..." OnClientClick="return OpenFormulaBuilder('txt_OtPerHour', 'drp_OtPerHour');" /></td>
                </tr>
                <tr>
                    <td>LOP Per Day</td>
                    <td><asp:DropDownList ID="drp_LOPPerDay" runat="server"><asp:ListItem>Manual</asp:ListItem><asp:ListItem>Formula</asp:ListItem></asp:DropDownList></td>
                    <td>
                        <asp:TextBox ID="txt_LOPPerDay" runat="server" Width="220" />
                        <asp:Button ID="btn_LOPPerDay" runat="server" Text="..." OnClientClick="return OpenFormulaBuilder('txt_LOPPerDay', 'drp_LOPPerDay');" /></td>
                </tr>
                <tr>
                    <td>ESIC</td>
                    <td><asp:DropDownList ID="drp_ESIC" runat="server"><asp:ListItem>Manual</asp:ListItem><asp:ListItem>Formula</asp:ListItem></asp:DropDownList></td>
                    <td>
Employee <asp:TextBox ID="txt_EmployeeESIC" runat="server" Width="220" />
                        <asp:Button ID="btn_EmployeeESIC" runat="server" Text="..." OnClientClick="return OpenFormulaBuilder('txt_EmployeeESIC', 'drp_ESIC');" />
                        Employer <asp:TextBox ID="txt_EmployerESIC" runat="server" Width="220" />
                        <asp:Button ID="btn_EmployerESIC" runat="server" Text="..." OnClientClick="return OpenFormulaBuilder('txt_EmployerESIC', 'drp_ESIC');" /></td>
                </tr>
                <tr><td colspan="3"><asp:Label ID="lbl_PayrollError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="3"><asp:Button ID="btn_OK" runat="server" Text="Save" OnClientClick="return CopyFormulas();" /></td></tr>
            </table>
        </obout:Window>
        <asp:HiddenField ID="hdn_HRA" runat="server" />
        <asp:HiddenField ID="hdn_DA" runat="server" />
        <asp:HiddenField ID="hdn_Conveyance" runat="server" />
        <asp:HiddenField ID="hdn_PT" runat="server" />
        <asp:HiddenField ID="hdn_TDS" runat="server" />
        <asp:HiddenField ID="hdn_EmployeePF" runat="server" />
        <asp:HiddenField ID="hdn_EmployerPF" runat="server" />
        <asp:HiddenField ID="hdn_OT" runat="server" />
        <asp:HiddenField ID="hdn_LOP" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeESIC" runat="server" />
        <asp:HiddenField ID="hdn_EmployerESIC" runat="server" />
        <obout:Window ID="wnd_FormulaBuilder" runat="server" Title="Formula Builder" Width="450">
            <p>
                <input type="button" value="Basic" onclick="AddToFormula('Basic');" />
                <input type="button" value="HRA" onclick="AddToFormula('HRA');" />
                <input type="button" value="DA" onclick="AddToFormula('DA');" />
                <input type="button" value="Conveyance" onclick="AddToFormula('Conveyance');" />
            </p>
            <asp:TextBox ID="txt_FormulaBuilder" runat="server" Width="400" />
            <asp:Label ID="lbl_FormulaBuilderError" runat="server" CssClass="error" />
            <p><input type="button" value="OK" onclick="CloseFormulaBuilder();" /> <input type="button" value="Cancel" onclick="wnd_FormulaBuilder.Close();" /></p>
        </obout:Window>
    </form>
</body>
</html>
