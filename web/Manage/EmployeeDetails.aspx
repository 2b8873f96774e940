<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_EmployeeDetails, 005_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Employee Details</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
    </form>
</body>
</html>
