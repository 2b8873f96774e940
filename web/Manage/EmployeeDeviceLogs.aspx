<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_EmployeeDeviceLogs, 009_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Employee Punch Logs</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Employee Punch Logs</h3>
        <table class="form">
            <tr>
                <td>Device <asp:DropDownList ID="drp_FilterDevice" runat="server" AutoPostBack="true"><asp:ListItem Value="0">All</asp:ListItem></asp:DropDownList></td>
                <td>Month <asp:DropDownList ID="drp_SelectMonth" runat="server">
                    <asp:ListItem Value="1">January</asp:ListItem><asp:ListItem Value="2">February</asp:ListItem>
                    <asp:ListItem Value="3">March</asp:ListItem><asp:ListItem Value="4">April</asp:ListItem>
                    <asp:ListItem Value="5">May</asp:ListItem><asp:ListItem Value="6">June</asp:ListItem>
                    <asp:ListItem Value="7">July</asp:ListItem><asp:ListItem Value="8">August</asp:ListItem>
                    <asp:ListItem Value="9">September</asp:ListItem><asp:ListItem Value="10">October</asp:ListItem>
                    <asp:ListItem Value="11">November</asp:ListItem><asp:ListItem Value="12">December</asp:ListItem>
                </asp:DropDownList></td>
                <td>Year <asp:TextBox ID="txt_Year" runat="server" MaxLength="4" Width="50" /></td>
                <td><asp:Button ID="btn_Go" runat="server" Text="Go" /></td>
                <td><asp:Label ID="lblError" runat="server" CssClass="error" /></td>
            </tr>
        </table>
        <%-- Cells the page reads by position: 20 the attendance state (C4), 21 the verification (C5). --%>
        <obout:Grid ID="Dg_EmployeeLogRecords" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="DeviceLogId" Visible="false" />
                <obout:Column DataField="TableName" Visible="false" />
                <obout:Column DataField="UserId" Visible="false" />
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" />
                <obout:Column DataField="LogDate" HeaderText="Log Date" TemplateId="TP_LogDateFormat" />
                <obout:Column DataField="Direction" HeaderText="Direction" />
                <obout:Column DataField="DeviceId" Visible="false" />
                <obout:Column DataField="DeviceSName" HeaderText="Device" />
                <obout:Column DataField="WorkCode" HeaderText="Work Code" />
                <obout:Column DataField="EntryStatus" HeaderText="Status" />
                <obout:Column DataField="Remarks" HeaderText="Remarks" />
                <obout:Column DataField="CreatedDate" Visible="false" />
                <obout:Column DataField="LastModifiedDate" Visible="false" />
                <obout:Column DataField="EntryBy" Visible="false" />
                <obout:Column DataField="IsApproved" Visible="false" />
                <obout:Column DataField="C7" HeaderText="Entry" />
                <obout:Column DataField="Latitude" Visible="false" />
                <obout:Column DataField="Longitude" Visible="false" />
                <obout:Column DataField="DeviceFName" Visible="false" />
                <obout:Column DataField="C4" HeaderText="Att State" />
                <obout:Column DataField="C5" HeaderText="Verify Mode" />
                <obout:Column HeaderText="Edit" TemplateId="tplEditActualLeavesBtn" HeaderTemplateId="tplAddBtn" />
                <obout:Column HeaderText="Delete" AllowDelete="true" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="TP_LogDateFormat" runat="server"><Template><%# Eval("LogDate", "{0:yyyy-MM-dd HH:mm}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplEditActualLeavesBtn" runat="server"><Template>
                    <a href="#" id="log_<%# Container.RowIndex %>" onclick="return EditLog(this);" data-id="<%# Eval("DeviceLogId") %>" data-table="<%# Eval("TableName") %>"
                        data-code="<%# Eval("EmployeeCode") %>" data-userid="<%# Eval("UserId") %>" data-name="<%# Eval("EmployeeName") %>" data-date="<%# Eval("LogDate", "{0:yyyy-M-d-HH-mm}") %>"
                        data-direction="<%# Eval("Direction") %>" data-device="<%# Eval("DeviceId") %>" data-workcode="<%# Eval("WorkCode") %>" data-status="<%# Eval("EntryStatus") %>"
                        data-by="<%# Eval("EntryBy") %>">Edit</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template><a href="AssignEmployeeDeviceLogs.aspx">Add New</a></Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>

        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <table class="form">
                <%-- The page saves the punch for the code in txt_EmployeeCode, so the box is posted (not ReadOnly). --%>
                <tr><td>Employee Name</td><td><asp:TextBox ID="txt_EmployeeName" runat="server" /></td></tr>
                <tr><td>Code In Device</td><td><asp:TextBox ID="txt_EmployeeCode" runat="server" /></td></tr>
                <tr><td>Date</td><td><select id="drp_Day" runat="server"></select> <select id="drp_Month" runat="server"></select> <select id="drp_Year" runat="server"></select></td></tr>
                <tr><td>Time</td><td><asp:DropDownList ID="drp_Hour" runat="server" /> : <asp:DropDownList ID="drp_Minuts" runat="server" /></td></tr>
                <tr><td>Direction</td><td><select id="drp_Direcion" runat="server"><option value="in">in</option><option value="out">out</option></select></td></tr>
                <tr><td>Device</td><td><asp:DropDownList ID="drp_DeviceName" runat="server" /></td></tr>
                <tr><td>Work Code</td><td><asp:DropDownList ID="drp_WorkCode" runat="server" /></td></tr>
                <tr><td>Status</td><td><asp:TextBox ID="txtStatus" runat="server" MaxLength="50" /></td></tr>
                <tr><td>Approved By</td><td><asp:TextBox ID="txtApprovedBy" runat="server" MaxLength="50" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2">
                    <input type="button" value="Save" onclick="__doPostBack('Dg_EmployeeLogRecords', 'Insert');" />
                    <input type="button" value="Cancel" onclick="Flyout1.Close();" />
                </td></tr>
            </table>
            <asp:HiddenField ID="hdn_EmployeeManulEntryId" runat="server" Value="0" />
            <asp:HiddenField ID="hdn_LogTableName" runat="server" />
        </obout:Flyout>

        <script type="text/javascript">
            function Field(id) { return document.getElementById(id); }
            // The row's Edit link fills the flyout's form (the punch's device code as the code); Save raises the grid's Insert.
            function EditLog(link) {
                var get = function (name) { return link.getAttribute('data-' + name); };
                var date = get('date').split('-');
                Field('hdn_EmployeeManulEntryId').value = get('id');
                Field('hdn_LogTableName').value = get('table');
                Field('txt_EmployeeCode').value = get('userid');
                Field('txt_EmployeeName').value = get('name');
                Field('drp_Year').value = date[0]; Field('drp_Month').value = ('0' + date[1]).slice(-2); Field('drp_Day').value = ('0' + date[2]).slice(-2);
                Field('drp_Hour').value = date[3]; Field('drp_Minuts').value = date[4];
                Field('drp_Direcion').value = get('direction');
                Field('drp_DeviceName').value = get('device');
                Field('drp_WorkCode').value = get('workcode');
                Field('txtStatus').value = get('status');
                Field('txtApprovedBy').value = get('by');
                Flyout1.Open();
                return false;
            }
            // The grid's Delete link names the row; the page deletes the punch the hidden fields name.
            var grid_doPostBack = __doPostBack;
            __doPostBack = function (target, argument) {
                var row = /^Delete:(\d+)$/.exec(argument);
                if (target == 'Dg_EmployeeLogRecords' && row) {
                    var log = Field('log_' + row[1]);
                    Field('hdn_EmployeeManulEntryId').value = log.getAttribute('data-id');
                    Field('hdn_LogTableName').value = log.getAttribute('data-table');
                }
                grid_doPostBack(target, argument);
            };
        </script>
    </form>
</body>
</html>
