<%@ Page Language="C#" AutoEventWireup="false" Inherits="Utilities_RestoreDatabase, 007_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Restore Database</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server" enctype="multipart/form-data">
        <uc:header ID="MyHeader" runat="server" />
        <obout:Window ID="wnd_AddUpdate" runat="server" Title="Restore Database" VisibleOnLoad="true" Width="450">
            <p>Backup file <asp:FileUpload ID="fleup_Employee" runat="server" /></p>
            <p><asp:Button ID="btn_OK" runat="server" Text="Restore" /></p>
            <p><asp:Label ID="lbl_Error" runat="server" CssClass="error" /></p>
        </obout:Window>
    </form>
</body>
</html>
