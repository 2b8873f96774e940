<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_AssignDepartmentHeads, 005_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Assign Department Heads</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Department Heads of <asp:Label ID="lbl_DepartmentName" runat="server" /></h3>
        <p><asp:Button ID="btn_AssignHead" runat="server" Text="Assign as Department Heads" />
            <asp:Label ID="lbl_Message" runat="server" CssClass="error" />
            <asp:LinkButton ID="lnk_DisplayError" runat="server" Text="Display Error" Enabled="false" OnClientClick="Flyout1.Open(); return false;" /></p>
        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <asp:TextBox ID="lbl_DisplayError" runat="server" TextMode="MultiLine" Rows="8" Columns="50" ReadOnly="true" />
            <input type="button" value="Close" onclick="Flyout1.Close();" />
        </obout:Flyout>
        <asp:HiddenField ID="hdn_LoginEmpName" runat="server" />
        <asp:HiddenField ID="hdn_DepartmentId" runat="server" />
        <asp:HiddenField ID="hdn_DepartmentName" runat="server" />
        <obout:Grid ID="Dg_Employees" runat="server">
            <Columns>
                <obout:Column DataField="EmployeeId" Visible="false" />
                <obout:Column HeaderText="" TemplateId="CheckTemplate" HeaderTemplateId="CheckAllTemplate" Width="30" />
                <obout:Column DataField="EmployeeCode" HeaderText="Code" />
                <obout:Column DataField="EmployeeName" HeaderText="Name" Width="180" />
                <obout:Column DataField="CompanySName" HeaderText="Company" />
                <obout:Column DataField="DepartmentSName" HeaderText="Department" />
                <obout:Column DataField="Designation" HeaderText="Designation" />
            </Columns>
            <Templates>
                <%-- The row's own selection box is the grid's; these select all rows or none. --%>
                <obout:GridTemplate ID="CheckTemplate" runat="server"><Template></Template></obout:GridTemplate>
                <obout:GridTemplate ID="CheckAllTemplate" runat="server"><Template>
                    <input type="checkbox" title="All" onclick="var boxes = document.getElementsByName('Dg_Employees$sel'); for (var i = 0; i < boxes.length; i++) { boxes[i].checked = this.checked; }" />
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
    </form>
</body>
</html>
