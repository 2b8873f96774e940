<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_ShiftRoster, 010_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Shift Roster</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Shift Roster</h3>
        <obout:Grid ID="Dg_ShiftRotationMasters" runat="server" OnRebind="RebindGrid" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="ShiftRotationMasterId" Visible="false" />
                <obout:Column DataField="ShiftRotationMasterName" HeaderText="Roster" Width="200" />
                <obout:Column DataField="ShiftRotationMasterType" HeaderText="Type" Width="100" />
                <obout:Column DataField="BeginDay" HeaderText="From" TemplateId="tplBeginDay" />
                <obout:Column DataField="EndDay" HeaderText="To" TemplateId="tplEndDay" />
                <obout:Column HeaderText="" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
                <obout:Column HeaderText="Delete" AllowDelete="true" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="tplBeginDay" runat="server"><Template><%# Eval("BeginDay", "{0:yyyy-MM-dd}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplEndDay" runat="server"><Template><%# Eval("EndDay", "{0:yyyy-MM-dd}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplEditBtn" runat="server"><Template>
                    <asp:LinkButton ID="lnk_Edit" runat="server" OnClick="lnk_Edit_OnClick" Text="Edit" data-id='<%# Eval("ShiftRotationMasterId") %>'
                        data-row='<%# Container.RowIndex %>' OnClientClick="return SelectRoster(this);" />
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template>
                    <asp:LinkButton ID="lnk_Add" runat="server" OnClick="lnk_Add_OnClick" Text="Add New" />
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <asp:HiddenField ID="Hdn_ShiftRotationMasterId" runat="server" Value="0" />

        <obout:Window ID="wnd_ShiftRotationDeatils" runat="server" Title="Shift Roster" Width="700">
            <table class="form">
                <tr><td>Roster Name</td><td><asp:TextBox ID="txt_RotationMasterName" runat="server" MaxLength="100" /></td></tr>
                <tr><td>From</td><td><select id="drp_FromDateday" runat="server"></select> <select id="drp_FromDatemonth" runat="server"></select> <select id="drp_FromDateYear" runat="server"></select></td></tr>
                <tr><td>To</td><td><select id="drp_ToDateday" runat="server"></select> <select id="drp_ToDatemonth" runat="server"></select> <select id="drp_ToDateYear" runat="server"></select></td></tr>
                <tr><td>Pattern</td><td>
                    <asp:RadioButton ID="Rbtn_Daily" runat="server" GroupName="RosterType" Text="Daily" Checked="true" />
                    <asp:RadioButton ID="Rbtn_Weekly" runat="server" GroupName="RosterType" Text="Weekly" />
                    <asp:RadioButton ID="Rbtn_Monthly" runat="server" GroupName="RosterType" Text="Monthly" />
                </td></tr>
            </table>
            <asp:Label ID="Label8" runat="server" Text="Daily: the shifts of a 7-day cycle (the day of the month modulo 7)" />
            <table class="form">
                    <tr><td><asp:CheckBox ID="chk_DailyShift1" runat="server" Text="Day 1" /></td><td><asp:DropDownList ID="drp_1stDayShift" runat="server" /></td></tr>
                    <tr><td><asp:CheckBox ID="chk_DailyShift2" runat="server" Text="Day 2" /></td><td><asp:DropDownList ID="drp_2ndDayShift" runat="server" /></td></tr>
                    <tr><td><asp:CheckBox ID="chk_DailyShift3" runat="server" Text="Day 3" /></td><td><asp:DropDownList ID="drp_3rdDayShift" runat="server" /></td></tr>
                    <tr><td><asp:CheckBox ID="chk_DailyShift4" runat="server" Text="Day 4" /></td><td><asp:DropDownList ID="drp_4thDayShift" runat="server" /></td></tr>
                    <tr><td><asp:CheckBox ID="chk_DailyShift5" runat="server" Text="Day 5" /></td><td><asp:DropDownList ID="drp_5thDayShift" runat="server" /></td></tr>
                    <tr><td><asp:CheckBox ID="chk_DailyShift6" runat="server" Text="Day 6" /></td><td><asp:DropDownList ID="drp_6thDayShift" runat="server" /></td></tr>
                    <tr><td><asp:CheckBox ID="chk_DailyShift7" runat="server" Text="Day 7" /></td><td><asp:DropDownList ID="drp_7thDayShift" runat="server" /></td></tr>
            </table>
            <table class="form">
                    <tr><td><asp:Label ID="Label1" runat="server" Text="Monday" /></td><td><asp:DropDownList ID="drp_MondayShift" runat="server" /></td></tr>
                    <tr><td><asp:Label ID="Label2" runat="server" Text="Tuesday" /></td><td><asp:DropDownList ID="drp_TuesDayShift" runat="server" /></td></tr>
                    <tr><td><asp:Label ID="Label3" runat="server" Text="Wednesday" /></td><td><asp:DropDownList ID="drp_WednesDayShift" runat="server" /></td></tr>
                    <tr><td><asp:Label ID="Label4" runat="server" Text="Thursday" /></td><td><asp:DropDownList ID="drp_ThursDayShift" runat="server" /></td></tr>
                    <tr><td><asp:Label ID="Label5" runat="server" Text="Friday" /></td><td><asp:DropDownList ID="drp_FriDayShift" runat="server" /></td></tr>
                    <tr><td><asp:Label ID="Label6" runat="server" Text="Saturday" /></td><td><asp:DropDownList ID="drp_SaturdayShift" runat="server" /></td></tr>
                    <tr><td><asp:Label ID="Label7" runat="server" Text="Sunday" /></td><td><asp:DropDownList ID="drp_SundayShift" runat="server" /></td></tr>
            </table>
            <table class="form">
                    <tr><td><a href="#" onclick="return PickDay(1);"><asp:Label ID="lbl_Monthly1" runat="server" /></a></td><td><a href="#" onclick="return PickDay(2);"><asp:Label ID="lbl_Monthly2" runat="server" /></a></td><td><a href="#" onclick="return PickDay(3);"><asp:Label ID="lbl_Monthly3" runat="server" /></a></td><td><a href="#" onclick="return PickDay(4);"><asp:Label ID="lbl_Monthly4" runat="server" /></a></td><td><a href="#" onclick="return PickDay(5);"><asp:Label ID="lbl_Monthly5" runat="server" /></a></td><td><a href="#" onclick="return PickDay(6);"><asp:Label ID="lbl_Monthly6" runat="server" /></a></td><td><a href="#" onclick="return PickDay(7);"><asp:Label ID="lbl_Monthly7" runat="server" /></a></td></tr>
                    <tr><td><a href="#" onclick="return PickDay(8);"><asp:Label ID="lbl_Monthly8" runat="server" /></a></td><td><a href="#" onclick="return PickDay(9);"><asp:Label ID="lbl_Monthly9" runat="server" /></a></td><td><a href="#" onclick="return PickDay(10);"><asp:Label ID="lbl_Monthly10" runat="server" /></a></td><td><a href="#" onclick="return PickDay(11);"><asp:Label ID="lbl_Monthly11" runat="server" /></a></td><td><a href="#" onclick="return PickDay(12);"><asp:Label ID="lbl_Monthly12" runat="server" /></a></td><td><a href="#" onclick="return PickDay(13);"><asp:Label ID="lbl_Monthly13" runat="server" /></a></td><td><a href="#" onclick="return PickDay(14);"><asp:Label ID="lbl_Monthly14" runat="server" /></a></td></tr>
                    <tr><td><a href="#" onclick="return PickDay(15);"><asp:Label ID="lbl_Monthly15" runat="server" /></a></td><td><a href="#" onclick="return PickDay(16);"><asp:Label ID="lbl_Monthly16" runat="server" /></a></td><td><a href="#" onclick="return PickDay(17);"><asp:Label ID="lbl_Monthly17" runat="server" /></a></td><td><a href="#" onclick="return PickDay(18);"><asp:Label ID="lbl_Monthly18" runat="server" /></a></td><td><a href="#" onclick="return PickDay(19);"><asp:Label ID="lbl_Monthly19" runat="server" /></a></td><td><a href="#" onclick="return PickDay(20);"><asp:Label ID="lbl_Monthly20" runat="server" /></a></td><td><a href="#" onclick="return PickDay(21);"><asp:Label ID="lbl_Monthly21" runat="server" /></a></td></tr>
                    <tr><td><a href="#" onclick="return PickDay(22);"><asp:Label ID="lbl_Monthly22" runat="server" /></a></td><td><a href="#" onclick="return PickDay(23);"><asp:Label ID="lbl_Monthly23" runat="server" /></a></td><td><a href="#" onclick="return PickDay(24);"><asp:Label ID="lbl_Monthly24" runat="server" /></a></td><td><a href="#" onclick="return PickDay(25);"><asp:Label ID="lbl_Monthly25" runat="server" /></a></td><td><a href="#" onclick="return PickDay(26);"><asp:Label ID="lbl_Monthly26" runat="server" /></a></td><td><a href="#" onclick="return PickDay(27);"><asp:Label ID="lbl_Monthly27" runat="server" /></a></td><td><a href="#" onclick="return PickDay(28);"><asp:Label ID="lbl_Monthly28" runat="server" /></a></td></tr>
                    <tr><td><a href="#" onclick="return PickDay(29);"><asp:Label ID="lbl_Monthly29" runat="server" /></a></td><td><a href="#" onclick="return PickDay(30);"><asp:Label ID="lbl_Monthly30" runat="server" /></a></td><td><a href="#" onclick="return PickDay(31);"><asp:Label ID="lbl_Monthly31" runat="server" /></a></td></tr>
            </table>
            <table class="form">
                <tr><td><asp:CheckBox ID="chk_WeeklyOff1" runat="server" Text="Weekly off" /></td><td><asp:DropDownList ID="drp_WeeklyOff1" runat="server"><asp:ListItem Value="0">Sunday</asp:ListItem><asp:ListItem Value="1">Monday</asp:ListItem><asp:ListItem Value="2">Tuesday</asp:ListItem><asp:ListItem Value="3">Wednesday</asp:ListItem><asp:ListItem Value="4">Thursday</asp:ListItem><asp:ListItem Value="5">Friday</asp:ListItem><asp:ListItem Value="6">Saturday</asp:ListItem></asp:DropDownList></td></tr>
                <tr><td><asp:CheckBox ID="chk_WeeklyOff2" runat="server" Text="Second weekly off" /></td><td><asp:DropDownList ID="drp_WeeklyOff2" runat="server"><asp:ListItem Value="0">Sunday</asp:ListItem><asp:ListItem Value="1">Monday</asp:ListItem><asp:ListItem Value="2">Tuesday</asp:ListItem><asp:ListItem Value="3">Wednesday</asp:ListItem><asp:ListItem Value="4">Thursday</asp:ListItem><asp:ListItem Value="5">Friday</asp:ListItem><asp:ListItem Value="6">Saturday</asp:ListItem></asp:DropDownList>
                    <asp:DropDownList ID="drp_WeeklyOff2Type" runat="server">
                        <asp:ListItem>Every</asp:ListItem><asp:ListItem>Alt(2,4)</asp:ListItem><asp:ListItem>Alt(1,3,5)</asp:ListItem>
                        <asp:ListItem>1st</asp:ListItem><asp:ListItem>2nd</asp:ListItem><asp:ListItem>3rd</asp:ListItem><asp:ListItem>4th</asp:ListItem>
                    </asp:DropDownList></td></tr>
                <tr><td colspan="2"><asp:Button ID="btn_Save" runat="server" Text="Save" OnClientClick="return CollectMonthlyShifts();" />
                    <asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
            </table>
            <asp:HiddenField ID="Hdn_SelectedShiftIds" runat="server" />
        </obout:Window>

        <obout:Window ID="wnd_Shift" runat="server" Title="Shift of the day" Width="250">
            <asp:DropDownList ID="drp_Shift" runat="server" />
            <obout:EasyMenu ID="EasyMenu1" runat="server">
                <obout:MenuItem ID="menuItem1" runat="server" OnClientClick="SetDayShift(); return false;">OK</obout:MenuItem>
            </obout:EasyMenu>
        </obout:Window>

        <script type="text/javascript">
            function Field(id) { return document.getElementById(id); }
            // Edit works on the selected roster: the row is selected and its id put in the hidden field.
            function SelectRoster(link) {
                Field('Hdn_ShiftRotationMasterId').value = link.getAttribute('data-id');
                var boxes = document.getElementsByName('Dg_ShiftRotationMasters$sel');
                for (var i = 0; i < boxes.length; i++) { boxes[i].checked = boxes[i].value == link.getAttribute('data-row'); }
                return true;
            }
            // Monthly: a day's label shows "DD" or "DD-SHIFT"; the chosen shifts go to the page as "DD-SHIFT$...".
            var pickedDay = 0;
            function PickDay(day) { pickedDay = day; wnd_Shift.Open(); return false; }
            function SetDayShift() {
                var label = Field('lbl_Monthly' + pickedDay), list = Field('drp_Shift');
                var day = ('0' + pickedDay).slice(-2);
                label.innerHTML = list.value == '0' ? day : day + '-' + list.options[list.selectedIndex].text;
                wnd_Shift.Close();
            }
            // The grid's Delete link names the row; the page deletes the roster the hidden field names.
            var grid_doPostBack = __doPostBack;
            __doPostBack = function (target, argument) {
                var row = /^Delete:(\d+)$/.exec(argument);
                if (target == 'Dg_ShiftRotationMasters' && row) {
                    Field('Hdn_ShiftRotationMasterId').value = document.querySelector('[data-row="' + row[1] + '"]').getAttribute('data-id');
                }
                grid_doPostBack(target, argument);
            };
            function CollectMonthlyShifts() {
                var shifts = [];
                for (var day = 1; day <= 31; day++) {
                    var text = Field('lbl_Monthly' + day).innerHTML;
                    if (text.indexOf('-') > 0) { shifts.push(text); }
                }
                Field('Hdn_SelectedShiftIds').value = shifts.join('$');
                return true;
            }
        </script>
    </form>
</body>
</html>
