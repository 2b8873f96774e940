<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_ViewMobileCapturedPhoto, 010_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Mobile Punch Photo</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <asp:Image ID="img_Photo" runat="server" AlternateText="No photo" />
    </form>
</body>
</html>
