<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_AddEditDepartmentHeads, 005_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Department Heads</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Department Heads of <asp:Label ID="lbl_DepartmentName" runat="server" /></h3>
        <obout:Grid ID="Dg_DepartmentHeads" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid"
                OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="EmployeeId" Visible="false" />
                <obout:Column DataField="DepartmentId" Visible="false" />
                <obout:Column DataField="DepartmentSName" HeaderText="Department" />
                <obout:Column DataField="EmployeeCode" HeaderText="Code" />
                <obout:Column DataField="EmployeeName" HeaderText="Name" Width="180" />
                <obout:Column DataField="Designation" HeaderText="Designation" />
                <obout:Column DataField="Email" HeaderText="eMail" />
                <obout:Column DataField="ContactNo" HeaderText="Contact No" />
                <obout:Column DataField="LoginName" HeaderText="Login Name" />
                <obout:Column HeaderText="" TemplateId="tplDeleteBtn" HeaderTemplateId="tplAddBtn" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="tplDeleteBtn" runat="server"><Template>
                    <a href="#" onclick="return DeleteHead('<%# Eval("EmployeeId") %>', '<%# Container.Grid.UniqueID %>', <%# Container.RowIndex %>);">Delete</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template>
                    <a href="#" onclick="return AddHeads();">Add New</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" />
        <asp:HiddenField ID="hdn_DepartmentId" runat="server" />
        <asp:HiddenField ID="hdn_DepartmentName" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeId" runat="server" />
        <asp:HiddenField ID="hdn_LoginEmpName" runat="server" />
        <script type="text/javascript">
            // Heads are chosen among the employees on AssignDepartmentHeads.
            function AddHeads() {
                window.location = 'AssignDepartmentHeads.aspx?DeptName=' + encodeURIComponent(document.getElementById('hdn_DepartmentName').value) +
                    '&DeptId=' + encodeURIComponent(document.getElementById('hdn_DepartmentId').value);
                return false;
            }
            function DeleteHead(employeeId, grid, row) {
                if (confirm('Remove this department head?')) {
                    document.getElementById('hdn_EmployeeId').value = employeeId;
                    __doPostBack(grid, 'Delete:' + row);
                }
                return false;
            }
        </script>
    </form>
</body>
</html>
