<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_LoadingLogs, 009_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Loading</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <asp:Literal ID="Literal1" runat="server" />
</head>
<body onload="LoadPage();">
    <form id="form1" runat="server">
        <p>Loading...</p>
    </form>
</body>
</html>
