<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_MaliSettings, 005_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Mail Settings</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <obout:Window ID="wnd_MaliSettings" runat="server" Title="Mail Settings" VisibleOnLoad="true" Width="450">
            <table class="form">
                <tr><td>Sender eMail</td><td><asp:TextBox ID="txt_eMailId" runat="server" MaxLength="100" /></td></tr>
                <tr><td>SMTP Server</td><td><asp:TextBox ID="Txt_SMTPServer" runat="server" MaxLength="100" /></td></tr>
                <tr><td>Port</td><td><asp:TextBox ID="txt_PortNo" runat="server" MaxLength="5" /></td></tr>
                <tr><td>User Name</td><td><asp:TextBox ID="Txt_UserName" runat="server" MaxLength="100" /></td></tr>
                <tr><td><asp:Label ID="Lbl_DatabaseCode" runat="server" Text="Password" /></td>
                    <%-- "xxxxxxxx" keeps the saved password. --%>
                    <td><asp:TextBox ID="Txt_MailSettingsCode" runat="server" TextMode="Password" value="xxxxxxxx" /></td></tr>
                <tr><td></td><td><asp:CheckBox ID="chk_Enable_SSL" runat="server" Text="Enable SSL" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_Error" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2">
                    <asp:Button ID="Btn_Save" runat="server" Text="Save" />
                    <input type="button" value="Send Test Mail" onclick="wnd_SendTestMail.Open();" />
                </td></tr>
            </table>
            <asp:HiddenField ID="lblSMTPPassword" runat="server" />
        </obout:Window>
        <obout:Window ID="wnd_SendTestMail" runat="server" Title="Send Test Mail" Width="400">
            <table class="form">
                <tr><td>To</td><td><asp:TextBox ID="txt_eMailToSend" runat="server" MaxLength="100" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="lbl_SendMailError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2"><asp:Button ID="btn_SendMail" runat="server" Text="Send" /></td></tr>
            </table>
        </obout:Window>
        <script type="text/javascript">
            if (document.getElementById('lbl_SendMailError').innerHTML != '') { wnd_SendTestMail.Open(); }
        </script>
    </form>
</body>
</html>
