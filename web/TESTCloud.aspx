<%@ Page Language="C#" AutoEventWireup="false" Inherits="TESTCloud, 013_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Cloud Sign Up</title>
    <link rel="stylesheet" href="styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <table class="form">
            <tr>
                <td>Product</td>
                <td>
                    <asp:DropDownList ID="drp_ProductType" runat="server">
                        <asp:ListItem Text="Time Attendance" />
                        <asp:ListItem Text="Access Control" />
                    </asp:DropDownList>
                </td>
            </tr>
            <tr><td>Company Name</td><td><asp:TextBox ID="txt_CompanyName" runat="server" /></td></tr>
            <tr><td>Name</td><td><asp:TextBox ID="txt_Name" runat="server" /></td></tr>
            <tr><td>Mobile Number</td><td><asp:TextBox ID="txt_MobileNumber" runat="server" /></td></tr>
            <tr><td>eMail Id</td><td><asp:TextBox ID="txt_EmailId" runat="server" /></td></tr>
            <tr><td>Location</td><td><asp:TextBox ID="txt_Location" runat="server" /></td></tr>
            <tr><td>Number Of Devices</td><td><asp:TextBox ID="txt_NumberOfDevice" runat="server" /></td></tr>
            <tr><td>Number Of Users</td><td><asp:TextBox ID="txt_NumberOfUsers" runat="server" /></td></tr>
            <tr>
                <td>Type</td>
                <td>
                    <asp:DropDownList ID="drp_Type" runat="server">
                        <asp:ListItem Text="Trial" />
                        <asp:ListItem Text="Paid" />
                    </asp:DropDownList>
                </td>
            </tr>
            <tr><td><asp:Label ID="lbl_Captcha" runat="server" /></td><td><input type="text" name="txt_Captcha" /></td></tr>
            <tr><td></td><td><asp:Button ID="Button1" runat="server" Text="Sign Up" /></td></tr>
        </table>
    </form>
</body>
</html>
