<%@ Page Language="C#" AutoEventWireup="false" Inherits="UploadPhotoToAndroidDevice, 013_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Upload Photos to Android Device</title>
    <link rel="stylesheet" href="styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <h3>Upload Photos to Android Device</h3>
        <table class="form">
            <tr>
                <td>Folder on the server</td>
                <td><asp:TextBox ID="txt_Path" runat="server" Width="350" /></td>
            </tr>
            <tr>
                <td>Device Id</td>
                <td><asp:TextBox ID="txt_DeviceId" runat="server" Width="80" /></td>
            </tr>
            <tr>
                <td></td>
                <td><asp:Button ID="btn_Upload" runat="server" Text="Upload" /></td>
            </tr>
            <tr>
                <td colspan="2"><asp:Label ID="lbl_Error" runat="server" CssClass="error" /></td>
            </tr>
        </table>
        <p>Each photo (.jpg, .jpeg, .png, .gif) is named after the employee's code in the device, e.g. 1001.jpg.</p>
    </form>
</body>
</html>
