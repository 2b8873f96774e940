<%@ Page Language="C#" AutoEventWireup="false" Inherits="Utilities_ImportLogs, 007_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Import Logs</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server" enctype="multipart/form-data">
        <uc:header ID="MyHeader" runat="server" />
        <obout:Window ID="wnd_AddUpdate" runat="server" Title="Import Logs" VisibleOnLoad="true" Width="500">
            <table class="form">
                <tr><td>Device</td><td><asp:DropDownList ID="drp_DeviceName" runat="server" /></td></tr>
                <tr><td>Log file (.dat)</td><td><asp:FileUpload ID="fleup_Employee" runat="server" /></td></tr>
                <tr><td colspan="2"><asp:Button ID="btn_OK" runat="server" Text="Import" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="lbl_Error" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2"><asp:LinkButton ID="lnk_DisplayError" runat="server" Text="Display Error" Enabled="false" OnClientClick="Flyout1.Open(); return false;" /></td></tr>
            </table>
        </obout:Window>
        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <asp:TextBox ID="lbl_DisplayError" runat="server" TextMode="MultiLine" Rows="10" Columns="60" ReadOnly="true" />
            <p><input type="button" value="Close" onclick="Flyout1.Close();" /></p>
        </obout:Flyout>
    </form>
</body>
</html>
