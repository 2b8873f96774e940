<%@ Page Language="C#" AutoEventWireup="false" Inherits="ASP.Companies.Manage_AssignGreetingToEmployees, 018_ASPCompanies" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Assign Greeting To Employees</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Assign Greeting To Employees</h3>
        <%-- The greeting (Content, ValidMinutes, StartTime) and the device (SerialNumber) come in the address. --%>
        <obout:Grid ID="Dg_Employees" runat="server">
            <Columns>
                <obout:Column DataField="EmployeeId" Visible="false" />
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" HeaderTemplateId="CheckAllTemplate" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" />
                <obout:Column DataField="EmployeeCodeInDevice" HeaderText="Code In Device" />
                <obout:Column DataField="CompanyFName" HeaderText="Company" />
                <obout:Column DataField="DepartmentFName" HeaderText="Department" />
                <obout:Column DataField="Designation" HeaderText="Designation" />
                <obout:Column DataField="Location" HeaderText="Location" />
                <obout:Column DataField="Status" HeaderText="Status" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="CheckAllTemplate" runat="server"><Template>
                    <input type="checkbox" title="Select all" onclick="var l = document.getElementsByName('Dg_Employees$sel'); for (var i = 0; i < l.length; i++) { l[i].checked = this.checked; }" />
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <asp:Button ID="btn_Assign" runat="server" Text="Assign Greeting" />
    </form>
</body>
</html>
