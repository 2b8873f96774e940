<%@ Page Language="C#" AutoEventWireup="false" Inherits="EmployeeLogin, 013_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Employee Sign In</title>
    <link rel="stylesheet" href="styles/Site.css" />
    <script type="text/javascript" src="scripts/Common.js"></script>
</head>
<body class="login">
    <form id="form1" runat="server">
        <obout:Dialog ID="StaffloginDialog" runat="server" Title="Employee Sign In" VisibleOnLoad="true" Width="380">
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
                    <td>Code</td>
                    <td><captcha:CaptchaControl ID="CaptchaControl1" runat="server" /></td>
                </tr>
                <tr>
                    <td colspan="2">
                        <asp:ValidationSummary ID="ValidationSummary1" runat="server" CssClass="error" />
                        <asp:Label ID="lbl_InValidError" runat="server" CssClass="error" />
                    </td>
                </tr>
                <tr>
                    <td></td>
                    <td><asp:Button ID="Btn_Ok" runat="server" Text="Sign In" /></td>
                </tr>
            </table>
        </obout:Dialog>
    </form>
</body>
</html>
