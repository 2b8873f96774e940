<%@ Page Language="C#" AutoEventWireup="false" Inherits="ResetPassword, 001_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Employee Self Service - Reset Password</title>
    <link rel="stylesheet" href="styles/Site.css" />
</head>
<body class="login">
    <form id="form1" runat="server">
        <div>
            <asp:Label ID="lblError" runat="server" CssClass="error" />
            <asp:HyperLink ID="hprLink" runat="server" Text="Go to the sign-in page" />
        </div>
        <obout:Window ID="ChangePassword" runat="server" Title="Reset Password" VisibleOnLoad="true" Width="400">
            <table class="form">
                <tr>
                    <td>New Password</td>
                    <td><asp:TextBox ID="txt_NewPassword" runat="server" TextMode="Password" /></td>
                </tr>
                <tr>
                    <td>Confirm Password</td>
                    <td><asp:TextBox ID="txt_ConfirmPassword" runat="server" TextMode="Password" /></td>
                </tr>
                <tr>
                    <td></td>
                    <td><asp:Button ID="Btn_Save" runat="server" Text="Save" /></td>
                </tr>
                <tr>
                    <td colspan="2"><asp:Label ID="Lbl_Error" runat="server" CssClass="error" /></td>
                </tr>
                <tr>
                    <td colspan="2"><asp:HyperLink ID="hprLink1" runat="server" Text="Sign in with the new password" /></td>
                </tr>
            </table>
        </obout:Window>
    </form>
</body>
</html>
