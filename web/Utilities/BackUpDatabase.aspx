<%@ Page Language="C#" AutoEventWireup="false" Inherits="Utilities_BackUpDatabase, 007_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Backup Database</title>
</head>
<body>
    <form id="form1" runat="server">
    </form>
</body>
</html>
