<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_PublicHolidays, 005_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Public Holidays</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Public Holidays</h3>
        <p>Company <asp:DropDownList ID="drp_FilterCompany" runat="server" />
            <asp:Button ID="btnUpdate" runat="server" Text="Show" /></p>
        <asp:HiddenField ID="hidSourceID" runat="server" />
        <obout:Grid ID="Dg_Holiday" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid"
                OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="HolidayId" Visible="false" />
                <obout:Column DataField="HolidayName" HeaderText="Holiday" Width="150" />
                <obout:Column DataField="HolidayDate" HeaderText="Date" TemplateId="TP_HolidayDateFormat" />
                <obout:Column DataField="CompanySName" HeaderText="Company" />
                <obout:Column DataField="HolidayGroups" HeaderText="Holiday Groups" TemplateId="HolidayGroup_Template" />
                <obout:Column DataField="CompanyId" Visible="false" />
                <obout:Column DataField="Description" HeaderText="Description" />
                <obout:Column HeaderText="Edit" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
                <obout:Column HeaderText="Delete" AllowDelete="true" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="TP_HolidayDateFormat" runat="server">
                    <Template><%# Eval("HolidayDate", "{0:dd/MM/yyyy}") %></Template>
                </obout:GridTemplate>
                <obout:GridTemplate ID="HolidayGroup_Template" runat="server">
                    <Template><%# Eval("HolidayGroups") %></Template>
                </obout:GridTemplate>
                <obout:GridTemplate ID="tplEditBtn" runat="server"><Template>
                    <a href="#" onclick="return OpenHoliday(this);" data-id="<%# Eval("HolidayId") %>" data-date="<%# Eval("HolidayDate", "{0:yyyy-MM-dd}") %>"
                        data-company="<%# Eval("CompanyId") %>" data-groups="<%# Eval("HolidayGroups") %>">Edit</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template>
                    <a href="#" onclick="return OpenHoliday(null);">Add New</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <table class="form">
                <tr><td>Holiday</td><td><asp:TextBox ID="txt_HolidayName" runat="server" MaxLength="100" /></td></tr>
                <tr><td>Company</td><td><select id="drp_company" runat="server"></select></td></tr>
                <tr><td>Date</td><td>
                    <select id="drp_ddHoliday" runat="server"></select>
                    <select id="drp_MMHoliday" runat="server"></select>
                    <select id="drp_YYYYHoliday" runat="server"></select>
                </td></tr>
                <tr><td></td><td><asp:CheckBox ID="chk_RestrictedToGroup" runat="server" Text="Only for these holiday groups" /></td></tr>
                <tr><td>Holiday Groups</td><td>
                    <asp:ListBox ID="lst_HolidayGroup" runat="server" SelectionMode="Multiple" Rows="5">
                        <asp:ListItem Value="1">Group 1</asp:ListItem>
                        <asp:ListItem Value="2">Group 2</asp:ListItem>
                        <asp:ListItem Value="3">Group 3</asp:ListItem>
                        <asp:ListItem Value="4">Group 4</asp:ListItem>
                        <asp:ListItem Value="5">Group 5</asp:ListItem>
                    </asp:ListBox>
                </td></tr>
                <tr><td>Description</td><td><asp:TextBox ID="txt_Description" runat="server" MaxLength="255" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2">
                    <input type="button" value="Save" onclick="SaveHoliday();" />
                    <input type="button" value="Cancel" onclick="Flyout1.Close();" />
                </td></tr>
            </table>
            <asp:HiddenField ID="Hdn_HolidayId" runat="server" Value="0" />
            <%-- The grid's record of the holiday: its groups, "2,5," as SaveHoliday writes them. --%>
            <input type="hidden" id="rec_HolidayGroups" name="Dg_Holiday$HolidayGroups" />
        </obout:Flyout>
        <script type="text/javascript">
            // Fills the form with the holiday of an Edit link (its row's cells and data), or empty for Add.
            function OpenHoliday(link) {
                var d = link ? link.dataset : { id: '0', date: '', company: '', groups: '' };
                var cells = link ? link.closest('tr').cells : null;
                document.getElementById('Hdn_HolidayId').value = d.id;
                document.getElementById('txt_HolidayName').value = cells ? cells[0].textContent.trim() : '';
                document.getElementById('txt_Description').value = cells ? cells[4].textContent.trim() : '';
                if (d.company != '') { document.getElementById('drp_company').value = d.company; }
                var date = d.date.split('-');
                if (date.length == 3) {
                    document.getElementById('drp_YYYYHoliday').value = date[0];
                    document.getElementById('drp_MMHoliday').value = date[1];
                    document.getElementById('drp_ddHoliday').value = date[2];
                }
                var groups = d.groups.split(','), options = document.getElementById('lst_HolidayGroup').options;
                for (var i = 0; i < options.length; i++) { options[i].selected = groups.indexOf(options[i].value) >= 0; }
                document.getElementById('chk_RestrictedToGroup').checked = d.groups != '';
                Flyout1.Open();
                return false;
            }
            // The chosen groups (each followed by a comma) go in the grid's record; Insert saves.
            function SaveHoliday() {
                var groups = '', options = document.getElementById('lst_HolidayGroup').options;
                if (document.getElementById('chk_RestrictedToGroup').checked) {
                    for (var i = 0; i < options.length; i++) { if (options[i].selected) { groups += options[i].value + ','; } }
                }
                document.getElementById('rec_HolidayGroups').value = groups;
                __doPostBack('Dg_Holiday', 'Insert');
            }
            // A row's Delete link deletes the holiday Hdn_HolidayId names: the row's.
            document.addEventListener('click', function (e) {
                var link = e.target.closest('a[href*="Delete:"]');
                if (link) { document.getElementById('Hdn_HolidayId').value = link.closest('tr').querySelector('[data-id]').getAttribute('data-id'); }
            }, true);
        </script>
    </form>
</body>
</html>
