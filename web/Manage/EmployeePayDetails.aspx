<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_EmployeePayDetails, 014_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Employee Pay Details</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript">
        // Edit selects the structure's row, which the page opens; Add opens a new structure for
        // the employee of this page.
        function SelectStructure(link) {
            var boxes = document.getElementsByName('dg_EmployeeSalary$sel');
            for (var i = 0; i < boxes.length; i++) { boxes[i].checked = false; }
            link.closest('tr').querySelector('input[type=checkbox]').checked = true;
        }
        function AddStructure() {
            location.href = 'EmployeeSalaryStructure.aspx' + location.search + '&SalaryStructureId=0&Action=EmployeePayDetails';
            return false;
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Employee Pay Details</h3>
        <p><asp:Label ID="lbl_EmployeeName" runat="server" /> <asp:HyperLink ID="HyperLink1" runat="server" NavigateUrl="Employees.aspx" Text="Back to Employees" /></p>
        <table class="form">
            <tr><td>Payment Type</td><td>
                <asp:RadioButtonList ID="rbtn_PaymentType" runat="server" RepeatDirection="Horizontal">
                    <asp:ListItem>Bank Transfer</asp:ListItem>
                    <asp:ListItem>Cheque/DD</asp:ListItem>
                    <asp:ListItem>Cash</asp:ListItem>
                </asp:RadioButtonList>
            </td></tr>
            <tr><td>PAN Card Number</td><td><asp:TextBox ID="txt_PANCARDNumber" runat="server" /></td></tr>
            <tr><td>Bank Name</td><td><obout:Combobox ID="Drp_Bankname" runat="server" Width="250" /></td></tr>
            <tr><td>Bank Account Number</td><td><asp:TextBox ID="txt_bankAccountNo" runat="server" /></td></tr>
            <tr><td>IFSC Code</td><td><asp:TextBox ID="txt_IFSECode" runat="server" /></td></tr>
            <tr><td>ESIC Number</td><td><asp:TextBox ID="txt_ESICNumber" runat="server" /></td></tr>
            <tr><td>PF Number</td><td><asp:TextBox ID="txt_PFno" runat="server" /></td></tr>
            <tr><td>PF Scheme</td><td><obout:Combobox ID="drp_PFScheme" runat="server" Width="250" /></td></tr>
            <tr><td colspan="2"><asp:Label ID="lbl_Error" runat="server" CssClass="error" /></td></tr>
            <tr><td colspan="2"><asp:Button ID="btn_Update" runat="server" Text="Save" /></td></tr>
        </table>
        <asp:HiddenField ID="Hdn_EmployeePayDetailsId" runat="server" Value="0" />
        <asp:HiddenField ID="Hdn_SalaryStructureId" runat="server" Value="0" />

        <h4>Salary Structures</h4>
        <obout:Grid ID="dg_EmployeeSalary" runat="server" OnRebind="RebindGrid" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="SalaryStructureId" Visible="false" />
                <obout:Column DataField="EffectiveDate" HeaderText="Effective From" TemplateId="TP_EffectiveDateFormat" />
                <obout:Column DataField="Basic" HeaderText="Basic" />
                <obout:Column DataField="HRA" HeaderText="HRA" />
                <obout:Column DataField="DA" HeaderText="DA" />
                <obout:Column DataField="Conveyance" HeaderText="Conveyance" />
                <obout:Column DataField="PF" HeaderText="PF" />
                <obout:Column HeaderText="" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="TP_EffectiveDateFormat" runat="server">
                    <Template><%# Eval("EffectiveDate", "{0:MMM yyyy}") %></Template>
                </obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server">
                    <Template><a href="#" onclick="return AddStructure();">Add Salary Structure</a></Template>
                </obout:GridTemplate>
                <obout:GridTemplate ID="tplEditBtn" runat="server">
                    <Template>
                        <a id="lnk_Edit" runat="server" onclick="SelectStructure(this);" onserverclick="Edit_onserverclick">Edit</a>
                        <a href="#" onclick="if (confirm('Delete this salary structure?')) { document.getElementById('Hdn_SalaryStructureId').value = '<%# Eval("SalaryStructureId") %>'; __doPostBack('<%# Container.Grid.UniqueID %>', 'Delete:<%# Container.RowIndex %>'); } return false;">Delete</a>
                    </Template>
                </obout:GridTemplate>
            </Templates>
        </obout:Grid>
    </form>
</body>
</html>
