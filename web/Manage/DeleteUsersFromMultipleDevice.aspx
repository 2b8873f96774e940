<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_DeleteUsersFromMultipleDevice, 009_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Delete Users From Multiple Devices</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript">
        // The header's box checks or clears every row's selection.
        function CheckAll(box, grid) {
            var rows = document.getElementsByName(grid + '$sel');
            for (var i = 0; i < rows.length; i++) { rows[i].checked = box.checked; }
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Delete Users From Multiple Devices</h3>
        <table class="form">
            <tr>
                <td id="Td1" runat="server">Status <asp:DropDownList ID="drp_FilterStatus" runat="server" AutoPostBack="true" /></td>
                
            </tr>
        </table>
        <obout:Grid ID="Dg_Employees" runat="server">
            <Columns>
                <obout:Column DataField="EmployeeId" Visible="false" />
                <obout:Column DataField="EmployeeCodeInDevice" HeaderText="Code In Device" Width="100" />
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" Width="100" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" Width="180" />
                <obout:Column DataField="Designation" HeaderText="Designation" Width="120" />
                <obout:Column DataField="Status" HeaderText="Status" Width="80" />
                <obout:Column DataField="FPCount" HeaderText="Fingerprints" Width="80" />
                <obout:Column DataField="PalmCount" HeaderText="Palms" TemplateId="PalmCount_Template" />
                <obout:Column DataField="FaceCount" HeaderText="Faces" TemplateId="FaceCount_Template" />
                <obout:Column DataField="AIFaceCount" HeaderText="AI Faces" TemplateId="AIFaceCount_Template" />
                <obout:Column DataField="DevicePassword" HeaderText="Password" TemplateId="DevicePassword_Template" />
                <obout:Column DataField="EmployeeDeviceGroup" Visible="false" />
                <obout:Column DataField="EmployeeRFIDNumber" Visible="false" />
                <obout:Column HeaderText="" TemplateId="CheckTemplate" HeaderTemplateId="CheckAllTemplate" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="DevicePassword_Template" runat="server"><Template><%# Eval("DevicePassword") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="PalmCount_Template" runat="server"><Template><%# Eval("PalmCount") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="FaceCount_Template" runat="server"><Template><%# Eval("FaceCount") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="AIFaceCount_Template" runat="server"><Template><%# Eval("AIFaceCount") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="CheckTemplate" runat="server"><Template></Template></obout:GridTemplate>
                <obout:GridTemplate ID="CheckAllTemplate" runat="server"><Template><input type="checkbox" title="Select all" onclick="CheckAll(this, 'Dg_Employees');" /></Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <h4>Devices</h4>
        <table class="form">
            <tr>
                <td>Location <asp:DropDownList ID="drp_FilterLocation" runat="server" AutoPostBack="true" /></td>
                <td>Device Type <asp:DropDownList ID="drp_FilterDeviceType" runat="server" AutoPostBack="true">
                    <asp:ListItem Value="">Push</asp:ListItem><asp:ListItem>FaceTMP</asp:ListItem><asp:ListItem>ExternalTMP</asp:ListItem><asp:ListItem>MUAI</asp:ListItem><asp:ListItem>BIO</asp:ListItem>
                </asp:DropDownList></td>
            </tr>
        </table>
        <obout:Grid ID="grid_Devices" runat="server" OnRebind="RebindGrid">
            <Columns>
                <obout:Column DataField="DeviceId" Visible="false" />
                <obout:Column DataField="MasterId" Visible="false" />
                <obout:Column DataField="SerialNumber" HeaderText="Serial Number" Width="120" />
                <obout:Column DataField="DeviceSName" HeaderText="Device" Width="100" />
                <obout:Column DataField="DeviceFName" HeaderText="Device Name" Width="150" />
                <obout:Column DataField="DeviceLocation" HeaderText="Location" Width="120" />
                <obout:Column DataField="FaceDeviceType" HeaderText="Type" Width="80" />
                <obout:Column DataField="LastPing" HeaderText="Last Ping" TemplateId="LastPing_Template" Width="130" />
                <obout:Column HeaderText="" TemplateId="TemplateWithCheckbox" HeaderTemplateId="GridDivHeaderTemplate" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="LastPing_Template" runat="server"><Template><%# Eval("LastPing", "{0:yyyy-MM-dd HH:mm}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="DeviceStatus_Template" runat="server"><Template></Template></obout:GridTemplate>
                <obout:GridTemplate ID="TemplateWithCheckbox" runat="server"><Template></Template></obout:GridTemplate>
                <obout:GridTemplate ID="GridDivHeaderTemplate" runat="server"><Template><input type="checkbox" title="Select all" onclick="CheckAll(this, 'grid_Devices');" /></Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <asp:Button ID="btn_Delete" runat="server" Text="Delete From Selected Devices" OnClientClick="return confirm('Delete the selected users from the selected devices?');" />
    </form>
</body>
</html>
