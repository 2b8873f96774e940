<%@ Page Language="C#" AutoEventWireup="true" Inherits="Reports_ReportFilter1, 004_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Report Filter</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="Form1" runat="server">
        <asp:PlaceHolder ID="SMPlaceholder" runat="server" />
    </form>
</body>
</html>
