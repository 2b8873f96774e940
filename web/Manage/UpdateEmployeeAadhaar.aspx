<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_UpdateEmployeeAadhaar, 011_part" %>
<%@ Register Src="EmployeePhotoMenu.ascx" TagName="EmployeePhotoMenu" TagPrefix="uc" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Aadhaar Card</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server" enctype="multipart/form-data">
        <uc:header ID="MyHeader" runat="server" />
        <uc:EmployeePhotoMenu ID="EmployeePhotoMenu" runat="server" />
        <h3>Aadhaar Card: <asp:Label ID="lbl_EmployeeName" runat="server" /></h3>
        <table class="form">
            <tr><td colspan="2"><asp:Image ID="EmployeePhoto" runat="server" AlternateText="No image" Width="200" /></td></tr>
            <tr><td>Image (JPEG, at most 1024x768)</td><td><asp:FileUpload ID="fileUploadImg" runat="server" accept="image/*" /></td></tr>
            <tr><td colspan="2">
                <asp:Button ID="btnSave" runat="server" Text="Save" />
                <asp:Button ID="btnClearLogo" runat="server" Text="Clear" />
            </td></tr>
            <tr><td colspan="2"><asp:Label ID="lblError" runat="server" CssClass="error" /></td></tr>
        </table>
        <asp:HiddenField ID="EmployeeId" runat="server" />
        <asp:HiddenField ID="ClearLogo" runat="server" />
    </form>
</body>
</html>
