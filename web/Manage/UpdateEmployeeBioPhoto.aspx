<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_UpdateEmployeeBioPhoto, 010_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Bio Photo</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server" enctype="multipart/form-data">
        <h3>Bio photo: <asp:Label ID="lbl_EmployeeName" runat="server" /></h3>
        <table class="form">
            <tr><td colspan="2"><asp:Image ID="EmployeeBioPhoto" runat="server" AlternateText="No bio photo" Width="200" /></td></tr>
            <tr><td>Photo (less than 1 MB)</td><td><asp:FileUpload ID="fileUploadImg" runat="server" accept="image/*" /></td></tr>
            <tr><td colspan="2">
                <asp:Button ID="btnSave" runat="server" Text="Save" />
                <asp:Button ID="btnClearLogo" runat="server" Text="Clear" />
            </td></tr>
            <tr><td colspan="2"><asp:Label ID="lblError" runat="server" CssClass="error" /></td></tr>
        </table>
        <asp:HiddenField ID="EmployeeId" runat="server" />
    </form>
</body>
</html>
