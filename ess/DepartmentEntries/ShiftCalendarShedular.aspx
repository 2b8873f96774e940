<%@ Page Language="C#" AutoEventWireup="false" Inherits="DepartmentEntries.MyEntries_ShiftCalendarShedular, 017_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Shift Calendar</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript" src="../scripts/Common.js"></script>
    <script type="text/javascript">
        // A click on a day opens the shift window for that day ("yyyy-M-d" into Hdn_ShiftDate); OK
        // posts the shift chosen in Hdn_ShiftId.
        function MonthCell_OnClick(cell, date) {
            SetValues({ Hdn_ShiftDate: date });
            document.getElementById('lbl_ShiftDay').innerHTML = date;
            FillShifts('drp_Shift', CheckedValue('rbtnlst_ShiftType'));
            ChooseShift();
            wnd_Shift.Open();
        }
        function ChooseShift() {
            SetValues({ Hdn_ShiftId: document.getElementById('drp_Shift').value });
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <h3>Shift Calendar</h3>
        <table class="form">
            <tr><td>Employee</td><td><asp:DropDownList ID="drp_Employees" runat="server" AutoPostBack="true" /></td>
                <td><asp:Label ID="Label2" runat="server" Text="Month" /></td><td><asp:DropDownList ID="drp_Month" runat="server" /></td>
                <td><asp:DropDownList ID="drp_Year" runat="server" /></td><td><asp:Button ID="btn_OK" runat="server" Text="OK" /></td>
                <td id="td_DeviceCommand" runat="server"><asp:Label ID="lbl_Msg" runat="server" CssClass="error" /></td></tr>
        </table>
        <asp:PlaceHolder ID="plchld_shiftCalender" runat="server" />
        <obout:Window ID="wnd_Shift" runat="server" Title="Shift of the day" Width="360">
            <table class="form">
                <tr><td>Day</td><td><span id="lbl_ShiftDay"></span>
                    <span style="display:none"><asp:DropDownList ID="drp_Shiftday" runat="server" /><asp:DropDownList ID="drp_Shiftmonth" runat="server" /><asp:DropDownList ID="drp_ShiftYear" runat="server" /></span></td></tr>
                <tr><td>Shift Type</td><td><asp:RadioButtonList ID="rbtnlst_ShiftType" runat="server" RepeatDirection="Horizontal" onclick="FillShifts('drp_Shift', CheckedValue('rbtnlst_ShiftType')); ChooseShift();">
                    <asp:ListItem Value="Shift" Selected="True">Shift</asp:ListItem><asp:ListItem Value="ShiftCalendar">Shift Calendar</asp:ListItem>
                </asp:RadioButtonList></td></tr>
                <tr><td>Shift</td><td><select id="drp_Shift" onchange="ChooseShift();"></select></td></tr>
                <tr><td></td><td><input type="button" id="btn_ShiftOk" runat="server" value="OK" onserverclick="btn_ShiftOk_onserverclick" /></td></tr>
            </table>
        </obout:Window>
        <asp:HiddenField ID="Hdn_ShiftIds" runat="server" />
        <asp:HiddenField ID="Hdn_ShiftDates" runat="server" />
        <asp:HiddenField ID="HDN_IsUpdateMade" runat="server" />
        <asp:HiddenField ID="Hdn_CompanyDepartmentShiftId" runat="server" />
        <asp:HiddenField ID="hdn_ShifttsIds" runat="server" />
        <asp:HiddenField ID="hdn_Shiftts" runat="server" />
        <asp:HiddenField ID="hdn_ShifttCalendarIds" runat="server" />
        <asp:HiddenField ID="hdn_ShifttCalendar" runat="server" />
        <asp:HiddenField ID="Hdn_ShiftDate" runat="server" />
        <asp:HiddenField ID="Hdn_ShiftId" runat="server" />
    </form>
</body>
</html>
