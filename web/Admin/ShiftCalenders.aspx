<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_ShiftCalenders, 005_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Shift Calendars</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Shift Calendars</h3>
        <obout:Grid ID="Dg_ShiftCalendar" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid"
                OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="ShiftCalendarId" Visible="false" />
                <obout:Column DataField="ShiftCalendarFullName" HeaderText="Shift Calendar" Width="200" />
                <obout:Column DataField="ShiftCalendarShortName" HeaderText="Short Name" Width="100" />
                <obout:Column HeaderText="Schedule" TemplateId="tplScheduleBtn" />
                <obout:Column HeaderText="Edit" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
                <obout:Column HeaderText="Delete" AllowDelete="true" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="tplScheduleBtn" runat="server"><Template>
                    <a href="#" onclick="return OpenSchedule(this);" data-id="<%# Eval("ShiftCalendarId") %>">Schedule</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplEditBtn" runat="server"><Template>
                    <a href="#" onclick="return OpenShiftCalendar(this);">Edit</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template>
                    <a href="#" onclick="return OpenShiftCalendar(null);">Add New</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <table class="form">
                <tr><td>Shift Calendar</td><td><asp:TextBox ID="txt_ShiftCalendarFullName" runat="server" MaxLength="100" /></td></tr>
                <tr><td>Short Name</td><td><asp:TextBox ID="txt_ShiftCalendarShortName" runat="server" MaxLength="50" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2">
                    <input type="button" value="Save" onclick="__doPostBack('Dg_ShiftCalendar', 'Insert');" />
                    <input type="button" value="Cancel" onclick="Flyout1.Close();" />
                </td></tr>
            </table>
            <asp:HiddenField ID="Hdn_ShiftCalenderId" runat="server" Value="0" />
        </obout:Flyout>
        <script type="text/javascript">
            function RowId(link) { return link.closest('tr').querySelector('[data-id]').getAttribute('data-id'); }
            function RowCell(link, i) { return link.closest('tr').cells[i].textContent.trim(); }
            // Fills the form with the shift calendar of an Edit link's row, or empty for Add.
            function OpenShiftCalendar(link) {
                document.getElementById('Hdn_ShiftCalenderId').value = link ? RowId(link) : '0';
                document.getElementById('txt_ShiftCalendarFullName').value = link ? RowCell(link, 0) : '';
                document.getElementById('txt_ShiftCalendarShortName').value = link ? RowCell(link, 1) : '';
                Flyout1.Open();
                return false;
            }
            // The calendar's schedule: its id, short name and full name, in this order.
            function OpenSchedule(link) {
                window.location = 'ShiftCalendarShedular.aspx?ShiftCalendarId=' + RowId(link) + '&ShortName=' + encodeURIComponent(RowCell(link, 1)) +
                    '&FullName=' + encodeURIComponent(RowCell(link, 0));
                return false;
            }
            // A row's Delete link deletes the shift calendar Hdn_ShiftCalenderId names: the row's.
            document.addEventListener('click', function (e) {
                var link = e.target.closest('a[href*="Delete:"]');
                if (link) { document.getElementById('Hdn_ShiftCalenderId').value = RowId(link); }
            }, true);
        </script>
    </form>
</body>
</html>
