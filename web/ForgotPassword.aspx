<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_ForgotPassword, 013_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Forgot Password</title>
    <link rel="stylesheet" href="styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <table class="form">
            <tr>
                <td>eMail Id</td>
                <td><asp:TextBox ID="txt_EmailId" runat="server" MaxLength="100" Width="250" /></td>
            </tr>
            <tr>
                <td colspan="2"><asp:Label ID="lblError" runat="server" CssClass="error" /></td>
            </tr>
            <tr>
                <td></td>
                <td>
                    <asp:Button ID="btnSave" runat="server" Text="Send" />
                    <input type="button" value="Close" onclick="window.close();" />
                </td>
            </tr>
        </table>
    </form>
</body>
</html>
