<%@ Page Language="C#" AutoEventWireup="false" Inherits="Reports_ReportViewer, 004_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Report Viewer</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <asp:ScriptManager ID="ScriptManager2" runat="server" />
        <rsweb:ReportViewer ID="ReportViewer1" runat="server" Width="100%" />
    </form>
</body>
</html>
