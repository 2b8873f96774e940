<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_EmployeeEditMenu, 009_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Edit Employee</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript">
        function Field(id) { return document.getElementById(id); }
        // The three parts of the form: official details, personal details, login and department access.
        function ShowTab(name) {
            var tabs = ['Official', 'Other', 'Login'];
            for (var i = 0; i < tabs.length; i++) { Field('tab' + tabs[i]).style.display = tabs[i] == name ? '' : 'none'; }
            Field('hdnSelectedTab').value = name;
            return false;
        }
        function MoveDepartments(from, to, all) {
            var source = Field(from), target = Field(to);
            for (var i = source.options.length - 1; i >= 0; i--) {
                if (all || source.options[i].selected) { var option = source.options[i]; source.remove(i); option.selected = false; target.add(option); }
            }
        }
        // OK sends both department lists in the hidden fields (values and names, each ending with a comma).
        function CopyDepartmentLists() {
            var lists = [['lst_exportToCsv', 'Hdn_ExportValueName', 'Hdn_ExportName'], ['lst_AvailableField', 'Hdn_SourceExportValueName', 'Hdn_SourceExportName']];
            for (var l = 0; l < lists.length; l++) {
                var list = Field(lists[l][0]), values = '', names = '';
                for (var i = 0; i < list.options.length; i++) { values += list.options[i].value + ','; names += list.options[i].text + ','; list.options[i].selected = false; }
                Field(lists[l][1]).value = values;
                Field(lists[l][2]).value = names;
            }
            return true;
        }
        window.onload = function () { ShowTab(Field('hdnSelectedTab').value || 'Official'); };
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <h3>Edit Employee</h3>
        <asp:HiddenField ID="hdnSelectedTab" runat="server" />
        <asp:HiddenField ID="Hdn_EmployeeId" runat="server" Value="0" />
        <asp:HiddenField ID="Hdn_EmployeeCode" runat="server" />
        <asp:HiddenField ID="hdn_EmployeePasword" runat="server" />
        <p>
            <a href="#" onclick="return ShowTab('Official');">Official Details</a> |
            <a href="#" onclick="return ShowTab('Other');">Personal Details</a> |
            <a href="#" onclick="return ShowTab('Login');">Login And Department Access</a>
        </p>
        <div id="tabOfficial">
            <table class="form">
                <tr><td>Employee Name</td><td><asp:TextBox ID="txt_employeeName" runat="server" MaxLength="100" /></td>
                    <td>Employee Code</td><td><asp:TextBox ID="txt_Employeecode" runat="server" MaxLength="50" /></td></tr>
                <tr><td>Code In Device</td><td><asp:TextBox ID="txt_DeviceCode" runat="server" MaxLength="50" /></td>
                    <td>Company</td><td><select id="drp_company" runat="server"></select></td></tr>
                <tr><td>Department</td><td><select id="drp_department" runat="server"></select></td>
                    <td>Category</td><td><select id="drp_category" runat="server"></select></td></tr>
                <tr><td>Designation</td><td><obout:Combobox ID="drp_Designation" runat="server" Width="150" /></td>
                    <td>Employment Type</td><td><obout:Combobox ID="drp_EmploymentType" runat="server" Width="150" /></td></tr>
                <tr><td>Grade</td><td><obout:Combobox ID="drp_Grade" runat="server" Width="150" /></td>
                    <td>Team</td><td><obout:Combobox ID="drp_Team" runat="server" Width="150" /></td></tr>
                <tr><td>Location</td><td><obout:Combobox ID="drp_Location" runat="server" Width="150" /></td>
                    <td>Holiday Group</td><td><select id="drp_HolidayGroup" runat="server">
                        <option value="-1">Common holidays only</option><option value="0">None</option><option value="1">Group 1</option><option value="2">Group 2</option>
                        <option value="3">Group 3</option><option value="4">Group 4</option><option value="5">Group 5</option></select></td></tr>
                <tr><td>Shift Group</td><td><asp:DropDownList ID="drp_ShiftGroup" runat="server" /></td>
                    <td>Shift Roster</td><td><asp:DropDownList ID="drp_ShiftRoster" runat="server" /></td></tr>
                <tr><td>Date Of Joining</td><td><select id="drp_DOJday" runat="server"></select> <select id="drp_DOJmonth" runat="server"></select> <select id="drp_DOJYear" runat="server"></select></td>
                    <td>Date Of Confirmation</td><td><select id="drp_DOCday" runat="server"></select> <select id="drp_DOCmonth" runat="server"></select> <select id="drp_DOCYear" runat="server"></select></td></tr>
                <tr><td>Status</td><td><select id="drp_Status" runat="server"></select></td>
                    <td>Date Of Resignation</td><td><select id="drp_DORday" runat="server"></select> <select id="drp_DORmonth" runat="server"></select> <select id="drp_DORYear" runat="server"></select></td></tr>
                <tr><td>Gender</td><td><asp:RadioButtonList ID="rbtn_Sex" runat="server" RepeatDirection="Horizontal">
                        <asp:ListItem Selected="True">Male</asp:ListItem><asp:ListItem>Female</asp:ListItem></asp:RadioButtonList></td>
                    <td>Aadhaar Number</td><td><asp:TextBox ID="txt_AadhaarNumber" runat="server" MaxLength="20" /></td></tr>
                <tr><td>Card Number</td><td><asp:TextBox ID="txt_RFIDCardNumber" runat="server" MaxLength="50" /></td><td></td><td></td></tr>
                <tr><td colspan="4"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="4">
                    <asp:Button ID="btn_Save" runat="server" Text="Save" />
                    <asp:Button ID="btn_AddToDevice" runat="server" Text="Add To All Devices" />
                    <asp:Button ID="btn_DeleteFromDevice" runat="server" Text="Delete From All Devices" OnClientClick="return confirm('Delete the employee from all devices?');" />
                </td></tr>
            </table>
        </div>
        <div id="tabOther">
            <p><asp:Label ID="lbl_EmpOtherName" runat="server" /></p>
            <table class="form">
                <tr><td>Father Name</td><td><asp:TextBox ID="txt_fatherName" runat="server" MaxLength="100" /></td>
                    <td>Mother Name</td><td><asp:TextBox ID="txt_MotherName" runat="server" MaxLength="100" /></td></tr>
                <tr><td>Nominee 1</td><td><asp:TextBox ID="txt_nominee1" runat="server" MaxLength="100" /></td>
                    <td>Nominee 2</td><td><asp:TextBox ID="txt_nominee2" runat="server" MaxLength="100" /></td></tr>
                <tr><td>Date Of Birth</td><td><select id="drp_DOBDay" runat="server"></select> <select id="drp_DOBMonth" runat="server"></select> <select id="drp_DOBYear" runat="server"></select></td>
                    <td>Place Of Birth</td><td><asp:TextBox ID="txt_placeofBirth" runat="server" MaxLength="100" /></td></tr>
                <tr><td>Blood Group</td><td><asp:TextBox ID="txt_BloodGroup" runat="server" MaxLength="10" /></td>
                    <td>Contact No</td><td><asp:TextBox ID="txt_ContactNo" runat="server" MaxLength="50" /></td></tr>
                <tr><td>E-mail</td><td><asp:TextBox ID="txt_EmailId" runat="server" MaxLength="100" /></td><td></td><td></td></tr>
                <tr><td>Residential Address</td><td><asp:TextBox ID="txt_ResidentailAddress" runat="server" TextMode="MultiLine" /></td>
                    <td>Permanent Address</td><td><asp:TextBox ID="txt_PermanentAddress" runat="server" TextMode="MultiLine" /></td></tr>
                <tr><td>Remarks</td><td colspan="3"><asp:TextBox ID="txt_Remarks" runat="server" TextMode="MultiLine" /></td></tr>
                <tr><td colspan="4"><asp:Label ID="lbl_InvalidError1" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="4"><asp:Button ID="btn_OtherUpdate" runat="server" Text="Update" /></td></tr>
            </table>
        </div>
        <div id="tabLogin">
            <p><asp:Label ID="lbl_EmpDetails" runat="server" /></p>
            <table class="form">
                <tr><td>Login Name</td><td colspan="2"><asp:TextBox ID="txt_LoginName" runat="server" MaxLength="50" /></td></tr>
                <tr><td>Password (blank keeps it)</td><td colspan="2"><asp:TextBox ID="txt_Password" runat="server" TextMode="Password" /></td></tr>
                <tr><td colspan="3"><asp:CheckBox ID="chk_ReceiveNotification" runat="server" Text="Receive notifications" /></td></tr>
                <tr>
                    <td>Departments<br /><asp:ListBox ID="lst_AvailableField" runat="server" SelectionMode="Multiple" Rows="8" /></td>
                    <td>
                        <input type="button" id="btn_next" runat="server" value="&gt;" onclick="MoveDepartments('lst_AvailableField', 'lst_exportToCsv', false);" /><br />
                        <input type="button" id="btn_NextAll" runat="server" value="&gt;&gt;" onclick="MoveDepartments('lst_AvailableField', 'lst_exportToCsv', true);" /><br />
                        <input type="button" id="btn_Previous" runat="server" value="&lt;" onclick="MoveDepartments('lst_exportToCsv', 'lst_AvailableField', false);" /><br />
                        <input type="button" id="btn_PreviousAll" runat="server" value="&lt;&lt;" onclick="MoveDepartments('lst_exportToCsv', 'lst_AvailableField', true);" />
                    </td>
                    <td>Departments the login may see<br /><asp:ListBox ID="lst_exportToCsv" runat="server" SelectionMode="Multiple" Rows="8" /></td>
                </tr>
                <tr><td colspan="3"><asp:Label ID="lbl_LoginAndAccessError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="3"><asp:Button ID="btn_OK" runat="server" Text="OK" OnClientClick="return CopyDepartmentLists();" /></td></tr>
            </table>
            <asp:HiddenField ID="Hdn_ExportName" runat="server" />
            <asp:HiddenField ID="Hdn_ExportValueName" runat="server" />
            <asp:HiddenField ID="Hdn_SourceExportName" runat="server" />
            <asp:HiddenField ID="Hdn_SourceExportValueName" runat="server" />
        </div>
    </form>
</body>
</html>
