<%@ Page Language="C#" AutoEventWireup="false" Inherits="DepartmentEntries.EmployeesProfile, 017_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Employees Profile</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript" src="../scripts/Common.js"></script>
    <script type="text/javascript">
        // Other Details fills the flyout from the row; Save raises the grid's InsertCommand.
        function OtherDetails(link) {
            var d = link.dataset;
            SetValues({ Hdn_EmployeeId: d.id, txt_fatherName: d.father, txt_MotherName: d.mother, txt_ContactNo: d.contact, txt_BloodGroup: d.blood,
                txt_EmailId: d.email, txt_placeofBirth: d.place, txt_nominee1: d.nominee1, txt_nominee2: d.nominee2, txt_ResidentailAddress: d.residential,
                txt_PermanentAddress: d.permanent, txt_Remarks: d.remarks });
            if (d.dob) { SetDate('drp_DOBYear', 'drp_DOBMonth', 'drp_DOBDay', d.dob); }
            document.getElementById('lbl_EmpOtherName').innerHTML = d.name;
            Flyout_OtherDetails.Open();
            return false;
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <h3>Employees Profile</h3>
        <obout:Grid ID="Dg_Employee" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid" OnInsertCommand="InsertRecord" OnUpdateCommand="InsertRecord">
            <Columns>
                <obout:Column DataField="EmployeeId" Visible="false" />
                <obout:Column DataField="EmployeeCode" HeaderText="Code" />
                <obout:Column DataField="EmployeeName" HeaderText="Name" />
                <obout:Column DataField="DepartmentSName" HeaderText="Department" />
                <obout:Column DataField="Designation" HeaderText="Designation" />
                <obout:Column DataField="Status" HeaderText="Status" />
                <obout:Column DataField="Email" HeaderText="Email" />
                <obout:Column DataField="ContactNo" HeaderText="Contact No" />
                <obout:Column DataField="FatherName" HeaderText="Father's Name" />
                <obout:Column DataField="MotherName" Visible="false" />
                <obout:Column DataField="BloodGroup" Visible="false" />
                <obout:Column DataField="DOB" HeaderText="Date of Birth" />
                <obout:Column DataField="PlaceOfBirth" Visible="false" />
                <obout:Column DataField="Nomenee1" Visible="false" />
                <obout:Column DataField="Nomenee2" Visible="false" />
                <obout:Column DataField="ResidentialAddress" Visible="false" />
                <obout:Column DataField="PermanentAddress" Visible="false" />
                <obout:Column DataField="Remarks" Visible="false" />
                <obout:Column HeaderText="" TemplateId="tplOtherDetailsBtn" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="tplOtherDetailsBtn" runat="server"><Template>
                    <a href="#" onclick="return OtherDetails(this);" data-id="<%# Eval("EmployeeId") %>" data-name="<%# Eval("EmployeeName") %>" data-father="<%# Eval("FatherName") %>"
                        data-mother="<%# Eval("MotherName") %>" data-contact="<%# Eval("ContactNo") %>" data-blood="<%# Eval("BloodGroup") %>" data-email="<%# Eval("Email") %>"
                        data-dob="<%# Eval("DOB", "{0:yyyy-MM-dd}") %>" data-place="<%# Eval("PlaceOfBirth") %>" data-nominee1="<%# Eval("Nomenee1") %>" data-nominee2="<%# Eval("Nomenee2") %>"
                        data-residential="<%# Eval("ResidentialAddress") %>" data-permanent="<%# Eval("PermanentAddress") %>" data-remarks="<%# Eval("Remarks") %>">Other Details</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <obout:Flyout ID="Flyout_OtherDetails" runat="server" style="display:none">
            <table id="tab_EmpPersonalDetails" runat="server" class="form">
                <tr><td colspan="4"><asp:Label ID="lbl_EmpOtherName" runat="server" /></td></tr>
                <tr><td>Father's Name</td><td><asp:TextBox ID="txt_fatherName" runat="server" /></td><td>Mother's Name</td><td><asp:TextBox ID="txt_MotherName" runat="server" /></td></tr>
                <tr><td>Contact No</td><td><asp:TextBox ID="txt_ContactNo" runat="server" /></td><td>Blood Group</td><td><asp:TextBox ID="txt_BloodGroup" runat="server" /></td></tr>
                <tr><td>Email</td><td><asp:TextBox ID="txt_EmailId" runat="server" /></td>
                    <td>Date of Birth</td><td><select id="drp_DOBDay" runat="server"></select><select id="drp_DOBMonth" runat="server"></select><select id="drp_DOBYear" runat="server"></select></td></tr>
                <tr><td>Place of Birth</td><td><asp:TextBox ID="txt_placeofBirth" runat="server" /></td><td>Nominee 1</td><td><asp:TextBox ID="txt_nominee1" runat="server" /></td></tr>
                <tr><td>Nominee 2</td><td><asp:TextBox ID="txt_nominee2" runat="server" /></td><td>Remarks</td><td><asp:TextBox ID="txt_Remarks" runat="server" /></td></tr>
                <tr><td>Residential Address</td><td><asp:TextBox ID="txt_ResidentailAddress" runat="server" TextMode="MultiLine" /></td>
                    <td>Permanent Address</td><td><asp:TextBox ID="txt_PermanentAddress" runat="server" TextMode="MultiLine" /></td></tr>
                <tr><td colspan="4"><asp:Label ID="lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="4"><input type="button" value="Save" onclick="__doPostBack('Dg_Employee', 'Insert');" /> <input type="button" value="Cancel" onclick="Flyout_OtherDetails.Close();" /></td></tr>
            </table>
            <asp:HiddenField ID="Hdn_EmployeeId" runat="server" />
        </obout:Flyout>
    </form>
</body>
</html>
