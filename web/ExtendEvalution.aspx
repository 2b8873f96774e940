<%@ Page Language="C#" AutoEventWireup="false" Inherits="ExtendEvalution, 013_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Extend Evaluation</title>
    <link rel="stylesheet" href="styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <obout:Window ID="ExtendEvalutionDialog" runat="server" Title="Extend Evaluation" VisibleOnLoad="true" Width="420">
            <table class="form">
                <tr>
                    <td>Verification Code</td>
                    <td><asp:TextBox ID="txt_VerificationCode" runat="server" Width="220" /></td>
                </tr>
                <tr>
                    <td colspan="2"><asp:Label ID="lbl_Message" runat="server" CssClass="error" /></td>
                </tr>
                <tr>
                    <td></td>
                    <td><input type="button" id="btn_Extend" runat="server" value="Extend" /></td>
                </tr>
            </table>
        </obout:Window>
    </form>
</body>
</html>
