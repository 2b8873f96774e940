<%@ Page Language="C#" AutoEventWireup="false" Inherits="UserPermissions, 013_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Permission</title>
    <link rel="stylesheet" href="styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <obout:Window ID="UserPermissionsWindow" runat="server" Title="Permission" VisibleOnLoad="true" Width="400">
            <p><asp:Label ID="lblPermission" runat="server" Text="You don't have permission to view this page. Please contact your administrator." /></p>
        </obout:Window>
    </form>
</body>
</html>
