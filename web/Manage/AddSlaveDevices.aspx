<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_AddSlaveDevices, 005_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Add Slave Devices</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Slave Devices of <asp:Label ID="lbl_DeviceName" runat="server" /></h3>
        <p>The devices chosen get the users enrolled on the master, and from then on the users it enrolls.</p>
        <obout:Grid ID="Dg_Employees" runat="server">
            <Columns>
                <obout:Column DataField="DeviceId" Visible="false" />
                <obout:Column HeaderText="" TemplateId="CheckTemplate" HeaderTemplateId="CheckAllTemplate" Width="30" />
                <obout:Column DataField="DeviceSName" HeaderText="Device" />
                <obout:Column DataField="DeviceFName" HeaderText="Name" />
                <obout:Column DataField="SerialNumber" HeaderText="Serial Number" />
                <obout:Column DataField="DeviceLocation" HeaderText="Location" />
                <obout:Column DataField="FaceDeviceType" HeaderText="Type" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="CheckTemplate" runat="server"><Template></Template></obout:GridTemplate>
                <obout:GridTemplate ID="CheckAllTemplate" runat="server"><Template>
                    <input type="checkbox" title="All" onclick="var boxes = document.getElementsByName('Dg_Employees$sel'); for (var i = 0; i < boxes.length; i++) { boxes[i].checked = this.checked; }" />
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <p><asp:Button ID="btn_AddDevice" runat="server" Text="Add as Slave Devices" />
            <asp:Label ID="lbl_Message" runat="server" CssClass="error" />
            <asp:LinkButton ID="lnk_DisplayError" runat="server" Text="Display Error" Enabled="false" OnClientClick="Flyout1.Open(); return false;" /></p>
        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <asp:TextBox ID="lbl_DisplayError" runat="server" TextMode="MultiLine" Rows="8" Columns="50" ReadOnly="true" />
            <input type="button" value="Close" onclick="Flyout1.Close();" />
        </obout:Flyout>
        <asp:HiddenField ID="hdn_DeviceSName" runat="server" />
        <asp:HiddenField ID="hdn_DeviceId" runat="server" />
        <asp:HiddenField ID="hdn_FaceDeviceType" runat="server" />
        <asp:HiddenField ID="hdn_LoginEmpName" runat="server" />
    </form>
</body>
</html>
