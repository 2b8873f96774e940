<%@ Page Language="C#" AutoEventWireup="false" Inherits="LicenseKeyViolation, 013_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - License</title>
    <link rel="stylesheet" href="styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <obout:Window ID="UserPermissionsWindow" runat="server" Title="License" VisibleOnLoad="true" Width="400">
            <p><asp:Label ID="lblPermission" runat="server" Text="The number of employees or devices exceeds what your license allows. Please update your license key." /></p>
        </obout:Window>
    </form>
</body>
</html>
