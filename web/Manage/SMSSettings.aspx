<%@ Page Language="C#" AutoEventWireup="false" ValidateRequest="false" Inherits="Manage_SMSSettings, 005_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - SMS Settings</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <obout:Window ID="wnd_SMSSettings" runat="server" Title="SMS Settings" VisibleOnLoad="true" Width="600">
            <table class="form">
                <tr><td></td><td><asp:CheckBox ID="chk_EnableSMS" runat="server" Text="Send an SMS for each punch" /></td></tr>
                <tr><td>Hours between two SMS of an employee</td><td>
                    <asp:DropDownList ID="ddl_DiffInHr" runat="server">
                        <asp:ListItem>0</asp:ListItem><asp:ListItem>1</asp:ListItem><asp:ListItem>2</asp:ListItem><asp:ListItem>3</asp:ListItem>
                        <asp:ListItem>4</asp:ListItem><asp:ListItem>5</asp:ListItem><asp:ListItem>6</asp:ListItem><asp:ListItem>8</asp:ListItem>
                        <asp:ListItem>10</asp:ListItem><asp:ListItem>12</asp:ListItem><asp:ListItem>24</asp:ListItem>
                    </asp:DropDownList>
                </td></tr>
                <tr><td></td><td><asp:CheckBox ID="chk_SinglePunch" runat="server" Text="Only for the first punch of the day" /></td></tr>
                <tr><td>Gateway URL</td><td><asp:TextBox ID="txt_URLName" runat="server" Width="400" /><br />
                    (1717171717 stands for the mobile number, $$SMSTextMessage$$ for the text)</td></tr>
                <tr><td>Punch SMS Text</td><td><asp:TextBox ID="txt_SMSTextFormat" runat="server" Width="400" /></td></tr>
                <tr><td></td><td><asp:CheckBox ID="chk_IsAbsentSMS" runat="server" Text="Send an SMS to absentees" AutoPostBack="true" /></td></tr>
                <tr><td>Absentee SMS Text</td><td><asp:TextBox ID="txt_AbsentTextFormat" runat="server" Width="400" /></td></tr>
                <tr><td>Absentee SMS Between</td><td>
                    <asp:DropDownList ID="drp_HHBeginTime" runat="server" />:<asp:DropDownList ID="drp_mmBeginTime" runat="server" /> and
                    <asp:DropDownList ID="drp_HHEndTime" runat="server" />:<asp:DropDownList ID="drp_mmEndTime" runat="server" />
                </td></tr>
                <tr><td>Last Run Date</td><td>
                    <select id="drp_ddFromDate" runat="server"></select>
                    <select id="drp_mmFromDate" runat="server"></select>
                    <select id="drp_yyyyFromDate" runat="server"></select>
                </td></tr>
                <tr><td>Test Mobile Number</td><td><asp:TextBox ID="txt_SMSMobNo" runat="server" MaxLength="20" />
                    <asp:Button ID="btn_TestSMS" runat="server" Text="Send Test SMS" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_Error" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2"><asp:Button ID="btn_Save" runat="server" Text="Save" /></td></tr>
            </table>
        </obout:Window>
    </form>
</body>
</html>
