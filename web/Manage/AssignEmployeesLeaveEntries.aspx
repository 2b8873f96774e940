<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_AssignEmployeesLeaveEntries, 005_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Assign Leave Entries</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Assign Leave Entries</h3>
        <table class="form">
            <tr><td>Leave Type</td><td><select id="drp_LeaveType" runat="server"></select></td></tr>
            <tr><td>From</td><td><select id="drp_Fromday" runat="server"></select> <select id="drp_Frommonth" runat="server"></select> <select id="drp_FromYear" runat="server"></select></td></tr>
            <tr><td>To</td><td><select id="drp_Today" runat="server"></select> <select id="drp_Tomonth" runat="server"></select> <select id="drp_ToYear" runat="server"></select></td></tr>
            <tr><td></td><td>
                <asp:RadioButtonList ID="rbtn_LeaveDays" runat="server" RepeatDirection="Horizontal">
                    <asp:ListItem Value="FullDay" Selected="True">Full Day</asp:ListItem>
                    <asp:ListItem Value="3/4Day">3/4 Day</asp:ListItem>
                    <asp:ListItem Value="HalfDay">Half Day</asp:ListItem>
                    <asp:ListItem Value="QuarterDay">Quarter Day</asp:ListItem>
                </asp:RadioButtonList>
            </td></tr>
            <tr><td>Remarks</td><td><asp:TextBox ID="txt_Remarks" runat="server" MaxLength="255" /></td></tr>
            <tr><td></td><td><asp:CheckBox ID="chk_IsApproved" runat="server" Text="Approved" /></td></tr>
            <tr><td>Approved By</td><td><asp:TextBox ID="txt_ApprovedBy" runat="server" ReadOnly="true" /></td></tr>
            <tr><td colspan="2"><asp:Button ID="btn_AssignLeave" runat="server" Text="Assign" />
                <asp:Label ID="lbl_Message" runat="server" CssClass="error" />
                <asp:LinkButton ID="lnk_DisplayError" runat="server" Text="Display Error" Enabled="false" OnClientClick="Flyout1.Open(); return false;" /></td></tr>
        </table>
        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <asp:TextBox ID="lbl_DisplayError" runat="server" TextMode="MultiLine" Rows="8" Columns="50" ReadOnly="true" />
            <input type="button" value="Close" onclick="Flyout1.Close();" />
        </obout:Flyout>
        <asp:HiddenField ID="hdn_LoginEmpName" runat="server" />
        <obout:Grid ID="Dg_Employees" runat="server">
            <Columns>
                <obout:Column DataField="EmployeeId" Visible="false" />
                <obout:Column HeaderText="" TemplateId="CheckTemplate" HeaderTemplateId="CheckAllTemplate" Width="30" />
                <obout:Column DataField="EmployeeCode" HeaderText="Code" />
                <obout:Column DataField="EmployeeName" HeaderText="Name" Width="180" />
                <obout:Column DataField="CompanySName" HeaderText="Company" />
                <obout:Column DataField="DepartmentSName" HeaderText="Department" />
                <obout:Column DataField="Designation" HeaderText="Designation" />
            </Columns>
            <Templates>
                <%-- The row's own selection box is the grid's; these select all rows or none. --%>
                <obout:GridTemplate ID="CheckTemplate" runat="server"><Template></Template></obout:GridTemplate>
                <obout:GridTemplate ID="CheckAllTemplate" runat="server"><Template>
                    <input type="checkbox" title="All" onclick="var boxes = document.getElementsByName('Dg_Employees$sel'); for (var i = 0; i < boxes.length; i++) { boxes[i].checked = this.checked; }" />
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
    </form>
</body>
</html>
