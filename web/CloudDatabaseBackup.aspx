<%@ Page Language="C#" AutoEventWireup="false" Inherits="CloudDatabaseBackup, 013_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Cloud Database Backup</title>
    <link rel="stylesheet" href="styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <obout:Window ID="wnd_DBBackup" runat="server" Title="Database Backup" VisibleOnLoad="true" Width="400">
            <table class="form">
                <tr>
                    <td><asp:Button ID="btn_DBBackup" runat="server" Text="Backup" /></td>
                    <td><asp:Button ID="btn_Download" runat="server" Text="Download" /></td>
                </tr>
                <tr>
                    <td colspan="2"><asp:Label ID="Lbl_Error" runat="server" CssClass="error" /></td>
                </tr>
            </table>
        </obout:Window>
    </form>
</body>
</html>
