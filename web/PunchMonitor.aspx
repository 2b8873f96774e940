<%@ Page Language="C#" AutoEventWireup="false" Inherits="PunchMonitor, 013_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Punch Monitor</title>
    <link rel="stylesheet" href="styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <h3>Punch Monitor</h3>
    </form>
</body>
</html>
