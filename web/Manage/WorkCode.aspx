<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_WorkCode, 005_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Work Codes</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript">
        // The form in Flyout1 adds a work code (Hdn_WorkCodeId empty) or edits the one Hdn_WorkCodeId
        // names; Save raises the grid's InsertCommand, whose handler reads the form's fields.
        function WorkCodeCells(link) {
            return link.closest('tr').cells;
        }
        function OpenWorkCode(code, name, description) {
            document.getElementById('Hdn_WorkCodeId').value = code;
            document.getElementById('drp_WorkCode').value = code == '' ? '0' : code;
            document.getElementById('txt_WorkCodeName').value = name;
            document.getElementById('txt_Description').value = description;
            document.getElementById('Lbl_InvalidError').innerHTML = '';
            Flyout1.Open();
            return false;
        }
        function EditWorkCode(link) {
            var cells = WorkCodeCells(link);
            return OpenWorkCode(cells[0].textContent, cells[1].textContent, cells[2].textContent);
        }
        function DeleteWorkCode(link, grid, row) {
            if (confirm('Delete this work code?')) {
                document.getElementById('Hdn_WorkCodeId').value = WorkCodeCells(link)[0].textContent;
                __doPostBack(grid, 'Delete:' + row);
            }
            return false;
        }
        function SaveWorkCode(grid) {
            __doPostBack(grid, 'Insert');
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Work Codes</h3>
        <obout:Grid ID="Dg_WorkCode" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid"
                OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="WorkCode" HeaderText="Work Code" Width="80" />
                <obout:Column DataField="WorkCodeName" HeaderText="Work Code Name" Width="200" />
                <obout:Column DataField="Description" HeaderText="Description" Width="250" />
                <obout:Column HeaderText="" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" Width="110" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="tplEditBtn" runat="server"><Template>
                    <a href="#" onclick="return EditWorkCode(this);">Edit</a>
                    <a href="#" onclick="return DeleteWorkCode(this, '<%# Container.Grid.UniqueID %>', <%# Container.RowIndex %>);">Delete</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template>
                    <a href="#" onclick="return OpenWorkCode('', '', '');">Add New</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <table class="form">
                <tr>
                    <td>Work Code</td>
                    <td><asp:DropDownList ID="drp_WorkCode" runat="server" /></td>
                </tr>
                <tr>
                    <td>Work Code Name</td>
                    <td><asp:TextBox ID="txt_WorkCodeName" runat="server" MaxLength="100" /></td>
                </tr>
                <tr>
                    <td>Description</td>
                    <td><asp:TextBox ID="txt_Description" runat="server" MaxLength="255" /></td>
                </tr>
                <tr>
                    <td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td>
                </tr>
                <tr>
                    <td colspan="2">
                        <input type="button" value="Save" onclick="SaveWorkCode('Dg_WorkCode');" />
                        <input type="button" value="Cancel" onclick="Flyout1.Close();" />
                    </td>
                </tr>
            </table>
            <asp:HiddenField ID="Hdn_WorkCodeId" runat="server" />
        </obout:Flyout>
    </form>
</body>
</html>
