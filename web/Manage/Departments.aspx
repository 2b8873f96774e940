<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_Departments, 010_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Departments</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Departments</h3>
        <obout:Grid ID="Dg_Department" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid"
                OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="DepartmentId" Visible="false" />
                <obout:Column DataField="DepartmentFName" HeaderText="Department Name" Width="200" />
                <obout:Column DataField="DepartmentSName" HeaderText="Short Name" Width="120" />
                <obout:Column DataField="Description" HeaderText="Description" Width="250" />
                <obout:Column HeaderText="Department Heads" TemplateId="tplDeptHeads" />
                <obout:Column HeaderText="Edit" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
                <obout:Column HeaderText="Delete" AllowDelete="true" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="tplDeptHeads" runat="server"><Template>
                    <a href="AssignDepartmentHeads.aspx?DeptName=<%# Eval("DepartmentSName") %>&amp;DeptId=<%# Eval("DepartmentId") %>">Heads</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplEditBtn" runat="server"><Template>
                    <a href="#" id="dept_<%# Container.RowIndex %>" data-id="<%# Eval("DepartmentId") %>" data-fname="<%# Eval("DepartmentFName") %>"
                        data-sname="<%# Eval("DepartmentSName") %>" data-description="<%# Eval("Description") %>" onclick="return OpenDepartment(this);">Edit</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template>
                    <a href="#" onclick="return OpenDepartment(null);">Add New</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <obout:Flyout ID="Flyout_Department" runat="server" style="display:none">
            <table class="form">
                <tr><td>Department Name</td><td><asp:TextBox ID="txt_DepartmentFullName" runat="server" MaxLength="100" /></td></tr>
                <tr><td>Short Name</td><td><asp:TextBox ID="txt_DepartmentShortName" runat="server" MaxLength="50" /></td></tr>
                <tr><td>Description</td><td><asp:TextBox ID="txt_Description" runat="server" MaxLength="255" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2">
                    <input type="button" value="Save" onclick="__doPostBack('Dg_Department', 'Insert');" />
                    <input type="button" value="Cancel" onclick="Flyout_Department.Close();" />
                </td></tr>
            </table>
        </obout:Flyout>
        <asp:HiddenField ID="Hdn_DepartmentId" runat="server" Value="0" />
        <asp:HiddenField ID="Hdn_DepartmentName" runat="server" />
        <script type="text/javascript">
            // The form adds a department (Hdn_DepartmentId 0) or edits the one the row's Edit link names;
            // Save raises the grid's Insert, whose handler reads the form.
            function OpenDepartment(link) {
                var get = function (name) { return link == null ? '' : link.getAttribute('data-' + name); };
                document.getElementById('Hdn_DepartmentId').value = link == null ? '0' : get('id');
                document.getElementById('txt_DepartmentFullName').value = get('fname');
                document.getElementById('txt_DepartmentShortName').value = get('sname');
                document.getElementById('txt_Description').value = get('description');
                Flyout_Department.Open();
                return false;
            }
            // The grid's Delete link names the row; the page deletes the department the hidden fields name.
            var grid_doPostBack = __doPostBack;
            __doPostBack = function (target, argument) {
                var row = /^Delete:(\d+)$/.exec(argument);
                if (target == 'Dg_Department' && row) {
                    var dept = document.getElementById('dept_' + row[1]);
                    document.getElementById('Hdn_DepartmentId').value = dept.getAttribute('data-id');
                    document.getElementById('Hdn_DepartmentName').value = dept.getAttribute('data-sname');
                }
                grid_doPostBack(target, argument);
            };
        </script>
    </form>
</body>
</html>
