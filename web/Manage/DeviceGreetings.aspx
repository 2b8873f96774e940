<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_DeviceGreetings, 009_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Device Greetings</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Device Greetings</h3>
        <obout:EasyMenu ID="EasyMenu1" runat="server">
            <obout:MenuItem ID="menuItem6" runat="server"><a id="A1" runat="server" onserverclick="btn_UploadGreetingToEmployees_onserverclick">Assign Selected Greeting To Employees</a></obout:MenuItem>
            <obout:MenuSeparator ID="menuSeparator6" runat="server" />
        </obout:EasyMenu>
        <obout:Grid ID="Dg_DeviceGreeting" runat="server" OnRebind="RebindGrid" OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="DeviceGreetingId" Visible="false" />
                <obout:Column DataField="DeviceId" Visible="false" />
                <obout:Column DataField="DeviceFName" HeaderText="Device" Width="150" />
                <obout:Column DataField="Content" HeaderText="Content" Width="250" />
                <obout:Column DataField="GreetingType" HeaderText="Greeting Type" Width="100" />
                <obout:Column DataField="StartTime" HeaderText="Start Time" Width="130" />
                <obout:Column DataField="ValidMinutes" HeaderText="Valid Minutes" Width="80" />
                <obout:Column HeaderText="Edit" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
                <obout:Column HeaderText="Delete" AllowDelete="true" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="tplEditBtn" runat="server"><Template>
                    <a href="#" id="greeting_<%# Container.RowIndex %>" data-id="<%# Eval("DeviceGreetingId") %>" data-device="<%# Eval("DeviceId") %>"
                        data-content="<%# Eval("Content") %>" data-type="<%# Eval("GreetingType") %>" data-start="<%# Eval("StartTime") %>"
                        data-minutes="<%# Eval("ValidMinutes") %>" onclick="return OpenGreeting(this);">Edit</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template>
                    <a href="#" onclick="return OpenGreeting(null);">Add New</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <table class="form">
                <tr><td>Device</td><td><asp:DropDownList ID="drp_Device" runat="server" /></td></tr>
                <tr><td>Content</td><td><asp:TextBox ID="txt_Content" runat="server" MaxLength="500" /></td></tr>
                <tr><td>Greeting Type</td><td><asp:DropDownList ID="drp_GreetingType" runat="server">
                    <asp:ListItem>Public</asp:ListItem><asp:ListItem>Personal</asp:ListItem></asp:DropDownList></td></tr>
                <tr><td>Start Date</td><td><asp:DropDownList ID="drp_ToDateday" runat="server" /> <asp:DropDownList ID="drp_ToDatemonth" runat="server" /> <asp:DropDownList ID="drp_ToDateYear" runat="server" /></td></tr>
                <tr><td>Start Time</td><td><asp:DropDownList ID="msktxt_HHBeginTime" runat="server" /> : <asp:DropDownList ID="msktxt_mmBeginTime" runat="server" /></td></tr>
                <tr><td>Valid Minutes</td><td><asp:TextBox ID="txt_ValidMins" runat="server" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2">
                    <input type="button" value="Save" onclick="__doPostBack('Dg_DeviceGreeting', 'Insert');" />
                    <input type="button" value="Cancel" onclick="Flyout1.Close();" />
                </td></tr>
            </table>
        </obout:Flyout>
        <asp:HiddenField ID="Hdn_DeviceGreetingId" runat="server" Value="0" />
        <script type="text/javascript">
            function Field(id) { return document.getElementById(id); }
            // The form adds a greeting (Hdn_DeviceGreetingId 0) or edits the one the row's Edit link names
            // (its start "yyyy-MM-dd HH:mm" spread over the date and time lists); Save raises the grid's Insert.
            function OpenGreeting(link) {
                var get = function (name) { return link == null ? '' : link.getAttribute('data-' + name); };
                Field('Hdn_DeviceGreetingId').value = link == null ? '0' : get('id');
                Field('txt_Content').value = get('content');
                Field('txt_ValidMins').value = get('minutes');
                if (link != null) {
                    var start = get('start').split(/[- :]/);
                    Field('drp_Device').value = get('device');
                    Field('drp_GreetingType').value = get('type');
                    Field('drp_ToDateYear').value = start[0]; Field('drp_ToDatemonth').value = String(Number(start[1])); Field('drp_ToDateday').value = String(Number(start[2]));
                    Field('msktxt_HHBeginTime').value = start[3]; Field('msktxt_mmBeginTime').value = start[4];
                }
                Flyout1.Open();
                return false;
            }
            // The grid's Delete link names the row; the page deletes the greeting the hidden field names.
            var grid_doPostBack = __doPostBack;
            __doPostBack = function (target, argument) {
                var row = /^Delete:(\d+)$/.exec(argument);
                if (target == 'Dg_DeviceGreeting' && row) {
                    Field('Hdn_DeviceGreetingId').value = Field('greeting_' + row[1]).getAttribute('data-id');
                }
                grid_doPostBack(target, argument);
            };
        </script>
    </form>
</body>
</html>
