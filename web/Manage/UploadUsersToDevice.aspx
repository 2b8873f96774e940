<%@ Page Language="C#" AutoEventWireup="false" Inherits="ASP.Companies.Manage_UploadUsersToDevice, 018_ASPCompanies" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Upload Users To Device</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Upload Users To Device</h3>
        <%-- The devices (DeviceId, SerialNumber, DeviceFaceType, MasterId: comma lists) come in the address. --%>
        <table class="form">
            <tr>
                <td>Status</td><td><asp:DropDownList ID="drp_FilterStatus" runat="server" AutoPostBack="true" /></td>
                <td><asp:CheckBox ID="Chk_ListEmpWithBioDetails" runat="server" AutoPostBack="true" Text="Only employees with bio details" /></td>
                <td><asp:Button ID="btnExportToExcel" runat="server" Text="Export To Excel" /></td>
            </tr>
        </table>
        <obout:Grid ID="Dg_Employees" runat="server">
            <Columns>
                <obout:Column DataField="EmployeeId" Visible="false" />
                <obout:Column DataField="EmployeeCodeInDevice" HeaderText="Code In Device" HeaderTemplateId="CheckAllTemplate" />
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" />
                <obout:Column DataField="CompanySName" HeaderText="Company" />
                <obout:Column DataField="DepartmentSName" HeaderText="Department" />
                <obout:Column DataField="Location" HeaderText="Location" />
                <obout:Column DataField="EmployeeDeviceGroup" HeaderText="Group" />
                <obout:Column DataField="EmployeeRFIDNumber" HeaderText="Card" />
                <obout:Column DataField="DevicePassword" HeaderText="Password" TemplateId="DevicePassword_Template" />
                <obout:Column DataField="FPCount" HeaderText="Fingerprints" />
                <obout:Column DataField="PalmCount" HeaderText="Palms" TemplateId="PalmCount_Template" />
                <obout:Column DataField="FaceCount" HeaderText="Faces" TemplateId="FaceCount_Template" />
                <obout:Column DataField="AIFaceCount" HeaderText="AI Faces" TemplateId="AIFaceCount_Template" />
                <obout:Column DataField="DeviceExpiryRule" Visible="false" />
                <obout:Column DataField="DeviceExpiryStartDate" Visible="false" />
                <obout:Column DataField="DeviceExpiryEndDate" Visible="false" />
                <obout:Column DataField="C7" Visible="false" />
                <obout:Column DataField="BIOPhoto1" Visible="false" />
                <obout:Column DataField="BIOPhoto2" Visible="false" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="CheckAllTemplate" runat="server"><Template>
                    <input type="checkbox" title="Select all" onclick="var l = document.getElementsByName('Dg_Employees$sel'); for (var i = 0; i < l.length; i++) { l[i].checked = this.checked; }" />
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="DevicePassword_Template" runat="server"><Template>****</Template></obout:GridTemplate>
                <obout:GridTemplate ID="PalmCount_Template" runat="server"><Template><%# Eval("PalmCount") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="FaceCount_Template" runat="server"><Template><%# Eval("FaceCount") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="AIFaceCount_Template" runat="server"><Template><%# Eval("AIFaceCount") %></Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <table class="form">
            <tr>
                <td><asp:Label ID="lbl_ToGroup" runat="server" Text="To Group" /></td>
                <td><asp:DropDownList ID="drp_ToGroup" runat="server"><asp:ListItem>1</asp:ListItem><asp:ListItem>2</asp:ListItem><asp:ListItem>3</asp:ListItem><asp:ListItem>4</asp:ListItem><asp:ListItem>5</asp:ListItem></asp:DropDownList></td>
                <td><asp:Label ID="lb_VerificationMode" runat="server" Text="Verification" /></td>
                <td><asp:DropDownList ID="ddl_Verification" runat="server">
                    <asp:ListItem Value="0">Employee's own</asp:ListItem><asp:ListItem Value="1">Finger</asp:ListItem><asp:ListItem Value="3">Password</asp:ListItem>
                    <asp:ListItem Value="4">Card</asp:ListItem><asp:ListItem Value="15">Face</asp:ListItem><asp:ListItem Value="25">Palm</asp:ListItem></asp:DropDownList></td>
            </tr>
            <tr>
                <td colspan="4">
                    <asp:CheckBox ID="Chk_UserInfo" runat="server" Text="User info" Checked="true" Enabled="false" />
                    <asp:CheckBox ID="chk_Card" runat="server" Text="Card" />
                    <asp:CheckBox ID="chk_Password" runat="server" Text="Password" />
                    <asp:CheckBox ID="chk_UserPic" runat="server" Text="User photo" />
                    <asp:CheckBox ID="chk_FingerPrints" runat="server" Text="Fingerprints" />
                    <asp:CheckBox ID="chk_Palms" runat="server" Text="Palms" />
                    <asp:CheckBox ID="chk_Face" runat="server" Text="Face" />
                    <asp:Button ID="btn_Upload" runat="server" Text="Upload" />
                </td>
            </tr>
        </table>
    </form>
</body>
</html>
