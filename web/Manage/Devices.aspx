<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_DeviceList, 010_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Devices</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Devices</h3>
        <table class="form">
            <tr>
                <td>Location <asp:DropDownList ID="drp_FilterLocation" runat="server" AutoPostBack="true" /></td>
                <td>Type <asp:DropDownList ID="drp_FilterDeviceType" runat="server" AutoPostBack="true">
                    <asp:ListItem Value="">Push</asp:ListItem><asp:ListItem>FaceTMP</asp:ListItem><asp:ListItem>ExternalTMP</asp:ListItem>
                    <asp:ListItem>MUAI</asp:ListItem><asp:ListItem>BIO</asp:ListItem>
                </asp:DropDownList></td>
                <td>Sort by <asp:DropDownList ID="ddlSortBy" runat="server">
                    <asp:ListItem Value="DeviceSName">Short Name</asp:ListItem><asp:ListItem Value="DeviceFName">Name</asp:ListItem>
                    <asp:ListItem Value="SerialNumber">Serial Number</asp:ListItem><asp:ListItem Value="LastPing DESC">Last Ping</asp:ListItem>
                </asp:DropDownList></td>
                <td>Page size <asp:TextBox ID="txtPageSize" runat="server" Width="40" /></td>
                <td><asp:Button ID="btnUpdate" runat="server" Text="Apply" /></td>
                <td><asp:Button ID="btnExportToExcel" runat="server" Text="Export to Excel" /></td>
            </tr>
            <tr>
                <td colspan="3">Command <asp:DropDownList ID="ddlCommand" runat="server" onchange="CommandChosen(this);" />
                    <asp:Button ID="btnClearGridSelection" runat="server" Text="Cancel" /></td>
                <td colspan="3">
                    <a id="btn_ClearLogsFromDevice" runat="server" onserverclick="btn_ClearLogsFromDevice_onserverclick">Clear Logs</a> |
                    <a id="btn_ResetTransactionStamp" runat="server" onserverclick="btn_ResetTransactionStamp_onserverclick">Reset Transaction Stamp</a> |
                    <a id="btn_ResetOpStamp" runat="server" onserverclick="btn_ResetOpStamp_onserverclick">Reset OpStamp</a> |
                    <a id="btn_RestartDevice" runat="server" onserverclick="btn_RestartDevice_onserverclick">Restart</a> |
                    <a id="btn_ClearAdminPrivilege" runat="server" onserverclick="btn_ClearAdminPrivilege_onserverclick">Clear Admin Privilege</a> |
                    <a id="A1" runat="server" onclick="Field('hidSelectedCommand').value = 'Upload Users To Device'; Field('chkSelected').checked = true;" onserverclick="btnOk_Click">Upload Users</a>
                </td>
            </tr>
        </table>
        <asp:HiddenField ID="hidSourceID" runat="server" />
        <asp:HiddenField ID="hidSelectedCommand" runat="server" />
        <asp:HiddenField ID="HiddenSelectedCommandWindow" runat="server" />

        <%-- Cell 2 is the short name the page looks at ("Mobile" is the mobile app). --%>
        <obout:Grid ID="grid_Devices" runat="server" OnRebind="RebindGrid" OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="DeviceId" Visible="false" />
                <obout:Column DataField="DeviceFName" HeaderText="Device Name" />
                <obout:Column DataField="DeviceSName" HeaderText="Short Name" />
                <obout:Column DataField="SerialNumber" HeaderText="Serial Number" />
                <obout:Column DataField="DeviceDirection" HeaderText="Direction" />
                <obout:Column DataField="DeviceLocation" HeaderText="Location" />
                <obout:Column DataField="FaceDeviceType" HeaderText="Type" />
                <obout:Column DataField="LastPing" HeaderText="Last Ping" TemplateId="LastPing_Template" />
                <obout:Column DataField="TransactionStamp" HeaderText="Transaction Stamp" />
                <obout:Column DataField="OPStamp" HeaderText="OpStamp" />
                <obout:Column DataField="TimeZone" HeaderText="Time Zone" />
                <obout:Column DataField="IpAddress" HeaderText="IP Address" />
                <obout:Column DataField="MasterId" Visible="false" />
                <obout:Column DataField="DeviceActivationCode" Visible="false" />
                <obout:Column DataField="ConnectionType" Visible="false" />
                <obout:Column DataField="TimeOut" Visible="false" />
                <obout:Column DataField="DeviceType" Visible="false" />
                <obout:Column DataField="C5" Visible="false" />
                <obout:Column DataField="C6" Visible="false" />
                <obout:Column DataField="C7" Visible="false" />
                <obout:Column HeaderText="Users" TemplateId="tplViewUsersInDeviceBtn" />
                <obout:Column HeaderText="Edit" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
                <obout:Column HeaderText="Delete" AllowDelete="true" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="LastPing_Template" runat="server"><Template><%# Eval("LastPing", "{0:yyyy-MM-dd HH:mm:ss}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplViewUsersInDeviceBtn" runat="server"><Template>
                    <a href="DeviceUsers.aspx?DeviceId=<%# Eval("DeviceId") %>&amp;MasterId=<%# Eval("MasterId") %>&amp;SerialNumber=<%# Eval("SerialNumber") %>&amp;FaceDeviceType=<%# Eval("FaceDeviceType") %>&amp;DeviceSName=<%# Eval("DeviceSName") %>">Users</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplEditBtn" runat="server"><Template>
                    <a href="#" id="device_<%# Container.RowIndex %>" onclick="return OpenDevice(this);" data-id="<%# Eval("DeviceId") %>" data-fname="<%# Eval("DeviceFName") %>"
                        data-sname="<%# Eval("DeviceSName") %>" data-serial="<%# Eval("SerialNumber") %>" data-connection="<%# Eval("ConnectionType") %>" data-ip="<%# Eval("IpAddress") %>"
                        data-location="<%# Eval("DeviceLocation") %>" data-timezone="<%# Eval("TimeZone") %>" data-timeout="<%# Eval("TimeOut") %>" data-direction="<%# Eval("DeviceDirection") %>"
                        data-face="<%# Eval("FaceDeviceType") %>" data-type="<%# Eval("DeviceType") %>" data-activation="<%# Eval("DeviceActivationCode") %>"
                        data-c5="<%# Eval("C5") %>" data-c6="<%# Eval("C6") %>" data-c7="<%# Eval("C7") %>">Edit</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template><a href="#" onclick="return OpenDevice(null);">Add New</a></Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>

        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <table class="form">
                <tr id="trDeviceName" runat="server"><td>Device Name</td><td><asp:TextBox ID="txt_DeviceFName" runat="server" MaxLength="100" /></td>
                    <td>Short Name</td><td><asp:TextBox ID="txt_DeviceShortName" runat="server" MaxLength="50" /></td></tr>
                <tr id="trSerialNumber" runat="server"><td>Serial Number</td><td><asp:TextBox ID="txt_SerialNo" runat="server" MaxLength="50" /></td>
                    <td>Connection</td><td><select id="drp_ConnectionType" runat="server"><option>Push</option><option>Tcp/IP</option></select></td></tr>
                <tr id="trIPAddress" runat="server"><td>IP Address</td><td><asp:TextBox ID="txt_IpAddress" runat="server" MaxLength="50" /></td>
                    <td>Location</td><td><obout:Combobox ID="drp_Location" runat="server" Width="150" /></td></tr>
                <tr id="trTimeZone" runat="server"><td>Time Zone</td><td><asp:TextBox ID="txt_TimeZone" runat="server" MaxLength="50" /></td>
                    <td>Time Out</td><td><asp:TextBox ID="txt_TimeOut" runat="server" MaxLength="20" /></td></tr>
                <tr id="trDeviceDirection" runat="server"><td>Direction</td><td><select id="drp_DeviceDiretion" runat="server">
                        <option>In Device</option><option>Out Device</option><option>Alternate In/Out Device</option><option>System Direction(In/Out) Device</option></select></td>
                    <td>Face Device Type</td><td><select id="drp_FaceDeviceType" runat="server"><option value="">Push</option><option>FaceTMP</option><option>ExternalTMP</option><option>MUAI</option><option>BIO</option></select></td></tr>
                <tr id="trDeviceType" runat="server"><td>Device Type</td><td colspan="3"><asp:RadioButtonList ID="rbtn_DeviceType" runat="server" RepeatDirection="Horizontal">
                        <asp:ListItem Selected="True">Attendance</asp:ListItem><asp:ListItem>Canteen</asp:ListItem><asp:ListItem>Access Control</asp:ListItem></asp:RadioButtonList></td></tr>
                <tr id="trCenterId" runat="server"><td>Center Id</td><td colspan="3"><asp:TextBox ID="txtCenterId" runat="server" /></td></tr>
                <tr id="trCenterName" runat="server"><td>User Name</td><td><asp:TextBox ID="txtUserName" runat="server" /></td>
                    <td>Password</td><td><asp:TextBox ID="txtPassword" runat="server" /></td></tr>
                <tr id="trMobileTimeZone" runat="server"><td>Mobile Time Zone</td><td colspan="3"><select id="drp_MobileTimeZone" runat="server"><option>+</option><option>-</option></select>
                    <asp:TextBox ID="txt_MobileTimeZone" runat="server" Width="60" /> (minutes, for the device named Mobile)</td></tr>
                <tr><td colspan="4"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="4"><input type="button" value="Save" onclick="SaveDevice();" /> <input type="button" value="Cancel" onclick="Flyout1.Close();" /></td></tr>
            </table>
            <asp:HiddenField ID="Hdn_DeviceId" runat="server" Value="0" />
            <asp:HiddenField ID="Hdn_SerialNumber" runat="server" />
            <asp:HiddenField ID="Hdn_DeviceName" runat="server" />
            <%-- The grid's record of the device in the form, which SaveDevice fills. --%>
            <input type="hidden" id="rec_Location" name="grid_Devices$Location" />
            <input type="hidden" id="rec_ShiftType" name="grid_Devices$ShiftType" />
            <input type="hidden" id="rec_DeviceActivationCode" name="grid_Devices$DeviceActivationCode" />
        </obout:Flyout>

        <obout:Window ID="WndClearLogs" runat="server" Title="Send the command to the devices" Width="420">
            <asp:CheckBox ID="chkSelected" runat="server" Text="Selected devices" /> <asp:CheckBox ID="chkAll" runat="server" Text="All devices listed" /><br />
            <asp:Label ID="Label3" runat="server" /><br />
            <asp:Button ID="btnOk" runat="server" Text="OK" />
        </obout:Window>
        <obout:Window ID="Wnd_ChangeDeviceDetails" runat="server" Title="Change the devices' setting" Width="420">
            <asp:CheckBox ID="chkSelected1" runat="server" Text="Selected devices" /> <asp:CheckBox ID="chkAll1" runat="server" Text="All devices listed" /><br />
            <asp:Label ID="lbl_ChangeName" runat="server" Text="New value" /> <asp:TextBox ID="txt_ChangeIpAddress" runat="server" />
            <asp:HiddenField ID="hdn_DeviceComm" runat="server" />
            <asp:Button ID="btn_SaveChange" runat="server" Text="Save" /> <asp:Label ID="lbl_Error" runat="server" CssClass="error" />
        </obout:Window>
        <obout:Window ID="WndEnrollUser" runat="server" Title="Enroll a user's fingerprint on the selected device" Width="420">
            <asp:CheckBox ID="CheckBox1" runat="server" Text="Selected device" Checked="true" Enabled="false" /><br />
            User code <asp:TextBox ID="txtDeviceCode" runat="server" /> Finger <asp:TextBox ID="txtFingerId" runat="server" Width="40" />
            <asp:CheckBox ID="chkOverwrite" runat="server" Text="Overwrite" />
            <asp:Button ID="btnEnrollOk" runat="server" Text="OK" /> <asp:Label ID="Label2" runat="server" />
        </obout:Window>
        <obout:Window ID="WndEnrollUserFace" runat="server" Title="Enroll a user's face on the selected device" Width="420">
            <asp:CheckBox ID="CheckBox2" runat="server" Text="Selected device" Checked="true" Enabled="false" /><br />
            User code <asp:TextBox ID="txtEnrollFaceDeviceCode" runat="server" /> <asp:CheckBox ID="chkEnrollFaceOverwrite" runat="server" Text="Overwrite" />
            <asp:Button ID="btnEnrollUserFaceOK" runat="server" Text="OK" /> <asp:Label ID="Label4" runat="server" />
        </obout:Window>
        <obout:Window ID="WndResetLog" runat="server" Title="Reset the log stamp from a date" Width="420">
            <asp:CheckBox ID="chkSelected2" runat="server" Text="Selected devices" /> <asp:CheckBox ID="chkAll2" runat="server" Text="All devices listed" /><br />
            <asp:Label ID="Label5" runat="server" Text="From" /> <asp:TextBox ID="txt_Date" runat="server" /> <obout:Calendar ID="DateCal" runat="server" TextBoxId="txt_Date" />
            <asp:Button ID="btnResetLogOK" runat="server" Text="OK" /> <asp:Label ID="lbl_ResetLogError" runat="server" CssClass="error" />
        </obout:Window>
        <obout:Window ID="WndGetAttLogByDatetime" runat="server" Title="Get the attendance log of a time range" Width="420">
            <asp:CheckBox ID="chkAttLogSelected" runat="server" Text="Selected devices" /> <asp:CheckBox ID="chkAttLogAll" runat="server" Text="All devices listed" /><br />
            <asp:Label ID="Label6" runat="server" Text="From" /> <asp:TextBox ID="txt_FromDateTime" runat="server" /> <obout:Calendar ID="Calendar1" runat="server" TextBoxId="txt_FromDateTime" />
            <asp:Label ID="Label8" runat="server" Text="To" /> <asp:TextBox ID="txt_ToDateTime" runat="server" /> <obout:Calendar ID="Calendar2" runat="server" TextBoxId="txt_ToDateTime" />
            <asp:Button ID="btn_GetAttLog" runat="server" Text="OK" /> <asp:Label ID="Label7" runat="server" />
        </obout:Window>

        <script type="text/javascript">
            function Field(id) { return document.getElementById(id); }
            // A command opens its window: the settings' window (hdn_DeviceComm names the setting), the
            // enroll, reset-log and attendance-log windows, or the common one whose OK sends it.
            var settings = { 'Change Ip Address': 'Ip Address', 'Change Card Key': 'Card Key', 'Change SubnetMask': 'SubnetMask',
                'Change GateWay': 'GateWay', 'Change WebServerIP': 'WebServerIP', 'Change WebServerPort': 'WebServerPort' };
            var windows = { 'Enroll User FP': 'WndEnrollUser', 'Enroll User Face': 'WndEnrollUserFace', 'Enroll User Face Ex': 'WndEnrollUserFace',
                'Get ATTLOG By Datetime': 'WndGetAttLogByDatetime', 'Reset Log': 'WndResetLog' };
            function CommandChosen(list) {
                var command = list.value;
                if (command == '--Select--') { return; }
                var wnd = settings[command] ? 'Wnd_ChangeDeviceDetails' : (windows[command] || 'WndClearLogs');
                Field('hidSelectedCommand').value = command;
                Field('HiddenSelectedCommandWindow').value = wnd;
                if (settings[command]) { Field('hdn_DeviceComm').value = settings[command]; Field('lbl_ChangeName').innerHTML = settings[command]; }
                if (wnd == 'WndClearLogs') { Field('Label3').innerHTML = command; }
                window[wnd].Open();
            }
            // The form adds a device (Hdn_DeviceId 0) or edits the one the row's Edit link names.
            function OpenDevice(link) {
                var get = function (name) { return link == null ? '' : link.getAttribute('data-' + name); };
                var directions = { 'in': 'In Device', 'out': 'Out Device', 'altinout': 'Alternate In/Out Device', 'inout': 'System Direction(In/Out) Device' };
                Field('Hdn_DeviceId').value = link == null ? '0' : get('id');
                Field('txt_DeviceFName').value = get('fname');
                Field('txt_DeviceShortName').value = get('sname');
                Field('txt_SerialNo').value = get('serial');
                Field('drp_ConnectionType').value = get('connection') || 'Push';
                Field('txt_IpAddress').value = get('ip');
                Field('drp_Location').value = get('location');
                Field('txt_TimeZone').value = get('timezone');
                Field('drp_MobileTimeZone').value = get('timezone').charAt(0) == '-' ? '-' : '+';
                Field('txt_MobileTimeZone').value = get('timezone').replace(/^[+-]/, '');
                Field('txt_TimeOut').value = get('timeout');
                Field('drp_DeviceDiretion').value = directions[get('direction')] || 'In Device';
                Field('drp_FaceDeviceType').value = get('face');
                Field('txtCenterId').value = get('c5'); Field('txtUserName').value = get('c6'); Field('txtPassword').value = get('c7');
                Field('rec_ShiftType').value = get('type');
                var types = document.getElementsByName('rbtn_DeviceType');
                for (var i = 0; i < types.length; i++) { types[i].checked = types[i].value == (get('type') || 'Attendance'); }
                Field('rec_DeviceActivationCode').value = get('activation');
                Flyout1.Open();
                return false;
            }
            function SaveDevice() {
                var types = document.getElementsByName('rbtn_DeviceType');
                for (var i = 0; i < types.length; i++) { if (types[i].checked) { Field('rec_ShiftType').value = types[i].value; } }
                Field('rec_Location').value = Field('drp_Location').value;
                __doPostBack('grid_Devices', 'Insert');
            }
            // The grid's Delete link names the row; the page deletes the device the hidden fields name.
            var grid_doPostBack = __doPostBack;
            __doPostBack = function (target, argument) {
                var row = /^Delete:(\d+)$/.exec(argument);
                if (target == 'grid_Devices' && row) {
                    var device = Field('device_' + row[1]);
                    Field('Hdn_DeviceId').value = device.getAttribute('data-id');
                    Field('Hdn_DeviceName').value = device.getAttribute('data-sname');
                }
                grid_doPostBack(target, argument);
            };
        </script>
    </form>
</body>
</html>
