<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_ViewEnrolledUserPic, 011_part" %>
<%@ Register Src="EmployeePhotoMenu.ascx" TagName="EmployeePhotoMenu" TagPrefix="uc" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Enrolled Picture</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <uc:EmployeePhotoMenu ID="EmployeePhotoMenu" runat="server" />
        <h3>Picture enrolled on the device: <asp:Label ID="lbl_EmployeeName" runat="server" /></h3>
        <asp:Image ID="EmployeePhoto" runat="server" AlternateText="No picture enrolled" Width="200" />
        <asp:Label ID="lblError" runat="server" CssClass="error" />
        <asp:HiddenField ID="EmployeeId" runat="server" />
    </form>
</body>
</html>
