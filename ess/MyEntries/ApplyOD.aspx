<%@ Page Language="C#" AutoEventWireup="false" Inherits="ApplyOD, 002_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Apply OD</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript">
        // The duration (minutes) from the begin and end time, into hdn_Duration for the server.
        function CalculateDuration() {
            var v = function (id) { return parseInt(document.getElementById(id).value, 10); };
            var minutes = (v('drp_HHEndTime') * 60 + v('drp_mmEndTime')) - (v('drp_HHBeginTime') * 60 + v('drp_mmBeginTime'));
            document.getElementById('hdn_Duration').value = minutes;
            document.getElementById('txt_Duration').value = minutes;
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <obout:Window ID="wnd_ApplyOD" runat="server" Title="Apply OD" VisibleOnLoad="true" Width="560">
            <table class="form">
                <tr><td>Employee</td><td><asp:TextBox ID="txt_EmployeeName" runat="server" ReadOnly="true" Width="250" /></td></tr>
                <tr><td>From Date</td><td>
                    <select id="drp_ddFromDate" runat="server"></select><select id="drp_mmFromDate" runat="server"></select><select id="drp_yyyyFromDate" runat="server"></select></td></tr>
                <tr><td>To Date</td><td>
                    <select id="drp_ddToDate" runat="server"></select><select id="drp_mmToDate" runat="server"></select><select id="drp_yyyyToDate" runat="server"></select></td></tr>
                <tr><td>Begin Time</td><td><asp:DropDownList ID="drp_HHBeginTime" runat="server" onchange="CalculateDuration()" />:<asp:DropDownList ID="drp_mmBeginTime" runat="server" onchange="CalculateDuration()" /></td></tr>
                <tr><td>End Time</td><td><asp:DropDownList ID="drp_HHEndTime" runat="server" onchange="CalculateDuration()" />:<asp:DropDownList ID="drp_mmEndTime" runat="server" onchange="CalculateDuration()" /></td></tr>
                <tr><td>Duration (minutes)</td><td><asp:TextBox ID="txt_Duration" runat="server" ReadOnly="true" /></td></tr>
                <tr><td>Remarks</td><td><asp:TextBox ID="txt_Remarks" runat="server" TextMode="MultiLine" Width="300" /></td></tr>
                <tr><td>Notify</td><td><asp:ListBox ID="drp_Departments" runat="server" SelectionMode="Multiple" Rows="3" Width="250" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td></td><td><asp:Button ID="btn_Save" runat="server" Text="Apply" OnClientClick="CalculateDuration();" /></td></tr>
            </table>
        </obout:Window>
        <asp:HiddenField ID="hdn_EmployeeLeaveEntryId" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeId" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeName" runat="server" />
        <asp:HiddenField ID="hdn_IsDepartmentHead" runat="server" />
        <asp:HiddenField ID="hdn_DepartmentHeadId" runat="server" />
        <asp:HiddenField ID="hdn_LastApprovedStatus" runat="server" />
        <asp:HiddenField ID="hdn_DepartmentHeadIds" runat="server" />
        <asp:HiddenField ID="hdn_Duration" runat="server" Value="0" />
    </form>
</body>
</html>
