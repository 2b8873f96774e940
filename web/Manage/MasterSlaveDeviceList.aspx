<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_MasterSlaveDeviceList, 005_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Master and Slave Devices</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Master Devices</h3>
        <obout:Grid ID="grid_Devices" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="DeviceId" Visible="false" />
                <obout:Column DataField="DeviceSName" HeaderText="Device" TemplateId="tplDeviceName" />
                <obout:Column DataField="SerialNumber" HeaderText="Serial Number" />
                <obout:Column DataField="FaceDeviceType" HeaderText="Type" />
                <obout:Column DataField="LastPing" HeaderText="Last Ping" TemplateId="LastPing_Template" />
                <obout:Column DataField="TimeOut" HeaderText="Time Out" TemplateId="DeviceStatus_Template" />
                <obout:Column HeaderText="" TemplateId="tplAddBtn" />
                <obout:Column HeaderText="" TemplateId="tplDeleteBtn" />
                <obout:Column HeaderText="" TemplateId="tplViewUsers" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="tplDeviceName" runat="server"><Template>
                    <span data-id="<%# Eval("DeviceId") %>" data-type="<%# Eval("FaceDeviceType") %>"><%# Eval("DeviceSName") %></span>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="LastPing_Template" runat="server">
                    <Template><%# Eval("LastPing", "{0:yyyy-MM-dd HH:mm:ss}") %></Template>
                </obout:GridTemplate>
                <obout:GridTemplate ID="DeviceStatus_Template" runat="server">
                    <Template><%# Eval("TimeOut") %></Template>
                </obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template>
                    <a href="#" onclick="return OpenDevicePage(this, 'AddSlaveDevices.aspx');">Add Slave Devices</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplDeleteBtn" runat="server"><Template>
                    <a href="#" onclick="return DeleteMaster(this, '<%# Container.Grid.UniqueID %>', <%# Container.RowIndex %>);">Delete</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplViewUsers" runat="server"><Template>
                    <a href="DeviceUsers.aspx?DeviceId=<%# Eval("DeviceId") %>&amp;MasterId=1">Users</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" />
        <asp:HiddenField ID="hdn_DeviceId" runat="server" />
        <asp:HiddenField ID="hdn_LoginEmpName" runat="server" />
        <script type="text/javascript">
            function RowDevice(link) { return link.closest('tr').querySelector('[data-id]'); }
            // The master's page (AddSlaveDevices) with its short name, id and face type.
            function OpenDevicePage(link, page) {
                var device = RowDevice(link);
                window.location = page + '?DeviceSName=' + encodeURIComponent(device.textContent.trim()) + '&DeviceId=' + device.getAttribute('data-id') +
                    '&FaceDeviceType=' + encodeURIComponent(device.getAttribute('data-type'));
                return false;
            }
            function DeleteMaster(link, grid, row) {
                if (confirm('Delete this master device?')) {
                    document.getElementById('hdn_DeviceId').value = RowDevice(link).getAttribute('data-id');
                    __doPostBack(grid, 'Delete:' + row);
                }
                return false;
            }
        </script>
    </form>
</body>
</html>
