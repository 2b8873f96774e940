<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_EditUserPermissions, 006_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Edit User</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript">
        function SelectCompanies(selected) {
            var options = document.getElementById('lst_EditCompanies').options;
            for (var i = 0; i < options.length; i++) { options[i].selected = selected; }
        }
        function PermissionBoxes() {
            var boxes = [], inputs = document.getElementById('div_Edittree').getElementsByTagName('input');
            for (var i = 0; i < inputs.length; i++) { if (inputs[i].type == 'checkbox' && inputs[i].name != '') { boxes.push(inputs[i]); } }
            return boxes;
        }
        function CheckPermissions(checked) {
            var boxes = PermissionBoxes();
            for (var i = 0; i < boxes.length; i++) { boxes[i].checked = checked; }
        }
        // Called by the page once it has loaded the user: ticks the boxes whose names (permission ids)
        // Hdn_EditPermissionsId lists.
        function SelectPermissions() {
            var ids = ',' + document.getElementById('Hdn_EditPermissionsId').value + ',', boxes = PermissionBoxes();
            for (var i = 0; i < boxes.length; i++) { boxes[i].checked = ids.indexOf(',' + boxes[i].name + ',') >= 0; }
        }
        // Before the save posts: the ids of the chosen companies and of the ticked boxes go in the
        // hidden fields the page reads.
        function SavePermissions() {
            var ids = [], boxes = PermissionBoxes();
            for (var i = 0; i < boxes.length; i++) { if (boxes[i].checked) { ids.push(boxes[i].name); } }
            document.getElementById('Hdn_EditPermissionsId').value = ids.join(',');
            ids = [];
            var options = document.getElementById('lst_EditCompanies').options;
            for (i = 0; i < options.length; i++) { if (options[i].selected) { ids.push(options[i].value); } }
            document.getElementById('Hdn_EditCompaniesId').value = ids.join(',');
            return true;
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <h3>Edit User</h3>
        <table class="form">
            <tr>
                <td>Login Name</td>
                <td><asp:TextBox ID="txt_EditLogin" runat="server" MaxLength="50" /></td>
            </tr>
            <tr>
                <td>New Password</td>
                <td><asp:TextBox ID="txt_EditPassword" runat="server" TextMode="Password" MaxLength="50" /></td>
            </tr>
            <tr>
                <td>Role</td>
                <td><asp:TextBox ID="txt_EditRoleName" runat="server" MaxLength="50" /></td>
            </tr>
            <tr>
                <td>eMail</td>
                <td><asp:TextBox ID="txt_Email" runat="server" MaxLength="100" /></td>
            </tr>
            <tr>
                <td>Companies</td>
                <td>
                    <select id="lst_EditCompanies" runat="server" multiple="true" size="6" style="width:230px"></select><br />
                    <asp:HyperLink ID="lnk_EditCompaniesSelectAll" runat="server" NavigateUrl="javascript:SelectCompanies(true)" Text="Select All" />
                    <asp:HyperLink ID="lnk_EditCompaniesDeSelectAll" runat="server" NavigateUrl="javascript:SelectCompanies(false)" Text="Deselect All" />
                </td>
            </tr>
            <tr>
                <td>Permissions</td>
                <td>
                    <div id="div_Edittree" runat="server"><asp:Literal ID="EditTreeview" runat="server" /></div>
                    <asp:HyperLink ID="lnk_EditPermissionsSelectAll" runat="server" NavigateUrl="javascript:CheckPermissions(true)" Text="Select All" />
                    <asp:HyperLink ID="lnk_EditPermissionsDeSelectAll" runat="server" NavigateUrl="javascript:CheckPermissions(false)" Text="Deselect All" />
                </td>
            </tr>
            <tr>
                <td colspan="2">
                    <asp:CheckBox ID="chkEditAccessInvisible" runat="server" Text="Access Invisible Items" Visible="false" />
                    <asp:CheckBox ID="chkEditIsAdmin" runat="server" Text="Is Admin" />
                    <asp:CheckBox ID="chkIsWebAPI" runat="server" Text="Web API User" />
                </td>
            </tr>
            <tr>
                <td colspan="2"><asp:Label ID="Label1" runat="server" CssClass="error" /></td>
            </tr>
            <tr>
                <td><a href="../Admin/Users2.aspx">Back to System Users</a></td>
                <td><asp:Button ID="btnSave" runat="server" Text="Save" OnClientClick="return SavePermissions();" /></td>
            </tr>
        </table>
        <asp:HiddenField ID="Hdn_EditUserId" runat="server" />
        <asp:HiddenField ID="Hdn_EditLoginUserId" runat="server" />
        <asp:HiddenField ID="Hdn_EditPermissionsId" runat="server" />
        <asp:HiddenField ID="Hdn_EditCompaniesId" runat="server" />
        <asp:HiddenField ID="Hdn_EditLoginPassword" runat="server" />
    </form>
</body>
</html>
