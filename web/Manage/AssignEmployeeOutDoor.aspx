<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_AssignEmployeeOutDoor, 005_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Assign OutDoor Entries</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Assign OutDoor Entries</h3>
        <table class="form">
            <tr><td>From</td><td><select id="drp_ddFromDate" runat="server"></select> <select id="drp_mmFromDate" runat="server"></select> <select id="drp_yyyyFromDate" runat="server"></select></td>
                <td>To</td><td><select id="drp_ddToDate" runat="server"></select> <select id="drp_mmToDate" runat="server"></select> <select id="drp_yyyyToDate" runat="server"></select></td></tr>
            <tr><td>Time</td><td><asp:DropDownList ID="drp_hhBeginTime" runat="server" onchange="OutDoorDuration();" />:<asp:DropDownList ID="drp_mmBeginTime" runat="server" onchange="OutDoorDuration();" />
                to <asp:DropDownList ID="drp_hhEndTime" runat="server" onchange="OutDoorDuration();" />:<asp:DropDownList ID="drp_mmEndTime" runat="server" onchange="OutDoorDuration();" /></td>
                <td>Second Time</td><td><asp:DropDownList ID="drp_hhBeginTime2" runat="server" onchange="OutDoorDuration();" />:<asp:DropDownList ID="drp_mmBeginTime2" runat="server" onchange="OutDoorDuration();" />
                to <asp:DropDownList ID="drp_hhEndTime2" runat="server" onchange="OutDoorDuration();" />:<asp:DropDownList ID="drp_mmEndTime2" runat="server" onchange="OutDoorDuration();" /></td></tr>
            <tr><td>Duration (min)</td><td><asp:TextBox ID="txt_Duration" runat="server" ReadOnly="true" Text="0" /></td>
                <td>Remarks</td><td><asp:TextBox ID="txt_Remarks" runat="server" MaxLength="255" /></td></tr>
            <tr><td></td><td><asp:CheckBox ID="chk_IsApproved" runat="server" Text="Approved" /></td>
                <td>Approved By</td><td><asp:TextBox ID="txt_ApprovedBy" runat="server" ReadOnly="true" /></td></tr>
            <tr><td colspan="4"><asp:Button ID="btn_AssignLeave" runat="server" Text="Assign" />
                <asp:Label ID="lbl_Error" runat="server" CssClass="error" /></td></tr>
        </table>
        <asp:HiddenField ID="hdn_Duration" runat="server" Value="0" />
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
        <script type="text/javascript">
            // The minutes of the two time slots (a slot with an end or a begin at 00:00 counts none).
            function SlotMinutes(suffix) {
                var value = function (id) { return parseInt(document.getElementById(id + suffix).value, 10); };
                var begin = value('drp_hhBeginTime') * 60 + value('drp_mmBeginTime'), end = value('drp_hhEndTime') * 60 + value('drp_mmEndTime');
                return begin == 0 || end == 0 || end < begin ? 0 : end - begin;
            }
            function OutDoorDuration() {
                var minutes = SlotMinutes('') + SlotMinutes('2');
                document.getElementById('hdn_Duration').value = minutes;
                document.getElementById('txt_Duration').value = minutes;
            }
        </script>
    </form>
</body>
</html>
