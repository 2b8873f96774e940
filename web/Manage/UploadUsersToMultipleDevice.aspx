<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_UploadUsersToMultipleDevice, 005_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Upload Users to Multiple Devices</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Upload Users to Multiple Devices</h3>
        <table width="100%">
            <tr valign="top">
                <td id="Td1" runat="server">
                    Status <asp:DropDownList ID="drp_FilterStatus" runat="server" AutoPostBack="true" />
                    <asp:CheckBox ID="Chk_ListEmpWithBioDetails" runat="server" Text="One row an employee" AutoPostBack="true" />
                    <asp:Button ID="btnExportToExcel" runat="server" Text="Export to Excel" />
                    <obout:Grid ID="Dg_Employees" runat="server">
                        <Columns>
                            <obout:Column DataField="EmployeeId" Visible="false" />
                            <obout:Column HeaderText="" TemplateId="CheckTemplate" HeaderTemplateId="CheckAllTemplate" Width="30" />
                            <obout:Column DataField="EmployeeCodeInDevice" HeaderText="Device Code" />
                            <obout:Column DataField="EmployeeCode" HeaderText="Code" />
                            <obout:Column DataField="EmployeeName" HeaderText="Name" />
                            <obout:Column DataField="CompanySName" HeaderText="Company" />
                            <obout:Column DataField="DepartmentSName" HeaderText="Department" />
                            <obout:Column DataField="Location" HeaderText="Location" />
                            <obout:Column DataField="EmployeeDeviceGroup" HeaderText="Group" />
                            <obout:Column DataField="EmployeeRFIDNumber" HeaderText="Card" />
                            <obout:Column DataField="EmployeeDevicePassword" HeaderText="Password" TemplateId="DevicePassword_Template" />
                            <obout:Column DataField="FPCount" HeaderText="Fingers" />
                            <obout:Column DataField="PalmCount" HeaderText="Palm" TemplateId="PalmCount_Template" />
                            <obout:Column DataField="FaceCount" HeaderText="Face" TemplateId="FaceCount_Template" />
                            <obout:Column DataField="AIFaceCount" HeaderText="AI Face" TemplateId="AIFaceCount_Template" />
                            <obout:Column DataField="C7" Visible="false" />
                            <obout:Column DataField="DeviceExpiryRule" Visible="false" />
                            <obout:Column DataField="DeviceExpiryStartDate" Visible="false" />
                            <obout:Column DataField="DeviceExpiryEndDate" Visible="false" />
                            <obout:Column DataField="BIOPhoto1" Visible="false" />
                            <obout:Column DataField="BIOPhoto2" Visible="false" />
                        </Columns>
                        <Templates>
                            <obout:GridTemplate ID="CheckTemplate" runat="server"><Template></Template></obout:GridTemplate>
                            <obout:GridTemplate ID="CheckAllTemplate" runat="server"><Template>
                                <input type="checkbox" title="All" onclick="var boxes = document.getElementsByName('Dg_Employees$sel'); for (var i = 0; i < boxes.length; i++) { boxes[i].checked = this.checked; }" />
                            </Template></obout:GridTemplate>
                            <obout:GridTemplate ID="DevicePassword_Template" runat="server"><Template><%# Eval("EmployeeDevicePassword") %></Template></obout:GridTemplate>
                            <obout:GridTemplate ID="PalmCount_Template" runat="server"><Template><%# Eval("PalmCount") %></Template></obout:GridTemplate>
                            <obout:GridTemplate ID="FaceCount_Template" runat="server"><Template><%# Eval("FaceCount") %></Template></obout:GridTemplate>
                            <obout:GridTemplate ID="AIFaceCount_Template" runat="server"><Template><%# Eval("AIFaceCount") %></Template></obout:GridTemplate>
                        </Templates>
                    </obout:Grid>
                </td>
                <td>
                    Location <asp:DropDownList ID="drp_FilterLocation" runat="server" AutoPostBack="true" />
                    Type <asp:DropDownList ID="drp_FilterDeviceType" runat="server" AutoPostBack="true">
                        <asp:ListItem Value="">Push</asp:ListItem>
                        <asp:ListItem Value="MUAI">MUAI</asp:ListItem>
                        <asp:ListItem Value="FaceTMP">FaceTMP</asp:ListItem>
                        <asp:ListItem Value="Android">Android</asp:ListItem>
                    </asp:DropDownList>
                    <obout:Grid ID="grid_Devices" runat="server" OnRebind="RebindGrid">
                        <Columns>
                            <obout:Column DataField="DeviceId" Visible="false" />
                            <obout:Column DataField="MasterId" Visible="false" />
                            <obout:Column HeaderText="" TemplateId="TemplateWithCheckbox" HeaderTemplateId="GridDivHeaderTemplate" Width="30" />
                            <obout:Column DataField="DeviceSName" HeaderText="Device" />
                            <obout:Column DataField="SerialNumber" HeaderText="Serial Number" />
                            <obout:Column DataField="FaceDeviceType" HeaderText="Type" />
                            <obout:Column DataField="DeviceLocation" HeaderText="Location" />
                            <obout:Column DataField="LastPing" HeaderText="Last Ping" TemplateId="LastPing_Template" />
                        </Columns>
                        <Templates>
                            <obout:GridTemplate ID="TemplateWithCheckbox" runat="server"><Template></Template></obout:GridTemplate>
                            <obout:GridTemplate ID="GridDivHeaderTemplate" runat="server"><Template>
                                <input type="checkbox" title="All" onclick="var boxes = document.getElementsByName('grid_Devices$sel'); for (var i = 0; i < boxes.length; i++) { boxes[i].checked = this.checked; }" />
                            </Template></obout:GridTemplate>
                            <obout:GridTemplate ID="LastPing_Template" runat="server"><Template><%# Eval("LastPing", "{0:yyyy-MM-dd HH:mm}") %></Template></obout:GridTemplate>
                            <obout:GridTemplate ID="DeviceStatus_Template" runat="server"><Template><%# Eval("LastPing", "{0:yyyy-MM-dd HH:mm}") %></Template></obout:GridTemplate>
                        </Templates>
                    </obout:Grid>
                    <table class="form">
                        <tr><td><asp:Label ID="lbl_ToGroup" runat="server" Text="Group" /></td>
                            <td><asp:DropDownList ID="drp_ToGroup" runat="server"><asp:ListItem>1</asp:ListItem><asp:ListItem>2</asp:ListItem><asp:ListItem>3</asp:ListItem><asp:ListItem>4</asp:ListItem><asp:ListItem>5</asp:ListItem><asp:ListItem>6</asp:ListItem><asp:ListItem>7</asp:ListItem><asp:ListItem>8</asp:ListItem><asp:ListItem>9</asp:ListItem></asp:DropDownList></td></tr>
                        <tr><td><asp:Label ID="lb_VerificationMode" runat="server" Text="Verification" /></td>
                            <td><asp:DropDownList ID="ddl_Verification" runat="server">
                                <asp:ListItem Value="0">The employee's own</asp:ListItem>
                                <asp:ListItem Value="1">Finger</asp:ListItem>
                                <asp:ListItem Value="3">Password</asp:ListItem>
                                <asp:ListItem Value="4">Card</asp:ListItem>
                                <asp:ListItem Value="15">Face</asp:ListItem>
                            </asp:DropDownList></td></tr>
                        <tr><td colspan="2">
                            <asp:CheckBox ID="Chk_UserInfo" runat="server" Text="User information" Checked="true" Enabled="false" />
                            <asp:CheckBox ID="chk_Card" runat="server" Text="Card" Checked="true" />
                            <asp:CheckBox ID="chk_Password" runat="server" Text="Password" Checked="true" />
                            <asp:CheckBox ID="chk_UserPic" runat="server" Text="User picture" /><br />
                            <asp:CheckBox ID="chk_FingerPrints" runat="server" Text="Fingerprints" />
                            <asp:CheckBox ID="chk_Palms" runat="server" Text="Palms" />
                            <asp:CheckBox ID="chk_Face" runat="server" Text="Face" />
                        </td></tr>
                        <tr><td colspan="2"><asp:Button ID="btn_Upload" runat="server" Text="Upload" /></td></tr>
                    </table>
                </td>
            </tr>
        </table>
    </form>
</body>
</html>
