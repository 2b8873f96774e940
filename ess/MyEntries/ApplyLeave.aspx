<%@ Page Language="C#" AutoEventWireup="false" Inherits="ApplyLeave, 002_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Apply Leave</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <obout:Window ID="wnd_ApplyLeave" runat="server" Title="Apply Leave" VisibleOnLoad="true" Width="620">
            <table class="form">
                <tr><td>Employee</td><td><asp:TextBox ID="txt_EmployeeName" runat="server" ReadOnly="true" Width="250" /></td></tr>
                <tr><td>Leave Type</td><td><asp:DropDownList ID="drp_LeaveType" runat="server" />
                    <asp:Label ID="Label2" runat="server" Text="Balance:" /> <asp:Label ID="lblBalance" runat="server" /></td></tr>
                <tr><td>Leave For</td><td>
                    <asp:RadioButtonList ID="rbtn_LeaveDays" runat="server" RepeatDirection="Horizontal">
                        <asp:ListItem Text="Full Day" Value="FullDay" Selected="True" />
                        <asp:ListItem Text="3/4 Day" Value="3/4Day" />
                        <asp:ListItem Text="1/2 Day" Value="HalfDay" />
                        <asp:ListItem Text="Quarter Day" Value="QuarterDay" />
                    </asp:RadioButtonList></td></tr>
                <tr><td>From Date</td><td>
                    <select id="drp_FromDateday" runat="server"></select><select id="drp_FromDatemonth" runat="server"></select><select id="drp_FromDateYear" runat="server"></select></td></tr>
                <tr><td>To Date</td><td>
                    <select id="drp_ToDateday" runat="server"></select><select id="drp_ToDatemonth" runat="server"></select><select id="drp_ToDateYear" runat="server"></select></td></tr>
                <tr><td>Remarks</td><td><asp:TextBox ID="txt_Remarks" runat="server" TextMode="MultiLine" Width="300" /></td></tr>
                <tr><td>Notify</td><td><asp:ListBox ID="drp_Departments" runat="server" SelectionMode="Multiple" Rows="3" Width="250" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td></td><td><asp:Button ID="btn_Save" runat="server" Text="Apply" /></td></tr>
            </table>
        </obout:Window>
        <asp:Panel ID="Panel1" runat="server">
            <h3>Leave Balance</h3>
            <asp:GridView ID="gvrLeaves" runat="server" AutoGenerateColumns="false">
                <Columns>
                    <asp:BoundField DataField="LeaveTypeId" HeaderText="Id" />
                    <asp:BoundField DataField="LeaveTypeSName" HeaderText="Leave Type" />
                    <asp:BoundField DataField="LeaveBalance" HeaderText="Balance" />
                    <asp:BoundField DataField="ActualLeaves" HeaderText="Allowed" />
                    <asp:BoundField DataField="LeaveTaken" HeaderText="Taken" />
                </Columns>
            </asp:GridView>
        </asp:Panel>
        <asp:HiddenField ID="hdn_EmployeeLeaveEntryId" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeId" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeName" runat="server" />
        <asp:HiddenField ID="hdn_IsDepartmentHead" runat="server" />
        <asp:HiddenField ID="hdn_DepartmentHeadId" runat="server" />
        <asp:HiddenField ID="hdn_LastApprovedStatus" runat="server" />
        <asp:HiddenField ID="hdn_DepartmentHeadIds" runat="server" />
    </form>
</body>
</html>
