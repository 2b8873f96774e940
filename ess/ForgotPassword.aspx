<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_ForgotPassword, 001_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Employee Self Service - Forgot Password</title>
    <link rel="stylesheet" href="styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <h3>Forgot Password</h3>
        <table class="form">
            <tr>
                <td>Email Id</td>
                <td><asp:TextBox ID="txt_EmailId" runat="server" MaxLength="100" Width="250" /></td>
            </tr>
            <tr>
                <td></td>
                <td><asp:Button ID="btnSave" runat="server" Text="Send" /></td>
            </tr>
            <tr>
                <td colspan="2"><asp:Label ID="lblError" runat="server" CssClass="error" /></td>
            </tr>
        </table>
    </form>
</body>
</html>
