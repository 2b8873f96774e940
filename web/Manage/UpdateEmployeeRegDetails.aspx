<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_UpdateEmployeeRegDetails, 011_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Registration Details</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Registration details: <asp:Label ID="lbl_EmployeeName" runat="server" /></h3>
        <p>Employee Code: <asp:Literal ID="ltlEmployeeId" runat="server" /> &nbsp; Name: <asp:Literal ID="ltlEmployeeName" runat="server" /></p>
        <table class="form">
            <tr><td>Aadhaar Number</td><td><asp:TextBox ID="txtRegAadhaar" runat="server" MaxLength="100" /></td></tr>
            <tr><td>Category</td><td><asp:TextBox ID="txtRegCategory" runat="server" MaxLength="100" /></td></tr>
            <tr><td>Position</td><td><asp:TextBox ID="txtRegPosition" runat="server" MaxLength="100" /></td></tr>
            <tr><td>Department</td><td><asp:TextBox ID="txtRegDepartment" runat="server" MaxLength="100" /></td></tr>
            <tr><td>Posting</td><td><asp:TextBox ID="txtRegPosting" runat="server" MaxLength="100" /></td></tr>
            <tr><td>Registration Date</td><td><asp:TextBox ID="txtRegDate" runat="server" MaxLength="100" /></td></tr>
            <tr><td>Location</td><td><asp:TextBox ID="txtRegLocation" runat="server" MaxLength="100" /></td></tr>
            <tr><td>Officer Name</td><td><asp:TextBox ID="txtRegOfficerName" runat="server" MaxLength="100" /></td></tr>
            <tr><td>Officer Designation</td><td><asp:TextBox ID="txtRegOdfficerDesignation" runat="server" MaxLength="100" /></td></tr>
        </table>
        <h4>Personal references</h4>
        <table class="form">
            <tr><th></th><th>Name</th><th>Designation</th><th>Department</th><th>Organization</th></tr>
            <tr><td>1</td><td><asp:TextBox ID="txtRegPersonalName1" runat="server" MaxLength="100" /></td><td><asp:TextBox ID="txtRegPersonalDesignation1" runat="server" MaxLength="100" /></td><td><asp:TextBox ID="txtRegPersonalDepartment1" runat="server" MaxLength="100" /></td><td><asp:TextBox ID="txtRegPersonalOrganization1" runat="server" MaxLength="100" /></td></tr>
            <tr><td>2</td><td><asp:TextBox ID="txtRegPersonalName2" runat="server" MaxLength="100" /></td><td><asp:TextBox ID="txtRegPersonalDesignation2" runat="server" MaxLength="100" /></td><td><asp:TextBox ID="txtRegPersonalDepartment2" runat="server" MaxLength="100" /></td><td><asp:TextBox ID="txtRegPersonalOrganization2" runat="server" MaxLength="100" /></td></tr>
            <tr><td>3</td><td><asp:TextBox ID="txtRegPersonalName3" runat="server" MaxLength="100" /></td><td><asp:TextBox ID="txtRegPersonalDesignation3" runat="server" MaxLength="100" /></td><td><asp:TextBox ID="txtRegPersonalDepartment3" runat="server" MaxLength="100" /></td><td><asp:TextBox ID="txtRegPersonalOrganization3" runat="server" MaxLength="100" /></td></tr>
            <tr><td>4</td><td><asp:TextBox ID="txtRegPersonalName4" runat="server" MaxLength="100" /></td><td><asp:TextBox ID="txtRegPersonalDesignation4" runat="server" MaxLength="100" /></td><td><asp:TextBox ID="txtRegPersonalDepartment4" runat="server" MaxLength="100" /></td><td><asp:TextBox ID="txtRegPersonalOrganization4" runat="server" MaxLength="100" /></td></tr>
        </table>
        <asp:Button ID="btnUpdate" runat="server" Text="Update" />
        <asp:Label ID="lblError" runat="server" CssClass="error" />
        <asp:HiddenField ID="EmployeeId" runat="server" />
        <asp:HiddenField ID="ClearLogo" runat="server" />
    </form>
</body>
</html>
