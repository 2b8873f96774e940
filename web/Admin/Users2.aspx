<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_Users2, 006_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - System Users</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="Header1" runat="server" />
        <obout:Grid ID="grid_SystemUsers" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid"
                OnInsertCommand="InsertRecord" OnUpdateCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="UserId" Visible="false" />
                <obout:Column DataField="LoginName" HeaderText="Login Name" Width="150" />
                <obout:Column DataField="Role" HeaderText="Role" Width="120" />
                <obout:Column DataField="IsAdmin" HeaderText="Is Admin" />
                <obout:Column DataField="AccessI" HeaderText="Access Invisible" />
                <obout:Column DataField="IsWebAPI" HeaderText="Web API" />
                <obout:Column DataField="CompaniesIds" Visible="false" />
                <obout:Column DataField="LoginPassword" Visible="false" />
                <obout:Column DataField="C1" Visible="false" />
                <obout:Column HeaderText="Edit" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
                <obout:Column HeaderText="Delete" AllowDelete="true" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="tplEditBtn" runat="server"><Template>
                    <a id="user_<%# Container.RowIndex %>" data-id="<%# Eval("UserId") %>" data-name="<%# Eval("LoginName") %>"
                        href="../Manage/EditUserPermissions.aspx?Id=<%# Eval("UserId") %>&amp;CompanyIds=<%# Eval("CompaniesIds") %>"
                        data-role="<%# Eval("Role") %>" data-admin="<%# Eval("IsAdmin") %>" data-access="<%# Eval("AccessI") %>"
                        data-webapi="<%# Eval("IsWebAPI") %>" data-password="<%# Eval("LoginPassword") %>" data-email="<%# Eval("C1") %>">Edit</a>
                    <a href="#" onclick="return EditUser(<%# Container.RowIndex %>);">Quick Edit</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template>
                    <a href="#" onclick="NewUser();return false;">Add New</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <obout:Flyout ID="Flyout1" runat="server">
            <h3>New User</h3>
            <table class="form">
                <tr>
                    <td>Login Name</td>
                    <td><asp:TextBox ID="txt_Login" runat="server" MaxLength="50" /></td>
                </tr>
                <tr>
                    <td>Password</td>
                    <td><asp:TextBox ID="txt_Password" runat="server" TextMode="Password" MaxLength="50" /></td>
                </tr>
                <tr>
                    <td>Role</td>
                    <td><asp:TextBox ID="txt_RoleName" runat="server" MaxLength="50" /></td>
                </tr>
                <tr>
                    <td>eMail</td>
                    <td><asp:TextBox ID="txt_Email" runat="server" MaxLength="100" /></td>
                </tr>
                <tr>
                    <td>Companies</td>
                    <td>
                        <select id="lst_Companies" runat="server" multiple="true" size="6" style="width:230px"></select><br />
                        <asp:HyperLink ID="lnk_CompaniesSelectAll" runat="server" NavigateUrl="javascript:SelectCompanies(true)" Text="Select All" />
                        <asp:HyperLink ID="lnk_CompaniesDeSelectAll" runat="server" NavigateUrl="javascript:SelectCompanies(false)" Text="Deselect All" />
                    </td>
                </tr>
                <tr>
                    <td>Permissions</td>
                    <td>
                        <div id="div_tree" runat="server"><asp:Literal ID="TreeView" runat="server" /></div>
                        <asp:HyperLink ID="lnk_PermissionsSelectAll" runat="server" NavigateUrl="javascript:CheckPermissions(true)" Text="Select All" />
                        <asp:HyperLink ID="lnk_PermissionsDeSelectAll" runat="server" NavigateUrl="javascript:CheckPermissions(false)" Text="Deselect All" />
                    </td>
                </tr>
                <tr>
                    <td colspan="2">
                        <asp:CheckBox ID="chkAccessInvisible" runat="server" Text="Access Invisible Items" Visible="false" />
                        <asp:CheckBox ID="chkIsAdmin" runat="server" Text="Is Admin" />
                        <asp:CheckBox ID="chkIsWebAPI" runat="server" Text="Web API User" />
                    </td>
                </tr>
                <tr>
                    <td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td>
                </tr>
                <tr>
                    <td colspan="2"><input type="button" value="Save" onclick="SaveUser();" /></td>
                </tr>
            </table>
        </obout:Flyout>
        <asp:HiddenField ID="Hdn_UserId" runat="server" Value="0" />
        <asp:HiddenField ID="Hdn_UserName" runat="server" />
        <asp:HiddenField ID="Hdn_LoginUserId" runat="server" />
        <asp:HiddenField ID="Hdn_PermissionsId" runat="server" />
        <asp:HiddenField ID="Hdn_CompaniesId" runat="server" />
        <asp:HiddenField ID="Hdn_LoginPassword" runat="server" />
        <script type="text/javascript">
            function SelectCompanies(selected) {
                var options = document.getElementById('lst_Companies').options;
                for (var i = 0; i < options.length; i++) { options[i].selected = selected; }
            }
            function CheckPermissions(checked) {
                var boxes = document.getElementById('div_tree').getElementsByTagName('input');
                for (var i = 0; i < boxes.length; i++) { if (boxes[i].type == 'checkbox') { boxes[i].checked = checked; } }
            }
            var editRow = -1;
            function NewUser() {
                var fields = ['txt_Login', 'txt_Password', 'txt_RoleName', 'txt_Email'];
                for (var i = 0; i < fields.length; i++) { document.getElementById(fields[i]).value = ''; }
                editRow = -1;
                SelectCompanies(false);
                CheckPermissions(false);
                document.getElementById('txt_Login').focus();
            }
            function CheckBox(id, value) {
                var box = document.getElementById(id);
                if (box) { box.checked = value == '-1'; }
            }
            // The form edits the row's user (Hdn_UserId its id): its login, role, e-mail, flags and companies
            // from the row; the permissions ticked anew replace the user's, and its stored password
            // stays unless a new one is typed.
            function EditUser(row) {
                var user = document.getElementById('user_' + row);
                NewUser();
                editRow = row;
                document.getElementById('Hdn_UserId').value = user.getAttribute('data-id');
                document.getElementById('Hdn_LoginPassword').value = user.getAttribute('data-password');
                document.getElementById('txt_Login').value = user.getAttribute('data-name');
                document.getElementById('txt_RoleName').value = user.getAttribute('data-role');
                document.getElementById('txt_Email').value = user.getAttribute('data-email');
                CheckBox('chkIsAdmin', user.getAttribute('data-admin'));
                CheckBox('chkAccessInvisible', user.getAttribute('data-access'));
                CheckBox('chkIsWebAPI', user.getAttribute('data-webapi'));
                var ids = ',' + user.href.split('CompanyIds=')[1], options = document.getElementById('lst_Companies').options;
                for (var i = 0; i < options.length; i++) { options[i].selected = ids.indexOf(',' + options[i].value + ',') >= 0; }
                return false;
            }
            // The form adds a user (Hdn_UserId 0) or edits the row's: the ids of the chosen companies and
            // of the ticked permission boxes (their names) go in the hidden fields the page reads, and
            // the grid's Insert or Update command posts them.
            function SaveUser() {
                var ids = [], boxes = document.getElementById('div_tree').getElementsByTagName('input');
                for (var i = 0; i < boxes.length; i++) {
                    if (boxes[i].type == 'checkbox' && boxes[i].checked && boxes[i].name != '') { ids.push(boxes[i].name); }
                }
                document.getElementById('Hdn_PermissionsId').value = ids.join(',');
                ids = [];
                var options = document.getElementById('lst_Companies').options;
                for (i = 0; i < options.length; i++) { if (options[i].selected) { ids.push(options[i].value); } }
                document.getElementById('Hdn_CompaniesId').value = ids.join(',');
                if (editRow < 0) { document.getElementById('Hdn_UserId').value = '0'; }
                __doPostBack('grid_SystemUsers', editRow < 0 ? 'Insert' : 'Update:' + editRow);
            }
            // The grid's Delete link names the row; the page deletes the user the hidden fields name.
            var grid_doPostBack = __doPostBack;
            __doPostBack = function (target, argument) {
                var row = /^Delete:(\d+)$/.exec(argument);
                if (target == 'grid_SystemUsers' && row) {
                    var user = document.getElementById('user_' + row[1]);
                    document.getElementById('Hdn_UserId').value = user.getAttribute('data-id');
                    document.getElementById('Hdn_UserName').value = user.getAttribute('data-name');
                }
                grid_doPostBack(target, argument);
            };
        </script>
    </form>
</body>
</html>
