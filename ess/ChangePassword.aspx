<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_ChangePassword, 001_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Employee Self Service - Change Password</title>
    <link rel="stylesheet" href="styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <obout:Window ID="ChangePassword" runat="server" Title="Change Password" VisibleOnLoad="true" Width="400">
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
            </table>
        </obout:Window>
    </form>
</body>
</html>
