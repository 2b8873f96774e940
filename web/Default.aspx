<%@ Page Language="C#" AutoEventWireup="false" Inherits="_Default, 013_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Sign In</title>
    <link rel="stylesheet" href="styles/Site.css" />
    <script type="text/javascript" src="scripts/Common.js"></script>
</head>
<body class="login">
    <form id="form1" runat="server">
        <obout:Dialog ID="StaffloginDialog" runat="server" Title="Administrator Sign In" VisibleOnLoad="true" Width="360">
            <table class="form">
                <tr>
                    <td><asp:Label ID="Label1" runat="server" AssociatedControlID="txt_LoginName" Text="Login Name" /></td>
                    <td><asp:TextBox ID="txt_LoginName" runat="server" MaxLength="50" /></td>
                </tr>
                <tr>
                    <td><asp:Label ID="Label2" runat="server" AssociatedControlID="Txt_Password" Text="Password" /></td>
                    <td><asp:TextBox ID="Txt_Password" runat="server" TextMode="Password" MaxLength="50" /></td>
                </tr>
                <tr>
                    <td colspan="2"><asp:Label ID="lbl_InValidError" runat="server" CssClass="error" /></td>
                </tr>
                <tr>
                    <td><asp:LinkButton ID="lnkForgotPasswprd" runat="server" Text="Forgot Password?" /></td>
                    <td><asp:Button ID="Btn_Ok" runat="server" Text="Sign In" OnClientClick="return EncryptLoginPassword(this, 'Txt_Password', 'txtKey');" /></td>
                </tr>
            </table>
            <asp:HiddenField ID="txtKey" runat="server" />
        </obout:Dialog>
        <obout:Dialog ID="wnd_UpdateLicesnseMessageWindow" runat="server" Title="License" Visible="false" Width="360">
            <p><asp:Label ID="lbl_DelError" runat="server" Text="Your license key is not valid. Please update your license key." /></p>
            <asp:Button ID="Btn_LicenseYes" runat="server" Text="Update License Key" />
        </obout:Dialog>
        <obout:Dialog ID="wnd_EvalutionPeriodMessageWindow" runat="server" Title="Cloud Hosting" Visible="false" Width="360">
            <p><asp:Label ID="lbl_Evalution" runat="server" /></p>
            <asp:Button ID="btn_EvalutionOk" runat="server" Text="OK" />
            <asp:Label ID="Label3" runat="server" />
        </obout:Dialog>
    </form>
</body>
</html>
