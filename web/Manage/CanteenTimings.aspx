<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_CanteenTimings, 009_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Canteen Timings</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Canteen Timings</h3>
        <obout:Grid ID="Dg_CanteenTimings" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid"
                OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="CanteenTimingId" Visible="false" />
                <obout:Column DataField="CanteenTimingName" HeaderText="Timing Name" Width="200" />
                <obout:Column DataField="CanteenTimingCode" HeaderText="Short Name" Width="120" />
                <obout:Column DataField="BeginTime" HeaderText="Begin Time" Width="80" />
                <obout:Column DataField="EndTime" HeaderText="End Time" Width="80" />
                <obout:Column DataField="DefaultItem" Visible="false" />
                <obout:Column DataField="CanteenItemName" HeaderText="Default Item" Width="150" />
                <obout:Column HeaderText="Edit" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
                <obout:Column HeaderText="Delete" AllowDelete="true" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="tplEditBtn" runat="server"><Template>
                    <a href="#" id="timing_<%# Container.RowIndex %>" data-id="<%# Eval("CanteenTimingId") %>" data-name="<%# Eval("CanteenTimingName") %>"
                        data-code="<%# Eval("CanteenTimingCode") %>" data-begin="<%# Eval("BeginTime") %>" data-end="<%# Eval("EndTime") %>"
                        data-item="<%# Eval("DefaultItem") %>" onclick="return OpenTiming(this);">Edit</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template>
                    <a href="#" onclick="return OpenTiming(null);">Add New</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <obout:Flyout ID="Flyout_CanteenTimings" runat="server" style="display:none">
            <table class="form">
                <tr><td>Timing Name</td><td><asp:TextBox ID="txt_TimingFullName" runat="server" MaxLength="100" /></td></tr>
                <tr><td>Short Name</td><td><asp:TextBox ID="txt_TimingShortName" runat="server" MaxLength="50" /></td></tr>
                <tr><td>Begin Time</td><td><asp:DropDownList ID="drp_HHBeginTime" runat="server" /> : <asp:DropDownList ID="drp_mmBeginTime" runat="server" /></td></tr>
                <tr><td>End Time</td><td><asp:DropDownList ID="drp_HHEndTime" runat="server" /> : <asp:DropDownList ID="drp_mmEndTime" runat="server" /></td></tr>
                <tr><td>Default Item</td><td><asp:DropDownList ID="drp_CanteenItem" runat="server" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2">
                    <input type="button" value="Save" onclick="__doPostBack('Dg_CanteenTimings', 'Insert');" />
                    <input type="button" value="Cancel" onclick="Flyout_CanteenTimings.Close();" />
                </td></tr>
            </table>
        </obout:Flyout>
        <asp:HiddenField ID="Hdn_CanteenTimingId" runat="server" Value="0" />
        <asp:HiddenField ID="Hdn_CanteenTimingName" runat="server" />
        <script type="text/javascript">
            function Field(id) { return document.getElementById(id); }
            // The form adds a timing (Hdn_CanteenTimingId 0) or edits the one the row's Edit link names;
            // Save raises the grid's Insert, whose handler reads the form.
            function OpenTiming(link) {
                var get = function (name) { return link == null ? '' : link.getAttribute('data-' + name); };
                var begin = (get('begin') || '00:00').split(':'), end = (get('end') || '00:00').split(':');
                Field('Hdn_CanteenTimingId').value = link == null ? '0' : get('id');
                Field('txt_TimingFullName').value = get('name');
                Field('txt_TimingShortName').value = get('code');
                Field('drp_HHBeginTime').value = begin[0]; Field('drp_mmBeginTime').value = begin[1];
                Field('drp_HHEndTime').value = end[0]; Field('drp_mmEndTime').value = end[1];
                if (link != null) { Field('drp_CanteenItem').value = get('item'); }
                Flyout_CanteenTimings.Open();
                return false;
            }
            // The grid's Delete link names the row; the page deletes the timing the hidden fields name.
            var grid_doPostBack = __doPostBack;
            __doPostBack = function (target, argument) {
                var row = /^Delete:(\d+)$/.exec(argument);
                if (target == 'Dg_CanteenTimings' && row) {
                    var timing = Field('timing_' + row[1]);
                    Field('Hdn_CanteenTimingId').value = timing.getAttribute('data-id');
                    Field('Hdn_CanteenTimingName').value = timing.getAttribute('data-name');
                }
                grid_doPostBack(target, argument);
            };
        </script>
    </form>
</body>
</html>
