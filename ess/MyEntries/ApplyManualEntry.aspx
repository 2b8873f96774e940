<%@ Page Language="C#" AutoEventWireup="false" Inherits="MyEntries_ApplyManualEntry, 002_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Apply Manual Entry</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <obout:Window ID="wnd_ApplyOD" runat="server" Title="Apply Manual Entry" VisibleOnLoad="true" Width="560">
            <table class="form">
                <tr><td>Employee</td><td><asp:TextBox ID="txt_EmployeeName" runat="server" ReadOnly="true" Width="250" /></td></tr>
                <tr><td>Date</td><td>
                    <select id="drp_ddFromDate" runat="server"></select><select id="drp_mmFromDate" runat="server"></select><select id="drp_yyyyFromDate" runat="server"></select></td></tr>
                <tr><td>Time</td><td><asp:DropDownList ID="drp_HHBeginTime" runat="server" />:<asp:DropDownList ID="drp_mmBeginTime" runat="server" /></td></tr>
                <tr><td>Direction</td><td><select id="drp_Direcion" runat="server"><option value="in">In</option><option value="out">Out</option></select></td></tr>
                <tr><td>Device</td><td><asp:DropDownList ID="drp_DeviceName" runat="server" /></td></tr>
                <tr><td>Work Code</td><td><asp:DropDownList ID="drp_WorkCode" runat="server" /></td></tr>
                <tr><td>Remarks</td><td><asp:TextBox ID="txt_Remarks" runat="server" TextMode="MultiLine" Width="300" /></td></tr>
                <tr><td>Notify</td><td><asp:ListBox ID="drp_Departments" runat="server" SelectionMode="Multiple" Rows="3" Width="250" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td></td><td><asp:Button ID="btn_Save" runat="server" Text="Apply" /></td></tr>
            </table>
        </obout:Window>
        <asp:HiddenField ID="hdn_EmployeeLeaveEntryId" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeId" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeName" runat="server" />
        <asp:HiddenField ID="hdn_IsDepartmentHead" runat="server" />
        <asp:HiddenField ID="hdn_DepartmentHeadId" runat="server" />
        <asp:HiddenField ID="hdn_LastApprovedStatus" runat="server" />
        <asp:HiddenField ID="hdn_DepartmentHeadIds" runat="server" />
        <asp:HiddenField ID="hdn_Duration" runat="server" />
    </form>
</body>
</html>
