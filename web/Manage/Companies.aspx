<%@ Page Language="C#" AutoEventWireup="false" Inherits="ASP.Companies.Manage_Companies, 018_ASPCompanies" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Companies</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Companies</h3>
        <obout:Grid ID="Dg_Company" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid" OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="CompanyId" Visible="false" />
                <obout:Column DataField="CompanyFName" HeaderText="Company Name" />
                <obout:Column DataField="CompanySName" HeaderText="Short Name" />
                <obout:Column DataField="CompanyAddress" HeaderText="Address" />
                <obout:Column DataField="CompanyeMail" HeaderText="E-mail" />
                <obout:Column DataField="CompanyWebsite" HeaderText="Website" />
                <obout:Column DataField="CompanyIsVisible" Visible="false" />
                <obout:Column HeaderText="Edit" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
                <obout:Column HeaderText="Delete" AllowDelete="true" />
                <obout:Column HeaderText="" TemplateId="tplOtherDetailsBtn" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template><a href="#" onclick="return EditCompany(null);">Add New</a></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplEditBtn" runat="server"><Template>
                    <a href="#" class="company" onclick="return EditCompany(this);" data-id="<%# Eval("CompanyId") %>" data-fname="<%# Eval("CompanyFName") %>"
                        data-sname="<%# Eval("CompanySName") %>" data-address="<%# Eval("CompanyAddress") %>" data-email="<%# Eval("CompanyeMail") %>"
                        data-website="<%# Eval("CompanyWebsite") %>" data-visible="<%# Eval("CompanyIsVisible") %>">Edit</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplOtherDetailsBtn" runat="server"><Template><a href="../CompanyOtherDetails.aspx">Other Details</a></Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>

        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <table class="form">
                <tr><td>Company Name</td><td><asp:TextBox ID="txt_companyFName" runat="server" MaxLength="100" /></td></tr>
                <tr><td>Short Name</td><td><asp:TextBox ID="txt_companySName" runat="server" MaxLength="50" /></td></tr>
                <tr><td>Address</td><td><asp:TextBox ID="txt_addess" runat="server" TextMode="MultiLine" /></td></tr>
                <tr><td>E-mail</td><td><asp:TextBox ID="txt_eMail" runat="server" MaxLength="100" /></td></tr>
                <tr><td>Website</td><td><asp:TextBox ID="txt_Website" runat="server" MaxLength="255" /></td></tr>
                <tr><td></td><td><asp:CheckBox ID="chk_IsVisible" runat="server" Text="Visible" Checked="true" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2">
                    <input type="button" value="Save" onclick="__doPostBack('Dg_Company', 'Insert');" />
                    <input type="button" value="Cancel" onclick="Flyout1.Close();" />
                </td></tr>
            </table>
            <asp:HiddenField ID="Hdn_CompanyId" runat="server" Value="0" />
            <asp:HiddenField ID="HiddenPath" runat="server" />
        </obout:Flyout>

        <script type="text/javascript">
            // Fills the form with the company of an Edit link, or empties it for Add New.
            function EditCompany(link) {
                var d = link ? link.dataset : { id: '0', visible: '-1' };
                document.getElementById('Hdn_CompanyId').value = d.id;
                var fields = { txt_companyFName: 'fname', txt_companySName: 'sname', txt_addess: 'address', txt_eMail: 'email', txt_Website: 'website' };
                for (var id in fields) { document.getElementById(id).value = d[fields[id]] || ''; }
                document.getElementById('chk_IsVisible').checked = (d.visible != '0');
                Flyout1.Open();
                return false;
            }
            // A row's Delete link deletes the company of its row.
            document.addEventListener('click', function (e) {
                var a = e.target.closest ? e.target.closest('a') : null;
                if (a && /Delete:\d/.test(a.href)) {
                    document.getElementById('Hdn_CompanyId').value = a.closest('tr').querySelector('a.company').dataset.id;
                }
            }, true);
        </script>
    </form>
</body>
</html>
