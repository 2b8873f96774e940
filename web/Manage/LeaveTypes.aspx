<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_LeaveTypes, 005_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Leave Types</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Leave Types</h3>
        <obout:Grid ID="Dg_Leave" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid"
                OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="LeaveTypeId" Visible="false" />
                <obout:Column DataField="LeaveTypeFName" HeaderText="Leave Type" Width="150" />
                <obout:Column DataField="LeaveTypeSName" HeaderText="Short Name" />
                <obout:Column DataField="YearlyLimit" HeaderText="Yearly Limit" />
                <obout:Column DataField="CarryforwardLimit" HeaderText="Carry Forward Limit" />
                <obout:Column DataField="Gender" HeaderText="Gender" />
                <obout:Column DataField="MarkedAs" HeaderText="Marked As" />
                <obout:Column DataField="ConsiderWeeklyOff" HeaderText="Consider Weekly Off" />
                <obout:Column DataField="ConsiderHoliday" HeaderText="Consider Holiday" />
                <obout:Column DataField="IsAllowNegativeBalance" HeaderText="Negative Balance" />
                <obout:Column DataField="Description" HeaderText="Description" />
                <obout:Column HeaderText="Edit" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
                <obout:Column HeaderText="Delete" AllowDelete="true" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="tplEditBtn" runat="server"><Template>
                    <a href="#" onclick="return OpenLeaveType(this);" data-id="<%# Eval("LeaveTypeId") %>">Edit</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template>
                    <a href="#" onclick="return OpenLeaveType(null);">Add New</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <obout:Flyout ID="Flyout_LeaveTypes" runat="server" style="display:none">
            <table class="form">
                <tr><td>Leave Type</td><td><asp:TextBox ID="txt_LeaveFName" runat="server" MaxLength="100" /></td></tr>
                <tr><td>Short Name</td><td><asp:TextBox ID="txt_LeaveSName" runat="server" MaxLength="50" /></td></tr>
                <tr><td>Yearly Limit</td><td><asp:TextBox ID="txt_YearlyLimit" runat="server" Text="0" /></td></tr>
                <tr><td>Carry Forward Limit</td><td><asp:TextBox ID="txt_CarryForwordLimit" runat="server" Text="0" /></td></tr>
                <tr><td>Gender</td><td>
                    <asp:RadioButtonList ID="rbtnlst_Gender" runat="server" RepeatDirection="Horizontal">
                        <asp:ListItem Value="All" Selected="True">All</asp:ListItem>
                        <asp:ListItem Value="Male">Male</asp:ListItem>
                        <asp:ListItem Value="Female">Female</asp:ListItem>
                    </asp:RadioButtonList>
                </td></tr>
                <tr><td>Marked As</td><td>
                    <select id="drp_markedAs" runat="server">
                        <option value="Present">Present</option>
                        <option value="Absent">Absent</option>
                    </select>
                </td></tr>
                <tr><td></td><td><asp:CheckBox ID="chk_NegativeBalance" runat="server" Text="Allow negative balance" /></td></tr>
                <tr><td></td><td><asp:CheckBox ID="Chk_considerWeeklyOff" runat="server" Text="Count weekly offs as leave" /></td></tr>
                <tr><td></td><td><asp:CheckBox ID="Chk_considerHoliday" runat="server" Text="Count holidays as leave" /></td></tr>
                <tr><td>Description</td><td><asp:TextBox ID="txt_Description" runat="server" MaxLength="255" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2">
                    <input type="button" value="Save" onclick="SaveLeaveType();" />
                    <input type="button" value="Cancel" onclick="Flyout_LeaveTypes.Close();" />
                </td></tr>
            </table>
            <asp:HiddenField ID="Hdn_LeaveTypeId" runat="server" Value="0" />
            <asp:HiddenField ID="Hdn_LeaveTypeName" runat="server" />
            <%-- The grid's record of the leave type: its gender, from the radio buttons. --%>
            <input type="hidden" id="rec_Gender" name="Dg_Leave$Gender" />
        </obout:Flyout>
        <script type="text/javascript">
            // The form's fields in the order of the row's cells (flags are -1 or 0).
            var leaveTypeFields = ['txt_LeaveFName', 'txt_LeaveSName', 'txt_YearlyLimit', 'txt_CarryForwordLimit', 'Gender', 'drp_markedAs',
                'Chk_considerWeeklyOff', 'Chk_considerHoliday', 'chk_NegativeBalance', 'txt_Description'];
            // Fills the form with the leave type of an Edit link's row, or empty for Add.
            function OpenLeaveType(link) {
                var cells = link ? link.closest('tr').cells : null;
                document.getElementById('Hdn_LeaveTypeId').value = link ? link.dataset.id : '0';
                for (var i = 0; i < leaveTypeFields.length; i++) {
                    var value = cells ? cells[i].textContent.trim() : '';
                    if (leaveTypeFields[i] == 'Gender') {
                        var radios = document.getElementsByName('rbtnlst_Gender');
                        for (var j = 0; j < radios.length; j++) { radios[j].checked = radios[j].value == (value || 'All'); }
                    } else {
                        var field = document.getElementById(leaveTypeFields[i]);
                        if (field.type == 'checkbox') { field.checked = value == '-1'; } else if (cells || field.tagName != 'SELECT') { field.value = cells ? value : field.defaultValue; }
                    }
                }
                Flyout_LeaveTypes.Open();
                return false;
            }
            function SaveLeaveType() {
                document.getElementById('rec_Gender').value = document.querySelector('input[name="rbtnlst_Gender"]:checked').value;
                __doPostBack('Dg_Leave', 'Insert');
            }
            // A row's Delete link deletes the leave type Hdn_LeaveTypeId names (the row's), named
            // in the audit log by Hdn_LeaveTypeName.
            document.addEventListener('click', function (e) {
                var link = e.target.closest('a[href*="Delete:"]');
                if (link) {
                    var row = link.closest('tr');
                    document.getElementById('Hdn_LeaveTypeId').value = row.querySelector('[data-id]').getAttribute('data-id');
                    document.getElementById('Hdn_LeaveTypeName').value = row.cells[1].textContent.trim();
                }
            }, true);
        </script>
    </form>
</body>
</html>
