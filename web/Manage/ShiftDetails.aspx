<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_ShiftDetails, 009_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Shifts</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Shifts</h3>
        <obout:Grid ID="Dg_Shift" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid"
                OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="ShiftId" Visible="false" />
                <obout:Column DataField="ShiftFName" HeaderText="Shift Name" Width="150" />
                <obout:Column DataField="ShiftSName" HeaderText="Short Name" Width="80" />
                <obout:Column DataField="BeginTime" HeaderText="Begin Time" />
                <obout:Column DataField="EndTime" HeaderText="End Time" />
                <obout:Column DataField="Break1Duration" HeaderText="Break 1 (mins)" />
                <obout:Column DataField="Break2Duration" HeaderText="Break 2 (mins)" />
                <obout:Column DataField="PunchBeginDuration" HeaderText="Punch Begin Before (mins)" />
                <obout:Column DataField="PunchEndDuration" HeaderText="Punch End After (mins)" />
                <obout:Column DataField="GraceTime" HeaderText="Grace Time" />
                <obout:Column DataField="PartialDay" HeaderText="Partial Day" />
                <obout:Column DataField="Break1" Visible="false" />
                <obout:Column DataField="Break1BeginTime" Visible="false" />
                <obout:Column DataField="Break1EndTime" Visible="false" />
                <obout:Column DataField="Break2" Visible="false" />
                <obout:Column DataField="Break2BeginTime" Visible="false" />
                <obout:Column DataField="Break2EndTime" Visible="false" />
                <obout:Column DataField="IsGraceTimeApplicable" Visible="false" />
                <obout:Column DataField="IsPartialDayApplicable" Visible="false" />
                <obout:Column DataField="PartialDayBeginTime" Visible="false" />
                <obout:Column DataField="PartialDayEndTime" Visible="false" />
                <obout:Column DataField="FlexibleShift" Visible="false" />
                <obout:Column HeaderText="Edit" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
                <obout:Column HeaderText="Delete" AllowDelete="true" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="tplEditBtn" runat="server"><Template>
                    <a href="#" id="shift_<%# Container.RowIndex %>" onclick="return OpenShift(this);" data-id="<%# Eval("ShiftId") %>"
                        data-txt_shiftfullname="<%# Eval("ShiftFName") %>" data-txt_shiftshortname="<%# Eval("ShiftSName") %>"
                        data-msktxt_begintime="<%# Eval("BeginTime") %>" data-msktxt_endtime="<%# Eval("EndTime") %>"
                        data-chk_break1="<%# Eval("Break1") %>" data-drp_break1begintime="<%# Eval("Break1BeginTime") %>" data-drp_break1endtime="<%# Eval("Break1EndTime") %>"
                        data-chk_break2="<%# Eval("Break2") %>" data-drp_break2begintime="<%# Eval("Break2BeginTime") %>" data-drp_break2endtime="<%# Eval("Break2EndTime") %>"
                        data-txt_punchbeginduration="<%# Eval("PunchBeginDuration") %>" data-txt_punchendduration="<%# Eval("PunchEndDuration") %>"
                        data-chk_gracetime="<%# Eval("IsGraceTimeApplicable") %>" data-txtgracetime="<%# Eval("GraceTime") %>" data-chk_flexyshift="<%# Eval("FlexibleShift") %>"
                        data-chk_partialdayon="<%# Eval("IsPartialDayApplicable") %>" data-drp_partialdayon="<%# Eval("PartialDay") %>"
                        data-drp_partialdaybegintime="<%# Eval("PartialDayBeginTime") %>" data-drp_partialdayendtime="<%# Eval("PartialDayEndTime") %>">Edit</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template>
                    <a href="#" onclick="return OpenShift(null);">Add New</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <table class="form">
                <tr><td>Shift Name</td><td><asp:TextBox ID="txt_ShiftFullName" runat="server" MaxLength="100" /></td></tr>
                <tr><td>Short Name</td><td><asp:TextBox ID="txt_ShiftShortName" runat="server" MaxLength="50" /></td></tr>
                <tr><td>Begin Time</td><td><asp:DropDownList ID="msktxt_HHBeginTime" runat="server" /> : <asp:DropDownList ID="msktxt_mmBeginTime" runat="server" /></td></tr>
                <tr><td>End Time</td><td><asp:DropDownList ID="msktxt_HHEndTime" runat="server" /> : <asp:DropDownList ID="msktxt_mmEndTime" runat="server" /></td></tr>
                <tr><td><asp:CheckBox ID="chk_Break1" runat="server" Text="Break 1" /></td><td>
                    <asp:DropDownList ID="drp_HHBreak1BeginTime" runat="server" /> : <asp:DropDownList ID="drp_mmBreak1BeginTime" runat="server" /> to
                    <asp:DropDownList ID="drp_HHBreak1EndTime" runat="server" /> : <asp:DropDownList ID="drp_mmBreak1EndTime" runat="server" /></td></tr>
                <tr><td><asp:CheckBox ID="chk_Break2" runat="server" Text="Break 2" /></td><td>
                    <asp:DropDownList ID="drp_HHBreak2BeginTime" runat="server" /> : <asp:DropDownList ID="drp_mmBreak2BeginTime" runat="server" /> to
                    <asp:DropDownList ID="drp_HHBreak2EndTime" runat="server" /> : <asp:DropDownList ID="drp_mmBreak2EndTime" runat="server" /></td></tr>
                <tr><td colspan="2"><asp:CheckBox ID="chk_FlexyShift" runat="server" Text="Flexible shift" /></td></tr>
                <tr><td><asp:CheckBox ID="chk_PunchBeginDuartion" runat="server" Text="Punch begins before shift (mins)" /></td><td><asp:TextBox ID="txt_punchbeginDuration" runat="server" /></td></tr>
                <tr><td><asp:CheckBox ID="chk_PunchEndDuartion" runat="server" Text="Punch ends after shift (mins)" /></td><td><asp:TextBox ID="txt_punchEndDuration" runat="server" /></td></tr>
                <tr><td><asp:CheckBox ID="chk_GraceTime" runat="server" Text="Grace time (mins)" /></td><td><asp:TextBox ID="txtGraceTime" runat="server" /></td></tr>
                <tr><td><asp:CheckBox ID="chk_PartialDayOn" runat="server" Text="Partial day on" /></td><td><asp:DropDownList ID="drp_PartialDayOn" runat="server" />
                    <asp:DropDownList ID="drp_PartialDayBeginTimeHH" runat="server" /> : <asp:DropDownList ID="drp_PartialDayBeginTimeMM" runat="server" /> to
                    <asp:DropDownList ID="drp_PartialDayEndTimeHH" runat="server" /> : <asp:DropDownList ID="drp_PartialDayEndTimeMM" runat="server" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2">
                    <input type="button" value="Save" onclick="__doPostBack('Dg_Shift', 'Insert');" />
                    <input type="button" value="Cancel" onclick="Flyout1.Close();" />
                </td></tr>
            </table>
        </obout:Flyout>
        <asp:HiddenField ID="Hdn_ShiftId" runat="server" Value="0" />
        <script type="text/javascript">
            function Field(id) { return document.getElementById(id); }
            // A time "HH:mm" into its hour and minute lists.
            function SetTime(hour, minute, time) {
                var parts = (time || '00:00').split(':');
                Field(hour).value = parts[0]; Field(minute).value = parts[1];
            }
            // The form adds a shift (Hdn_ShiftId 0) or edits the one the row's Edit link names; Save raises
            // the grid's Insert, whose handler reads the form.
            function OpenShift(link) {
                var get = function (name) { return link == null ? '' : link.getAttribute('data-' + name); };
                var flag = function (name) { return get(name) != '' && get(name) != '0'; };
                Field('Hdn_ShiftId').value = link == null ? '0' : get('id');
                Field('txt_ShiftFullName').value = get('txt_shiftfullname');
                Field('txt_ShiftShortName').value = get('txt_shiftshortname');
                SetTime('msktxt_HHBeginTime', 'msktxt_mmBeginTime', get('msktxt_begintime'));
                SetTime('msktxt_HHEndTime', 'msktxt_mmEndTime', get('msktxt_endtime'));
                for (var n = 1; n <= 2; n++) {
                    Field('chk_Break' + n).checked = flag('chk_break' + n);
                    SetTime('drp_HHBreak' + n + 'BeginTime', 'drp_mmBreak' + n + 'BeginTime', get('drp_break' + n + 'begintime'));
                    SetTime('drp_HHBreak' + n + 'EndTime', 'drp_mmBreak' + n + 'EndTime', get('drp_break' + n + 'endtime'));
                }
                Field('chk_FlexyShift').checked = flag('chk_flexyshift');
                Field('chk_PunchBeginDuartion').checked = flag('txt_punchbeginduration');
                Field('txt_punchbeginDuration').value = get('txt_punchbeginduration');
                Field('chk_PunchEndDuartion').checked = flag('txt_punchendduration');
                Field('txt_punchEndDuration').value = get('txt_punchendduration');
                Field('chk_GraceTime').checked = flag('chk_gracetime');
                Field('txtGraceTime').value = get('txtgracetime');
                Field('chk_PartialDayOn').checked = flag('chk_partialdayon');
                Field('drp_PartialDayOn').value = get('drp_partialdayon') || '6';
                SetTime('drp_PartialDayBeginTimeHH', 'drp_PartialDayBeginTimeMM', get('drp_partialdaybegintime'));
                SetTime('drp_PartialDayEndTimeHH', 'drp_PartialDayEndTimeMM', get('drp_partialdayendtime'));
                Flyout1.Open();
                return false;
            }
            // The grid's Delete link names the row; the page deletes the shift the hidden field names.
            var grid_doPostBack = __doPostBack;
            __doPostBack = function (target, argument) {
                var row = /^Delete:(\d+)$/.exec(argument);
                if (target == 'Dg_Shift' && row) {
                    Field('Hdn_ShiftId').value = Field('shift_' + row[1]).getAttribute('data-id');
                }
                grid_doPostBack(target, argument);
            };
        </script>
    </form>
</body>
</html>
