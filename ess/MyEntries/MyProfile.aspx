<%@ Page Language="C#" AutoEventWireup="false" Inherits="MyProfile, 012_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>My Profile</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <h3>My Profile</h3>
        <table class="form">
            <tr><td rowspan="8"><asp:Image ID="EmployeePhoto" runat="server" Width="120" AlternateText="Photo" /></td>
                <td>Employee Code</td><td><asp:TextBox ID="txt_EmployeeCode" runat="server" ReadOnly="true" /></td>
                <td>Employee Name</td><td><asp:TextBox ID="txt_EmployeeName" runat="server" ReadOnly="true" /></td></tr>
            <tr><td>Company</td><td><asp:TextBox ID="txt_Company" runat="server" ReadOnly="true" /></td>
                <td>Department</td><td><asp:TextBox ID="txt_Department" runat="server" ReadOnly="true" /></td></tr>
            <tr><td>Designation</td><td><asp:TextBox ID="txt_Designation" runat="server" ReadOnly="true" /></td>
                <td>Code in Device</td><td><asp:TextBox ID="txt_DeviceCode" runat="server" ReadOnly="true" /></td></tr>
            <tr><td>Date of Joining</td><td><asp:TextBox ID="txt_DOJ" runat="server" ReadOnly="true" /></td>
                <td>Date of Birth</td><td><asp:TextBox ID="txt_DOB" runat="server" ReadOnly="true" /></td></tr>
            <tr><td>Email</td><td><asp:TextBox ID="txt_Email" runat="server" ReadOnly="true" /></td>
                <td>Contact No</td><td><asp:TextBox ID="txt_ContactNo" runat="server" ReadOnly="true" /></td></tr>
            <tr><td>Father's Name</td><td><asp:TextBox ID="txt_FatherName" runat="server" ReadOnly="true" /></td>
                <td>Mother's Name</td><td><asp:TextBox ID="txt_MotherName" runat="server" ReadOnly="true" /></td></tr>
            <tr><td>Residential Address</td><td><asp:TextBox ID="txt_ResidentAddress" runat="server" ReadOnly="true" TextMode="MultiLine" /></td>
                <td>Permanent Address</td><td><asp:TextBox ID="txt_PermanentAddress" runat="server" ReadOnly="true" TextMode="MultiLine" /></td></tr>
        </table>
    </form>
</body>
</html>
