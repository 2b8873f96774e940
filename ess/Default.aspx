<%@ Page Language="C#" AutoEventWireup="false" Inherits="_Default, 001_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Employee Self Service - Sign In</title>
    <link rel="stylesheet" href="styles/Site.css" />
    <script type="text/javascript" src="scripts/Common.js"></script>
</head>
<body class="login">
    <form id="form1" runat="server">
        <obout:Dialog ID="StaffloginDialog" runat="server" Title="Employee Sign In" VisibleOnLoad="true" Width="360">
            <table class="form">
                <tr>
                    <td><asp:Label ID="Label1" runat="server" AssociatedControlID="Txt_UserLogin" Text="Login Name" /></td>
                    <td><asp:TextBox ID="Txt_UserLogin" runat="server" MaxLength="50" /></td>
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
                    <td><asp:Button ID="Btn_Ok" runat="server" Text="Sign In" /></td>
                </tr>
            </table>
        </obout:Dialog>
    </form>
</body>
</html>
