<%@ Page Language="C#" AutoEventWireup="false" Inherits="RaiseComplaintWithessl, 013_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Raise Complaint</title>
    <link rel="stylesheet" href="styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <h3><asp:Label ID="Label1" runat="server" Text="Raise Complaint" /></h3>
        <table class="form">
            <tr><td>Customer Name</td><td><asp:TextBox ID="txt_CustomerName" runat="server" MaxLength="100" Width="250" /></td></tr>
            <tr><td>City</td><td><asp:TextBox ID="txt_City" runat="server" MaxLength="100" Width="250" /></td></tr>
            <tr><td>Address</td><td><asp:TextBox ID="txt_Address" runat="server" TextMode="MultiLine" Rows="2" Width="250" /></td></tr>
            <tr><td>Contact Person Name</td><td><asp:TextBox ID="txt_PersonName" runat="server" MaxLength="100" Width="250" /></td></tr>
            <tr><td>Contact Person Number</td><td><asp:TextBox ID="txt_PersonNumber" runat="server" MaxLength="20" Width="250" /></td></tr>
            <tr><td>Contact Person eMail</td><td><asp:TextBox ID="txt_PersoneMail" runat="server" MaxLength="100" Width="250" /></td></tr>
            <tr><td>Description</td><td><asp:TextBox ID="txt_Description" runat="server" TextMode="MultiLine" Rows="4" Width="250" /></td></tr>
            <tr><td colspan="2"><asp:Label ID="lblError" runat="server" CssClass="error" /></td></tr>
            <tr>
                <td></td>
                <td>
                    <asp:Button ID="btn_Submit" runat="server" Text="Submit" />
                    <asp:Button ID="btn_Cancel" runat="server" Text="Cancel" OnClientClick="document.forms[0].reset(); return false;" />
                </td>
            </tr>
            <tr><td colspan="2"><asp:Label ID="lblInfo" runat="server" Text="The request goes to the support site with the number of employees and devices, the devices' serial numbers and the licence details." /></td></tr>
        </table>
    </form>
</body>
</html>
