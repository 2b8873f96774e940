<%@ Page Language="C#" AutoEventWireup="false" Inherits="LogOut, 001_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Employee Self Service - Signed Out</title>
    <script type="text/javascript" src="scripts/Common.js"></script>
</head>
<body onload="window.top.location.replace('Default.aspx');">
    <form id="form1" runat="server">
        <p>You have been signed out. <a href="Default.aspx" target="_top">Sign in again</a>.</p>
    </form>
</body>
</html>
