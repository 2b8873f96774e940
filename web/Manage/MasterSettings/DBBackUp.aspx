<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_MasterSettings_DBBackUp, 009_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Master Settings</title>
    <link rel="stylesheet" href="../../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <obout:Window ID="MasterSettings" runat="server" Title="Master Settings" VisibleOnLoad="true" Width="600">
            <table class="form">
                <tr><td colspan="2"><asp:CheckBox ID="chk_EmployeeCodeindeviceisnotsame" runat="server" Text="Employee code and employee code in device are the same" /></td></tr>
                <tr><td colspan="2"><asp:CheckBox ID="chk_FixedShift" runat="server" Text="Fixed shift" /></td></tr>
                <tr><td>Shift Begin Time</td><td><asp:DropDownList ID="msktxt_hhBeginTime" runat="server" /> : <asp:DropDownList ID="msktxt_mmBeginTime" runat="server" /></td></tr>
                <tr><td>Shift End Time</td><td><asp:DropDownList ID="msktxt_hhEndTime" runat="server" /> : <asp:DropDownList ID="msktxt_mmEndTime" runat="server" /></td></tr>
                <tr><td>Attendance Year Starts On</td><td><asp:DropDownList ID="drp_Date" runat="server" /> <asp:DropDownList ID="drp_Month" runat="server" /></td></tr>
                <tr><td>Punch Begin Duration (mins)</td><td><asp:TextBox ID="txt_PunchbeginDuration" runat="server" /></td></tr>
                <tr><td>Minimum Difference Between Two Punches (mins)</td><td><asp:TextBox ID="txt_DiffBetweenTwoPunch" runat="server" /></td></tr>
                <tr><td>Shift Of A Day Without One</td><td><select id="drp_IsAutoShift" runat="server">
                    <option value="Auto Shift">Auto Shift</option><option value="Previous Day Shift">Previous Day Shift</option></select></td></tr>
                <tr><td><asp:CheckBox ID="chk_AutoBackup" runat="server" Text="Automatic database backup every" AutoPostBack="true" /></td>
                    <td><asp:DropDownList ID="drp_DaysBackup" runat="server" /> days</td></tr>
                <tr><td>Backup Folder</td><td><asp:TextBox ID="txt_Path" runat="server" ReadOnly="true" Width="350" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_Error" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2"><asp:Button ID="Btn_Save" runat="server" Text="Save" /></td></tr>
            </table>
        </obout:Window>
        <asp:HiddenField ID="hdn_FixedShift" runat="server" />
    </form>
</body>
</html>
