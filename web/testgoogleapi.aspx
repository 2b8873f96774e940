<%@ Page Language="C#" AutoEventWireup="false" Inherits="testgoogleapi, 013_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Test</title>
</head>
<body>
    <form id="form1" runat="server">
    </form>
</body>
</html>
