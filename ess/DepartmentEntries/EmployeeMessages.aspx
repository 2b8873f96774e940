<%@ Page Language="C#" AutoEventWireup="false" Inherits="DepartmentEntries.DepartmentEntries_EmployeeMessages, 017_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Employee Messages</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <h3>Employee Messages</h3>
    </form>
</body>
</html>
