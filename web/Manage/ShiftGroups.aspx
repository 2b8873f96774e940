<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_ShiftGroups, 009_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Shift Groups</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Shift Groups</h3>
        <asp:HiddenField ID="Hdn_ShiftGroupId" runat="server" Value="0" />
        <%-- Edit and Delete act on the first row selected. --%>
        <obout:Grid ID="Dg_ShiftGroup" runat="server">
            <Columns>
                <obout:Column DataField="ShiftGroupId" Visible="false" />
                <obout:Column DataField="ShiftGroupFName" HeaderText="Shift Group Name" Width="200" />
                <obout:Column DataField="ShiftGroupSName" HeaderText="Short Name" Width="120" />
                <obout:Column DataField="Shifts" HeaderText="Allowed Shifts" Width="250" />
                <obout:Column HeaderText="" HeaderTemplateId="tplCommand" />
                <obout:Column HeaderText="" HeaderTemplateId="tplAddBtn" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="tplCommand" runat="server"><Template>
                    <asp:LinkButton ID="lnkEdit" runat="server" OnClick="lnkEdit_Click">Edit</asp:LinkButton>
                    <asp:LinkButton ID="lnkDelete" runat="server" OnClick="lnkDelete_Click" OnClientClick="return confirm('Delete the selected shift group?');">Delete</asp:LinkButton>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template>
                    <asp:LinkButton ID="lnkAdd" runat="server" OnClick="lnkAdd_Click">Add New</asp:LinkButton>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <obout:Window ID="wnd_ShiftGroupDeatils" runat="server" Title="Shift Group" Width="500">
            <table class="form">
                <tr><td>Shift Group Name</td><td colspan="2"><asp:TextBox ID="txt_ShiftGroupName" runat="server" MaxLength="100" /></td></tr>
                <tr><td>Short Name</td><td colspan="2"><asp:TextBox ID="txt_Shortname" runat="server" MaxLength="50" /></td></tr>
                <tr>
                    <td>Available Shifts<br /><asp:ListBox ID="lst_AvailableShift" runat="server" SelectionMode="Multiple" Rows="8" /></td>
                    <td>
                        <input type="button" id="btn_next" runat="server" value="&gt;" onclick="MoveShifts('lst_AvailableShift', 'lst_AllowedShift', false);" /><br />
                        <input type="button" id="btn_NextAll" runat="server" value="&gt;&gt;" onclick="MoveShifts('lst_AvailableShift', 'lst_AllowedShift', true);" /><br />
                        <input type="button" id="btn_Previous" runat="server" value="&lt;" onclick="MoveShifts('lst_AllowedShift', 'lst_AvailableShift', false);" /><br />
                        <input type="button" id="btn_PreviousAll" runat="server" value="&lt;&lt;" onclick="MoveShifts('lst_AllowedShift', 'lst_AvailableShift', true);" />
                    </td>
                    <td>Allowed Shifts<br /><asp:ListBox ID="lst_AllowedShift" runat="server" SelectionMode="Multiple" Rows="8" /></td>
                </tr>
                <tr><td colspan="3"><asp:Button ID="btn_OK" runat="server" Text="Save" OnClientClick="return CopyShiftLists();" /></td></tr>
            </table>
        </obout:Window>
        <asp:HiddenField ID="Hdn_ExportName" runat="server" />
        <asp:HiddenField ID="Hdn_ExportValueName" runat="server" />
        <asp:HiddenField ID="Hdn_SourceExportName" runat="server" />
        <asp:HiddenField ID="Hdn_SourceExportValueName" runat="server" />
        <script type="text/javascript">
            function MoveShifts(from, to, all) {
                var source = document.getElementById(from), target = document.getElementById(to);
                for (var i = source.options.length - 1; i >= 0; i--) {
                    if (all || source.options[i].selected) { var option = source.options[i]; source.remove(i); option.selected = false; target.add(option); }
                }
            }
            // Save sends both lists in the hidden fields (values and names, each ending with a comma);
            // the lists themselves post nothing, as their items were moved here.
            function CopyShiftLists() {
                var lists = [['lst_AllowedShift', 'Hdn_ExportValueName', 'Hdn_ExportName'], ['lst_AvailableShift', 'Hdn_SourceExportValueName', 'Hdn_SourceExportName']];
                for (var l = 0; l < lists.length; l++) {
                    var list = document.getElementById(lists[l][0]), values = '', names = '';
                    for (var i = 0; i < list.options.length; i++) { values += list.options[i].value + ','; names += list.options[i].text + ','; list.options[i].selected = false; }
                    document.getElementById(lists[l][1]).value = values;
                    document.getElementById(lists[l][2]).value = names;
                }
                return true;
            }
        </script>
    </form>
</body>
</html>
