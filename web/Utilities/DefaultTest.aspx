<%@ Page Language="C#" AutoEventWireup="false" Inherits="Utilities_DefaultTest, 007_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Test</title>
</head>
<body>
    <form id="form1" runat="server">
        <obout:Flyout ID="Flyout2" runat="server" />
    </form>
</body>
</html>
