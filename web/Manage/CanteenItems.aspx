<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_CanteenItems, 009_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Canteen Items</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Canteen Items</h3>
        <obout:Grid ID="Dg_CanteenItems" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid"
                OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="CanteenItemId" Visible="false" />
                <obout:Column DataField="CanteenItemName" HeaderText="Item Name" Width="200" />
                <obout:Column DataField="CanteenItemSName" HeaderText="Short Name" Width="120" />
                <obout:Column DataField="CanteenItemCode" HeaderText="Item Code" Width="100" />
                <obout:Column DataField="EmployeeContribution" HeaderText="Employee Contribution" Width="120" />
                <obout:Column DataField="EmployerContribution" HeaderText="Employer Contribution" Width="120" />
                <obout:Column HeaderText="Edit" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
                <obout:Column HeaderText="Delete" AllowDelete="true" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="tplEditBtn" runat="server"><Template>
                    <a href="#" id="item_<%# Container.RowIndex %>" data-id="<%# Eval("CanteenItemId") %>" data-name="<%# Eval("CanteenItemName") %>"
                        data-sname="<%# Eval("CanteenItemSName") %>" data-code="<%# Eval("CanteenItemCode") %>" data-employee="<%# Eval("EmployeeContribution") %>"
                        data-employer="<%# Eval("EmployerContribution") %>" onclick="return OpenItem(this);">Edit</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template>
                    <a href="#" onclick="return OpenItem(null);">Add New</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <obout:Flyout ID="Flyout_CanteenItems" runat="server" style="display:none">
            <table class="form">
                <tr><td>Item Name</td><td><asp:TextBox ID="txt_ItemFullName" runat="server" MaxLength="100" /></td></tr>
                <tr><td>Short Name</td><td><asp:TextBox ID="txt_ItemShortName" runat="server" MaxLength="50" /></td></tr>
                <tr><td>Item Code</td><td><asp:TextBox ID="txt_ItemCode" runat="server" MaxLength="20" /></td></tr>
                <tr><td>Employee Contribution</td><td><asp:TextBox ID="txt_EmployeeContribution" runat="server" /></td></tr>
                <tr><td>Employer Contribution</td><td><asp:TextBox ID="txt_EmployerContribution" runat="server" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2">
                    <input type="button" value="Save" onclick="__doPostBack('Dg_CanteenItems', 'Insert');" />
                    <input type="button" value="Cancel" onclick="Flyout_CanteenItems.Close();" />
                </td></tr>
            </table>
        </obout:Flyout>
        <asp:HiddenField ID="Hdn_CanteenItemId" runat="server" Value="0" />
        <asp:HiddenField ID="Hdn_CanteenItemName" runat="server" />
        <script type="text/javascript">
            // The form adds an item (Hdn_CanteenItemId 0) or edits the one the row's Edit link names;
            // Save raises the grid's Insert, whose handler reads the form.
            function OpenItem(link) {
                var get = function (name) { return link == null ? '' : link.getAttribute('data-' + name); };
                document.getElementById('Hdn_CanteenItemId').value = link == null ? '0' : get('id');
                document.getElementById('txt_ItemFullName').value = get('name');
                document.getElementById('txt_ItemShortName').value = get('sname');
                document.getElementById('txt_ItemCode').value = get('code');
                document.getElementById('txt_EmployeeContribution').value = get('employee');
                document.getElementById('txt_EmployerContribution').value = get('employer');
                Flyout_CanteenItems.Open();
                return false;
            }
            // The grid's Delete link names the row; the page deletes the item the hidden fields name.
            var grid_doPostBack = __doPostBack;
            __doPostBack = function (target, argument) {
                var row = /^Delete:(\d+)$/.exec(argument);
                if (target == 'Dg_CanteenItems' && row) {
                    var item = document.getElementById('item_' + row[1]);
                    document.getElementById('Hdn_CanteenItemId').value = item.getAttribute('data-id');
                    document.getElementById('Hdn_CanteenItemName').value = item.getAttribute('data-name');
                }
                grid_doPostBack(target, argument);
            };
        </script>
    </form>
</body>
</html>
