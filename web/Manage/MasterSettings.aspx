<%@ Page Language="C#" AutoEventWireup="false" Inherits="ASP.Companies.Manage_MasterSettings, 018_ASPCompanies" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Master Settings</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <obout:Window ID="MasterSettings" runat="server" Title="Master Settings" VisibleOnLoad="true" Width="560">
            <table class="form">
                <tr><td colspan="2"><asp:CheckBox ID="chk_EmployeeCodeindeviceisnotsame" runat="server" Text="Employee code and employee code in device are the same" /></td></tr>
                <tr><td colspan="2"><asp:CheckBox ID="chk_FixedShift" runat="server" Text="Fixed shift" /></td></tr>
                <tr><td>Shift begins</td><td><asp:DropDownList ID="msktxt_hhBeginTime" runat="server" />:<asp:DropDownList ID="msktxt_mmBeginTime" runat="server" /></td></tr>
                <tr><td>Shift ends</td><td><asp:DropDownList ID="msktxt_hhEndTime" runat="server" />:<asp:DropDownList ID="msktxt_mmEndTime" runat="server" /></td></tr>
                <tr><td>Attendance year starts on</td><td><asp:DropDownList ID="drp_Date" runat="server" /> <asp:DropDownList ID="drp_Month" runat="server" /></td></tr>
                <tr><td>Punch begin duration (minutes)</td><td><asp:TextBox ID="txt_PunchbeginDuration" runat="server" /></td></tr>
                <tr><td>Minimum minutes between two punches</td><td><asp:TextBox ID="txt_DiffBetweenTwoPunch" runat="server" /></td></tr>
                <tr><td>Shift of a punch</td><td><select id="drp_IsAutoShift" runat="server"><option>Auto Shift</option><option>Previous Day Shift</option></select></td></tr>
                <tr id="trGetEmployeeLogs" runat="server"><td>Process the logs by</td><td>
                    <asp:RadioButton ID="rdoWebService" runat="server" GroupName="LogProcessing" Text="Web service" />
                    <asp:RadioButton ID="rdoWebApplication" runat="server" GroupName="LogProcessing" Text="Web application" /></td></tr>
                <tr><td colspan="2"><asp:CheckBox ID="chk_AllowOTToDepartmentHead" runat="server" Text="Department heads may update overtime" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_Error" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2"><asp:Button ID="Btn_Save" runat="server" Text="Save" /></td></tr>
            </table>
            <asp:HiddenField ID="hdn_FixedShift" runat="server" />
        </obout:Window>
    </form>
</body>
</html>
