<%@ Page Language="C#" AutoEventWireup="false" Inherits="ShiftCalendarShedular, 005_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Shift Calendar Schedule</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript" src="../scripts/ShiftCalendar.js"></script>
</head>
<body>
    <form id="form1" runat="server">
        <h3>Shift Calendar <asp:Label ID="lbl_shiftCalendarName" runat="server" /></h3>
        <table class="form">
            <tr>
                <td><asp:Label ID="Label2" runat="server" Text="Month" /></td>
                <td><asp:DropDownList ID="drp_Month" runat="server" /> <asp:DropDownList ID="drp_Year" runat="server" />
                    <asp:Button ID="btn_OK" runat="server" Text="Show" /></td>
                <td id="td_DeviceCommand" runat="server">
                    <obout:EasyMenu ID="EasyMenu1" runat="server">
                        <obout:MenuItem ID="menuItem1" runat="server" OnClientClick="ShiftCalendar_Assign(); return false;">Assign Shift</obout:MenuItem>
                        <obout:MenuSeparator ID="menuSeparator1" runat="server" />
                        <obout:MenuItem ID="menuItem4" runat="server" OnClientClick="ShiftCalendar_Update(1); return false;">Weekly Off</obout:MenuItem>
                        <obout:MenuSeparator ID="menuSeparator2" runat="server" />
                        <obout:MenuItem ID="menuItem5" runat="server" OnClientClick="ShiftCalendar_Update(0); return false;">Clear</obout:MenuItem>
                        <obout:MenuSeparator ID="menuSeparator3" runat="server" />
                    </obout:EasyMenu>
                </td>
            </tr>
        </table>
        <asp:Label ID="Label1" runat="server" Text="Click the days, then choose what to set on them." />
        <asp:PlaceHolder ID="plchld_shiftCalender" runat="server" EnableViewState="false" />
        <obout:Window ID="wnd_Shift" runat="server" Title="Assign Shift" Width="300">
            <asp:DropDownList ID="drp_Shift" runat="server" />
            <input type="button" value="OK" onclick="ShiftCalendar_Update(document.getElementById('drp_Shift').value);" />
        </obout:Window>
        <asp:Button ID="btn_Update" runat="server" Text="Update" style="display:none" />
        <asp:HiddenField ID="Hdn_ShiftIds" runat="server" />
        <asp:HiddenField ID="Hdn_SelectedShiftIds" runat="server" />
        <asp:HiddenField ID="Hdn_ShiftDates" runat="server" />
        <asp:HiddenField ID="HDN_IsUpdateMade" runat="server" />
    </form>
</body>
</html>
