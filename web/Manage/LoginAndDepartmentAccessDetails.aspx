<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_LoginAndDepartmentAccessDetails, 005_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Login and Department Access</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3><asp:Label ID="lbl_EmployeeDetails" runat="server" /></h3>
        <table class="form">
            <tr><td>Login Name</td><td><asp:TextBox ID="txt_LoginName" runat="server" MaxLength="50" /></td></tr>
            <tr><td>Password</td><td><asp:TextBox ID="txt_Password" runat="server" TextMode="Password" MaxLength="50" /> (empty keeps the password)</td></tr>
        </table>
        <p>The departments whose entries the employee may see and approve:</p>
        <obout:Grid ID="Dg_Department" runat="server">
            <Columns>
                <obout:Column HeaderText="" TemplateId="CheckTemplate" HeaderTemplateId="CheckAllTemplate" Width="30" />
                <obout:Column DataField="DepartmentId" Visible="false" />
                <obout:Column DataField="DepartmentFName" HeaderText="Department" Width="200" />
                <obout:Column DataField="DepartmentSName" HeaderText="Short Name" />
            </Columns>
            <Templates>
                <%-- chk_grid_<DepartmentId>: the page's script ticks those of the departments given. --%>
                <obout:GridTemplate ID="CheckTemplate" runat="server"><Template>
                    <input type="checkbox" name="chk_grid_<%# Eval("DepartmentId") %>" onclick="SelectDeselect(this);" />
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="CheckAllTemplate" runat="server"><Template>
                    <input type="checkbox" title="All" onclick="var boxes = document.querySelectorAll('input[name^=chk_grid_]'); for (var i = 0; i < boxes.length; i++) { if (boxes[i].checked != this.checked) { boxes[i].click(); } }" />
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <asp:HiddenField ID="hdn_CheckedBranches" runat="server" />
        <asp:HiddenField ID="hdn_EmployeePasword" runat="server" />
        <p><asp:Button ID="btn_Update" runat="server" Text="Update" />
            <asp:Label ID="lbl_Error" runat="server" CssClass="error" /></p>
        <script type="text/javascript">
            // A department's box selects its row in the grid (the selection the page saves).
            function SelectDeselect(box) {
                box.closest('tr').querySelector('input[name="Dg_Department$sel"]').checked = box.checked;
            }
            function stopEventPropagation(e) {
                if (e) { e.stopPropagation(); }
            }
        </script>
    </form>
</body>
</html>
