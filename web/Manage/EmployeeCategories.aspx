<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_EmployeeCategories, 009_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Employee Categories</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Employee Categories</h3>
        <obout:Grid ID="Dg_Category" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid"
                OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="CategoryId" Visible="false" />
                <obout:Column DataField="CategoryFName" HeaderText="Category Name" Width="180" />
                <obout:Column DataField="CategorySName" HeaderText="Short Name" Width="100" />
                <obout:Column DataField="OvertimeFormula" HeaderText="OT Formula" Width="180" />
                <obout:Column DataField="MinOT" HeaderText="Min OT" />
                <obout:Column DataField="MaxOT" HeaderText="Max OT" />
                <obout:Column DataField="GraceTime" HeaderText="Grace Time" />
                <obout:Column DataField="EarlyGoingGraceTime" HeaderText="Early Going Grace" />
                <obout:Column DataField="WeeklyOff1" HeaderText="Weekly Off 1" />
                <obout:Column DataField="WeeklyOff2" HeaderText="Weekly Off 2" />
                <obout:Column DataField="WhichSaturday" HeaderText="Weeks" />
                <obout:Column DataField="SundayWeeklyOff" Visible="false" />
                <obout:Column DataField="SaturdayWeeklyOff" Visible="false" />
                <obout:Column DataField="ForMissedPunch" Visible="false" />
                <obout:Column DataField="ConsiderEarlyPunch" Visible="false" />
                <obout:Column DataField="ConsiderLatePunch" Visible="false" />
                <obout:Column DataField="ConsiderFirstLastPunch" Visible="false" />
                <obout:Column DataField="DeductBreakHours" Visible="false" />
                <obout:Column DataField="CalculateHalfDay" Visible="false" />
                <obout:Column DataField="HalfDayMins" Visible="false" />
                <obout:Column DataField="CalculateAbsentDay" Visible="false" />
                <obout:Column DataField="AbsentDayMins" Visible="false" />
                <obout:Column DataField="PCalculateHalfDay" Visible="false" />
                <obout:Column DataField="PHalfDayMins" Visible="false" />
                <obout:Column DataField="PCalculateAbsentDay" Visible="false" />
                <obout:Column DataField="PAbsentDayMins" Visible="false" />
                <obout:Column DataField="MarkWOandHAsAbsent" Visible="false" />
                <obout:Column DataField="MarkWOandHAsPreDayAbsent" Visible="false" />
                <obout:Column DataField="MarkWOandHAsBothDayAbsent" Visible="false" />
                <obout:Column DataField="MarkAsAbsentForLate" Visible="false" />
                <obout:Column DataField="ContiousLateDay" Visible="false" />
                <obout:Column DataField="AbsentDayType" Visible="false" />
                <obout:Column DataField="ChkMarkHalfDayLate" Visible="false" />
                <obout:Column DataField="MarkHalfDayLateMins" Visible="false" />
                <obout:Column DataField="ChkMarkEarlyGoing" Visible="false" />
                <obout:Column DataField="MarkHalfDayEarlyGoingMins" Visible="false" />
                <obout:Column HeaderText="Edit" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
                <obout:Column HeaderText="Delete" AllowDelete="true" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="tplEditBtn" runat="server"><Template>
                    <a href="#" id="category_<%# Container.RowIndex %>" onclick="return OpenCategory(this);" data-id="<%# Eval("CategoryId") %>"
                        data-txt_categoryfname="<%# Eval("CategoryFName") %>" data-txt_categorysname="<%# Eval("CategorySName") %>" data-drp_otformula="<%# Eval("OvertimeFormula") %>"
                        data-txt_minot="<%# Eval("MinOT") %>" data-txt_maxot="<%# Eval("MaxOT") %>" data-txt_gracetime="<%# Eval("GraceTime") %>"
                        data-txt_gracetimeearlygoing="<%# Eval("EarlyGoingGraceTime") %>" data-chk_weeklyoff1="<%# Eval("SundayWeeklyOff") %>" data-drp_weeklyoff1="<%# Eval("WeeklyOff1") %>"
                        data-chk_weeklyoff2="<%# Eval("SaturdayWeeklyOff") %>" data-drp_weeklyoff2="<%# Eval("WeeklyOff2") %>" data-weeks="<%# Eval("WhichSaturday") %>"
                        data-chk_neglectlastinpunch="<%# Eval("ForMissedPunch") %>" data-chk_donotconsiderearlycomingpunch="<%# Eval("ConsiderEarlyPunch") %>"
                        data-chk_donotconsiderlategoingpunch="<%# Eval("ConsiderLatePunch") %>" data-chk_consideronlyfirstandlastpunchinattcalculatuions="<%# Eval("ConsiderFirstLastPunch") %>"
                        data-chk_deductbreakhoursfromworkduration="<%# Eval("DeductBreakHours") %>" data-chk_calculatehalfdayifworkdurationislessthan="<%# Eval("CalculateHalfDay") %>"
                        data-txt_halfdaymins="<%# Eval("HalfDayMins") %>" data-chk_calculateabsentdayifworkdurationislessthan="<%# Eval("CalculateAbsentDay") %>"
                        data-txt_absentdaymins="<%# Eval("AbsentDayMins") %>" data-chk_calculatepartialdayhalfdayifworkdurationislessthan="<%# Eval("PCalculateHalfDay") %>"
                        data-txt_calculatepartialdayhalfdayifworkdurationislessthan="<%# Eval("PHalfDayMins") %>" data-chk_calculatepartialdayabsentdayifworkdurationislessthan="<%# Eval("PCalculateAbsentDay") %>"
                        data-txt_calculatepartialdayabsentdayifworkdurationislessthan="<%# Eval("PAbsentDayMins") %>" data-chk_markwoandhasabsent="<%# Eval("MarkWOandHAsAbsent") %>"
                        data-chk_markwoandhasabsentsuffix="<%# Eval("MarkWOandHAsPreDayAbsent") %>" data-chk_markwoandhasabsentforsuffixandprefix="<%# Eval("MarkWOandHAsBothDayAbsent") %>"
                        data-chk_markabsentforcontinuos="<%# Eval("MarkAsAbsentForLate") %>" data-drp_days="<%# Eval("ContiousLateDay") %>" data-drp_contionuosabsent="<%# Eval("AbsentDayType") %>"
                        data-chk_markhalfdaylate="<%# Eval("ChkMarkHalfDayLate") %>" data-txt_markhalfdaylatemins="<%# Eval("MarkHalfDayLateMins") %>"
                        data-chk_markearlygoing="<%# Eval("ChkMarkEarlyGoing") %>" data-txt_markearlygoingmins="<%# Eval("MarkHalfDayEarlyGoingMins") %>">Edit</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template>
                    <a href="#" onclick="return OpenCategory(null);">Add New</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <table class="form">
                <tr><td>Category Name</td><td><asp:TextBox ID="txt_CategoryFName" runat="server" MaxLength="100" /></td></tr>
                <tr><td>Short Name</td><td><asp:TextBox ID="txt_CategorySName" runat="server" MaxLength="50" /></td></tr>
                <tr><td>OT Formula</td><td><select id="drp_OTFormula" runat="server"></select></td></tr>
                <tr><td>Minimum OT (mins)</td><td><asp:TextBox ID="txt_MinOT" runat="server" Text="0" /></td></tr>
                <tr><td><asp:CheckBox ID="chk_MaxOT" runat="server" Text="Maximum OT (mins)" /></td><td><asp:TextBox ID="txt_MaxOT" runat="server" Text="0" /></td></tr>
                <tr><td colspan="2"><asp:CheckBox ID="chk_NeglectLastInPunch" runat="server" Text="Neglect last in punch for missed out punch" /></td></tr>
                <tr><td>Grace time for late coming (mins)</td><td><asp:TextBox ID="txt_graceTime" runat="server" /></td></tr>
                <tr><td>Grace time for early going (mins)</td><td><asp:TextBox ID="txt_graceTimeEarlyGoing" runat="server" /></td></tr>
                <tr><td><asp:CheckBox ID="chk_WeeklyOff1" runat="server" Text="Weekly off 1" /></td><td><asp:DropDownList ID="drp_WeeklyOff1" runat="server" /></td></tr>
                <tr><td><asp:CheckBox ID="chk_WeeklyOff2" runat="server" Text="Weekly off 2" /></td><td><asp:DropDownList ID="drp_weeklyOff2" runat="server" />
                    <asp:CheckBox ID="chk_Is1WeeklyOff2" runat="server" Text="1st" /> <asp:CheckBox ID="chk_Is2WeeklyOff2" runat="server" Text="2nd" />
                    <asp:CheckBox ID="chk_Is3WeeklyOff2" runat="server" Text="3rd" /> <asp:CheckBox ID="chk_Is4WeeklyOff2" runat="server" Text="4th" />
                    <asp:CheckBox ID="chk_Is5WeeklyOff2" runat="server" Text="5th" /></td></tr>
                <tr><td colspan="2"><asp:CheckBox ID="chk_DonotconsiderEarlycomingpunch" runat="server" Text="Do not consider early coming punch" /></td></tr>
                <tr><td colspan="2"><asp:CheckBox ID="chk_DonotconsiderLateGoingpunch" runat="server" Text="Do not consider late going punch" /></td></tr>
                <tr><td colspan="2"><asp:CheckBox ID="chk_ConsiderOnlyFirstandLastPunchinAttCalculatuions" runat="server" Text="Consider only first and last punch in attendance calculations" /></td></tr>
                <tr><td colspan="2"><asp:CheckBox ID="chk_DeductBreakHoursfromWorkDuration" runat="server" Text="Deduct break hours from work duration" /></td></tr>
                <tr><td><asp:CheckBox ID="chk_CalculateHalfDayifWorkDurationislessthan" runat="server" Text="Half day if work duration is less than (mins)" /></td><td><asp:TextBox ID="txt_halfDayMins" runat="server" /></td></tr>
                <tr><td><asp:CheckBox ID="chk_CalculateAbsentDayifWorkDurationislessthan" runat="server" Text="Absent if work duration is less than (mins)" /></td><td><asp:TextBox ID="txt_AbsentDayMins" runat="server" /></td></tr>
                <tr><td><asp:CheckBox ID="chk_CalculatePartialDayHalfDayifWorkDurationislessthan" runat="server" Text="Partial day: half day if work duration is less than (mins)" /></td><td><asp:TextBox ID="txt_CalculatePartialDayHalfDayifWorkDurationislessthan" runat="server" /></td></tr>
                <tr><td><asp:CheckBox ID="chk_CalculatePartialDayAbsentDayifWorkDurationislessthan" runat="server" Text="Partial day: absent if work duration is less than (mins)" /></td><td><asp:TextBox ID="txt_CalculatePartialDayAbsentDayifWorkDurationislessthan" runat="server" /></td></tr>
                <tr><td colspan="2">Mark weekly off and holiday as absent if absent on the
                    <asp:CheckBox ID="chk_MarkWOandHAsAbsent" runat="server" Text="previous day" />
                    <asp:CheckBox ID="chk_MarkWOandHAsAbsentSuffix" runat="server" Text="next day" />
                    <asp:CheckBox ID="chk_MarkWOandHAsAbsentForSuffixAndPrefix" runat="server" Text="both days" /></td></tr>
                <tr><td><asp:CheckBox ID="chk_MarkAbsentForContinuos" runat="server" Text="Mark absent for continuous late coming of (days)" /></td><td>
                    <asp:DropDownList ID="Drp_Days" runat="server">
                        <asp:ListItem>1</asp:ListItem><asp:ListItem>2</asp:ListItem><asp:ListItem>3</asp:ListItem><asp:ListItem>4</asp:ListItem><asp:ListItem>5</asp:ListItem>
                        <asp:ListItem>6</asp:ListItem><asp:ListItem>7</asp:ListItem><asp:ListItem>8</asp:ListItem><asp:ListItem>9</asp:ListItem><asp:ListItem>10</asp:ListItem>
                    </asp:DropDownList>
                    <asp:DropDownList ID="drp_ContionuosAbsent" runat="server">
                        <asp:ListItem Value="HalfDay">Half Day</asp:ListItem><asp:ListItem Value="FullDay">Full Day</asp:ListItem>
                    </asp:DropDownList></td></tr>
                <tr><td><asp:CheckBox ID="Chk_MarkHalfDayLate" runat="server" Text="Mark half day if late by (mins)" /></td><td><asp:TextBox ID="txt_MarkHalfDayLateMins" runat="server" /></td></tr>
                <tr><td><asp:CheckBox ID="chk_MarkEarlyGoing" runat="server" Text="Mark half day if early going by (mins)" /></td><td><asp:TextBox ID="txt_MarkEarlyGoingMins" runat="server" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2">
                    <input type="button" value="Save" onclick="__doPostBack('Dg_Category', 'Insert');" />
                    <input type="button" value="Cancel" onclick="Flyout1.Close();" />
                </td></tr>
            </table>
        </obout:Flyout>
        <asp:HiddenField ID="Hdn_CategoryId" runat="server" Value="0" />
        <asp:HiddenField ID="Hdn_CategoryName" runat="server" />
        <script type="text/javascript">
            // The form adds a category (Hdn_CategoryId 0) or edits the one the row's Edit link names: each
            // data-<control> of the link fills that control (a check box is checked by -1). Save raises
            // the grid's Insert, whose handler reads the form.
            function OpenCategory(link) {
                var inputs = document.getElementById('Flyout1').querySelectorAll('input[type=text], input[type=checkbox], select');
                for (var i = 0; i < inputs.length; i++) {
                    var value = link == null ? null : link.getAttribute('data-' + inputs[i].id.toLowerCase());
                    if (inputs[i].type == 'checkbox') { inputs[i].checked = value == '-1'; }
                    else if (value != null) { inputs[i].value = value; }
                    else if (inputs[i].type == 'text') { inputs[i].value = ''; }
                }
                var weeks = link == null ? '' : ',' + link.getAttribute('data-weeks');
                for (var n = 1; n <= 5; n++) { document.getElementById('chk_Is' + n + 'WeeklyOff2').checked = weeks.indexOf(',' + n + ',') >= 0; }
                if (link != null) { document.getElementById('chk_MaxOT').checked = link.getAttribute('data-txt_maxot') != '0'; }
                document.getElementById('Hdn_CategoryId').value = link == null ? '0' : link.getAttribute('data-id');
                Flyout1.Open();
                return false;
            }
            // The grid's Delete link names the row; the page deletes the category the hidden fields name.
            var grid_doPostBack = __doPostBack;
            __doPostBack = function (target, argument) {
                var row = /^Delete:(\d+)$/.exec(argument);
                if (target == 'Dg_Category' && row) {
                    var category = document.getElementById('category_' + row[1]);
                    document.getElementById('Hdn_CategoryId').value = category.getAttribute('data-id');
                    document.getElementById('Hdn_CategoryName').value = category.getAttribute('data-txt_categorysname');
                }
                grid_doPostBack(target, argument);
            };
        </script>
    </form>
</body>
</html>
