<%@ Page Language="C#" AutoEventWireup="false" Inherits="ASP.Companies.Manage_Employees, 018_ASPCompanies" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Employees</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Employees</h3>
        <table class="form">
            <tr>
                <td>Company</td><td><asp:DropDownList ID="drp_FilterCompany" runat="server" /></td>
                <td>Designation</td><td><asp:DropDownList ID="drp_FilterDesignation" runat="server" /></td>
                <td>Status</td><td><asp:DropDownList ID="drp_FilterStatus" runat="server" /></td>
                <td>Employment Type</td><td><asp:DropDownList ID="drp_FilterEmployementType" runat="server" /></td>
                <td><asp:Button ID="btnUpdate" runat="server" Text="Show" /></td>
                <td><a href="#" id="lnk_Actions">Update Selected</a></td>
            </tr>
        </table>
        <asp:HiddenField ID="hidSourceID" runat="server" />

        <%-- The employee's fields the forms need ride in the grid's records, most of them hidden. --%>
        <obout:Grid ID="Dg_Employee" runat="server" PageSize="20" OnRebind="RebindGrid" OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="EmployeeId" Visible="false" />
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" />
                <obout:Column DataField="EmployeeCodeInDevice" HeaderText="Code In Device" />
                <obout:Column DataField="CompanyFName" HeaderText="Company" />
                <obout:Column DataField="DepartmentFName" HeaderText="Department" />
                <obout:Column DataField="CategoryFName" HeaderText="Category" />
                <obout:Column DataField="Designation" HeaderText="Designation" />
                <obout:Column DataField="EmployementType" HeaderText="Employment Type" />
                <obout:Column DataField="Location" HeaderText="Location" />
                <obout:Column DataField="Gender" HeaderText="Gender" />
                <obout:Column DataField="Status" HeaderText="Status" />
                <obout:Column DataField="DOJ" HeaderText="Date Of Joining" TemplateId="TP_DOJFormat" />
                <obout:Column DataField="DOC" HeaderText="Date Of Confirmation" TemplateId="TP_DOCFormat" />
                <obout:Column DataField="DOR" HeaderText="Date Of Resignation" TemplateId="TP_DORFormat" />
                <obout:Column DataField="ShiftGroupFName" HeaderText="Shift Group" />
                <obout:Column DataField="Grade" HeaderText="Grade" />
                <obout:Column DataField="Team" HeaderText="Team" />
                <obout:Column DataField="SubDepartment" HeaderText="Sub Department" />
                <obout:Column DataField="Division" HeaderText="Division" />
                <obout:Column HeaderText="Edit" TemplateId="tplEditBtn" HeaderTemplateId="tplAddBtn" />
                <obout:Column HeaderText="Delete" AllowDelete="true" />
                <obout:Column HeaderText="" TemplateId="tplOtherDetailsBtn" HeaderTemplateId="tplEditMenuBtn" />
                <obout:Column HeaderText="" TemplateId="tplLoginAndDepartmentAccessBtn" />
                <obout:Column HeaderText="" TemplateId="tplBioDetailsBtn" />
                <obout:Column HeaderText="" TemplateId="tplFPRegisterBtn" />
                <obout:Column HeaderText="" TemplateId="tplEmployeePhoto" />
                <obout:Column HeaderText="" TemplateId="tplShiftDetailsBtn" />
                <obout:Column HeaderText="" TemplateId="tplLeaveSummaryBtn" />
                <obout:Column HeaderText="" TemplateId="tplPayDetailsBtn" />
                <obout:Column DataField="CompanyId" Visible="false" />
                <obout:Column DataField="DepartmentId" Visible="false" />
                <obout:Column DataField="CategoryId" Visible="false" />
                <obout:Column DataField="ShiftGroupId" Visible="false" />
                <obout:Column DataField="ShiftRosterId" Visible="false" />
                <obout:Column DataField="GeofenceId" Visible="false" />
                <obout:Column DataField="HolidayGroup" Visible="false" />
                <obout:Column DataField="VerificationType" Visible="false" />
                <obout:Column DataField="DeviceExpiryRule" Visible="false" />
                <obout:Column DataField="DeviceExpiryStartDate" Visible="false" TemplateId="TP_ExpiryStartDateFormat" />
                <obout:Column DataField="DeviceExpiryEndDate" Visible="false" TemplateId="TP_ExpiryEndDateFormat" />
                <obout:Column DataField="AadhaarNumber" Visible="false" />
                <obout:Column DataField="EmployeeRFIDNumber" Visible="false" />
                <obout:Column DataField="BloodGroup" Visible="false" />
                <obout:Column DataField="DOB" Visible="false" TemplateId="TP_DOBFormat" />
                <obout:Column DataField="FatherName" Visible="false" />
                <obout:Column DataField="MotherName" Visible="false" />
                <obout:Column DataField="ContactNo" Visible="false" />
                <obout:Column DataField="Email" Visible="false" />
                <obout:Column DataField="PlaceOfBirth" Visible="false" />
                <obout:Column DataField="Nomenee1" Visible="false" />
                <obout:Column DataField="Nomenee2" Visible="false" />
                <obout:Column DataField="ResidentialAddress" Visible="false" />
                <obout:Column DataField="PermanentAddress" Visible="false" />
                <obout:Column DataField="MaritalStatus" Visible="false" />
                <obout:Column DataField="Nationality" Visible="false" />
                <obout:Column DataField="OverallExperience" Visible="false" />
                <obout:Column DataField="Qualifications" Visible="false" />
                <obout:Column DataField="ReferenceDetail" Visible="false" />
                <obout:Column DataField="EmergencyContact" Visible="false" />
                <obout:Column DataField="Remarks" Visible="false" />
                <obout:Column DataField="PassportNumber" Visible="false" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="TP_DOJFormat" runat="server"><Template><%# Eval("DOJ", "{0:dd/MM/yyyy}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="TP_DOCFormat" runat="server"><Template><%# Eval("DOC", "{0:dd/MM/yyyy}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="TP_DORFormat" runat="server"><Template><%# Eval("DOR", "{0:dd/MM/yyyy}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="TP_DOBFormat" runat="server"><Template><%# Eval("DOB", "{0:dd/MM/yyyy}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="TP_ExpiryStartDateFormat" runat="server"><Template><%# Eval("DeviceExpiryStartDate") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="TP_ExpiryEndDateFormat" runat="server"><Template><%# Eval("DeviceExpiryEndDate") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplAddBtn" runat="server"><Template><a href="#" onclick="return EditEmployee(null);">Add New</a></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplEditBtn" runat="server"><Template>
                    <a href="#" class="employee" onclick="return EditEmployee(this);" data-id="<%# Eval("EmployeeId") %>" data-code="<%# Eval("EmployeeCode") %>"
                        data-name="<%# Eval("EmployeeName") %>" data-devicecode="<%# Eval("EmployeeCodeInDevice") %>" data-companyid="<%# Eval("CompanyId") %>"
                        data-departmentid="<%# Eval("DepartmentId") %>" data-categoryid="<%# Eval("CategoryId") %>" data-shiftgroupid="<%# Eval("ShiftGroupId") %>"
                        data-shiftrosterid="<%# Eval("ShiftRosterId") %>" data-geofenceid="<%# Eval("GeofenceId") %>" data-holidaygroup="<%# Eval("HolidayGroup") %>"
                        data-verificationtype="<%# Eval("VerificationType") %>" data-status="<%# Eval("Status") %>" data-designation="<%# Eval("Designation") %>"
                        data-employmenttype="<%# Eval("EmployementType") %>" data-location="<%# Eval("Location") %>" data-gender="<%# Eval("Gender") %>"
                        data-grade="<%# Eval("Grade") %>" data-team="<%# Eval("Team") %>" data-subdepartment="<%# Eval("SubDepartment") %>" data-division="<%# Eval("Division") %>"
                        data-doj="<%# Eval("DOJ", "{0:yyyy-MM-dd}") %>" data-doc="<%# Eval("DOC", "{0:yyyy-MM-dd}") %>" data-dor="<%# Eval("DOR", "{0:yyyy-MM-dd}") %>"
                        data-expiryrule="<%# Eval("DeviceExpiryRule") %>" data-expirystart="<%# Eval("DeviceExpiryStartDate") %>" data-expiryend="<%# Eval("DeviceExpiryEndDate") %>"
                        data-aadhaar="<%# Eval("AadhaarNumber") %>" data-rfid="<%# Eval("EmployeeRFIDNumber") %>" data-bloodgroup="<%# Eval("BloodGroup") %>">Edit</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplEditMenuBtn" runat="server"><Template><a href="#" onclick="document.getElementById('lnk_Actions').click(); return false;">Update Selected</a></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplOtherDetailsBtn" runat="server"><Template>
                    <a href="#" onclick="return EditOtherDetails(this);" data-id="<%# Eval("EmployeeId") %>" data-name="<%# Eval("EmployeeCode") %>:<%# Eval("EmployeeName") %>"
                        data-fathername="<%# Eval("FatherName") %>" data-mothername="<%# Eval("MotherName") %>" data-contactno="<%# Eval("ContactNo") %>" data-email="<%# Eval("Email") %>"
                        data-bloodgroup="<%# Eval("BloodGroup") %>" data-dob="<%# Eval("DOB", "{0:yyyy-MM-dd}") %>" data-placeofbirth="<%# Eval("PlaceOfBirth") %>"
                        data-nominee1="<%# Eval("Nomenee1") %>" data-nominee2="<%# Eval("Nomenee2") %>" data-residentialaddress="<%# Eval("ResidentialAddress") %>"
                        data-permanentaddress="<%# Eval("PermanentAddress") %>" data-maritalstatus="<%# Eval("MaritalStatus") %>" data-nationality="<%# Eval("Nationality") %>"
                        data-overallexperience="<%# Eval("OverallExperience") %>" data-qualifications="<%# Eval("Qualifications") %>" data-referencedetail="<%# Eval("ReferenceDetail") %>"
                        data-emergencycontact="<%# Eval("EmergencyContact") %>" data-remarks="<%# Eval("Remarks") %>" data-passportnumber="<%# Eval("PassportNumber") %>">Other Details</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplLoginAndDepartmentAccessBtn" runat="server"><Template>
                    <a href="#" onclick="return OpenLoginAccess('<%# Eval("EmployeeId") %>');">Login</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplBioDetailsBtn" runat="server"><Template>
                    <a href="#" onclick="return OpenBioDetails('<%# Eval("EmployeeCode") %>', '<%# Eval("EmployeeName") %>', '<%# Eval("EmployeeRFIDNumber") %>');">Bio</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplFPRegisterBtn" runat="server"><Template>
                    <a href="RegisterEmployeeFinger.aspx?EmployeeId=<%# Eval("EmployeeId") %>&amp;EmployeeName=<%# HttpUtility.UrlEncode(Convert.ToString(Eval("EmployeeName"))) %>">Register Finger</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplEmployeePhoto" runat="server"><Template>
                    <a href="UpdateEmployeeProfilePhoto.aspx?EmployeeId=<%# Eval("EmployeeId") %>&amp;EmployeeCode=<%# HttpUtility.UrlEncode(Convert.ToString(Eval("EmployeeCode"))) %>&amp;EmployeeName=<%# HttpUtility.UrlEncode(Convert.ToString(Eval("EmployeeName"))) %>">Photo</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplShiftDetailsBtn" runat="server"><Template><a href="EmployeesShifts.aspx">Shifts</a></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplLeaveSummaryBtn" runat="server"><Template><a href="EmployeesLeaveSummary.aspx">Leave Summary</a></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplPayDetailsBtn" runat="server"><Template>
                    <a href="EmployeePayDetails.aspx?EmployeeId=<%# Eval("EmployeeId") %>&amp;EmployeeCode=<%# HttpUtility.UrlEncode(Convert.ToString(Eval("EmployeeCode"))) %>&amp;EmployeeName=<%# HttpUtility.UrlEncode(Convert.ToString(Eval("EmployeeName"))) %>">Pay Details</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>

        <%-- The actions on the employees checked in the grid. --%>
        <obout:EasyMenu ID="EasyMenu1" runat="server" AttachTo="lnk_Actions">
            <obout:MenuItem ID="menuItem1" runat="server" OnClientClick="return OpenUpdate('Company', 'hdn_CompaniesIds', 'hdn_Companies');">Update Company</obout:MenuItem>
            <obout:MenuSeparator ID="menuSeparator1" runat="server" />
            <obout:MenuItem ID="menuItem4" runat="server" OnClientClick="return OpenUpdate('Department', 'hdn_DepartmentsIds', 'hdn_Departments');">Update Department</obout:MenuItem>
            <obout:MenuSeparator ID="menuSeparator2" runat="server" />
            <obout:MenuItem ID="menuItem5" runat="server" OnClientClick="return OpenUpdate('Category', 'hdn_CategoriesIds', 'hdn_Categories');">Update Category</obout:MenuItem>
            <obout:MenuSeparator ID="menuSeparator3" runat="server" />
            <obout:MenuItem ID="menuItem6" runat="server" OnClientClick="return OpenUpdate('ShiftGroup', 'hdn_ShiftGroupIds', 'hdn_ShiftGroup');">Update Shift Group</obout:MenuItem>
            <obout:MenuSeparator ID="menuSeparator4" runat="server" />
            <obout:MenuItem ID="menuItem7" runat="server" OnClientClick="return OpenUpdate('Status', 'hdn_Status', 'hdn_Status');">Update Status</obout:MenuItem>
            <obout:MenuSeparator ID="menuSeparator5" runat="server" />
            <obout:MenuItem ID="menuItem2" runat="server" OnClientClick="return OpenUpdate('Geofence', 'hdn_GeofencesIds', 'hdn_Geofences');">Update Geofence</obout:MenuItem>
            <obout:MenuSeparator ID="menuSeparator6" runat="server" />
            <obout:MenuItem ID="menuItem3" runat="server" OnClientClick="return OpenUpdateText('Designation', 'hdn_Designation');">Update Designation</obout:MenuItem>
            <obout:MenuSeparator ID="menuSeparator7" runat="server" />
            <obout:MenuItem ID="menuItem8" runat="server" OnClientClick="return OpenUpdateText('EmploymentType', 'hdn_EmploymentType');">Update Employment Type</obout:MenuItem>
            <obout:MenuSeparator ID="menuSeparator8" runat="server" />
            <obout:MenuItem ID="menuItem9" runat="server" OnClientClick="return OpenUpdateText('Location', 'hdn_Locations');">Update Location</obout:MenuItem>
            <obout:MenuSeparator ID="menuSeparator9" runat="server" />
            <obout:MenuItem ID="menuItem10" runat="server" OnClientClick="return OpenUpdateText('Grade', 'hdn_Grade');">Update Grade</obout:MenuItem>
            <obout:MenuSeparator ID="menuSeparator10" runat="server" />
            <obout:MenuItem ID="menuItem11" runat="server" OnClientClick="return OpenUpdateText('Team', 'hdn_Team');">Update Team</obout:MenuItem>
            <obout:MenuSeparator ID="menuSeparator11" runat="server" />
            <obout:MenuItem runat="server" OnClientClick="return OpenUpdateText('SubDepartment', 'hdn_SubDepartments');">Update Sub Department</obout:MenuItem>
            <obout:MenuItem runat="server" OnClientClick="return OpenUpdateText('Division', 'hdn_Divisions');">Update Division</obout:MenuItem>
            <obout:MenuSeparator ID="menuSeparator12" runat="server" />
            <obout:MenuItem ID="menuItem12" runat="server" OnClientClick="Wnd_DeleteEmployees.Open(); return false;">Delete Employees</obout:MenuItem>
        </obout:EasyMenu>

        <%-- Add / edit an employee: Save raises the grid's InsertCommand with hdn_TypeOfSaveOperation. --%>
        <obout:Flyout ID="Flyout_Details" runat="server" style="display:none">
            <table class="form">
                <tr><td>Employee Name</td><td><asp:TextBox ID="txt_employeeName" runat="server" MaxLength="100" /></td>
                    <td>Employee Code</td><td><asp:TextBox ID="txt_Employeecode" runat="server" MaxLength="50" /></td></tr>
                <tr><td>Code In Device</td><td><asp:TextBox ID="txt_DeviceCode" runat="server" MaxLength="50" /></td>
                    <td>Company</td><td><select id="drp_company" runat="server"></select></td></tr>
                <tr><td>Department</td><td><select id="drp_department" runat="server"></select></td>
                    <td>Designation</td><td><obout:Combobox ID="drp_Designation" runat="server" Width="150" /></td></tr>
                <tr><td>Sub Department</td><td><obout:Combobox ID="drp_SubDepartment" runat="server" Width="150" /></td>
                    <td>Division</td><td><obout:Combobox ID="drp_Division" runat="server" Width="150" /></td></tr>
                <tr><td>Grade</td><td><obout:Combobox ID="drp_Grade" runat="server" Width="150" /></td>
                    <td>Team</td><td><obout:Combobox ID="drp_Team" runat="server" Width="150" /></td></tr>
                <tr><td>Location</td><td><obout:Combobox ID="drp_Location" runat="server" Width="150" /></td>
                    <td>Employment Type</td><td><obout:Combobox ID="drp_EmploymentType" runat="server" Width="150" /></td></tr>
                <tr><td>Category</td><td><select id="drp_category" runat="server"></select></td>
                    <td>Holiday Group</td><td><select id="drp_HolidayGroup" runat="server"><option value="0">None</option></select></td></tr>
                <tr><td>Shift Group</td><td><asp:DropDownList ID="drp_ShiftGroup" runat="server" /></td>
                    <td>Shift Roster</td><td><asp:DropDownList ID="drp_ShiftRoster" runat="server" /></td></tr>
                <tr><td>Date Of Joining</td><td><select id="drp_DOJday" runat="server"></select><select id="drp_DOJmonth" runat="server"></select><select id="drp_DOJYear" runat="server"></select></td>
                    <td>Date Of Confirmation</td><td><select id="drp_DOCday" runat="server"></select><select id="drp_DOCmonth" runat="server"></select><select id="drp_DOCYear" runat="server"></select></td></tr>
                <tr><td>Status</td><td><select id="drp_Status" runat="server"></select></td>
                    <td>Date Of Resignation</td><td><select id="drp_DORday" runat="server"></select><select id="drp_DORmonth" runat="server"></select><select id="drp_DORYear" runat="server"></select></td></tr>
                <tr><td>Gender</td><td><asp:RadioButtonList ID="rbtn_Sex" runat="server" RepeatDirection="Horizontal"><asp:ListItem Value="Male" Selected="True">Male</asp:ListItem><asp:ListItem Value="Female">Female</asp:ListItem></asp:RadioButtonList></td>
                    <td>Aadhaar Number</td><td><asp:TextBox ID="txt_AadhaarNumber" runat="server" MaxLength="50" /></td></tr>
                <tr><td>Card Number</td><td><asp:TextBox ID="txt_RFIDCardNumber" runat="server" MaxLength="50" /></td>
                    <td>Geofence</td><td><select id="drp_Geofence" runat="server"></select></td></tr>
                <tr><td>Verification</td><td><asp:DropDownList ID="drp_VerificationType" runat="server">
                        <asp:ListItem Value="0">Device Default</asp:ListItem><asp:ListItem Value="1">Finger</asp:ListItem><asp:ListItem Value="2">User ID</asp:ListItem>
                        <asp:ListItem Value="3">Password</asp:ListItem><asp:ListItem Value="4">Card</asp:ListItem><asp:ListItem Value="5">Finger or Password</asp:ListItem>
                        <asp:ListItem Value="6">Finger or Card</asp:ListItem><asp:ListItem Value="7">Card or Password</asp:ListItem><asp:ListItem Value="15">Face</asp:ListItem>
                        <asp:ListItem Value="25">Palm</asp:ListItem></asp:DropDownList></td>
                    <td>Blood Group</td><td><asp:TextBox ID="txt_BloodGroup" runat="server" MaxLength="10" /></td></tr>
                <tr><td colspan="2"><asp:CheckBox ID="chk_DeviceExpiryRule" runat="server" Text="Access on the devices expires" /></td>
                    <td>From / To</td><td><select id="drp_Startday" runat="server"></select><select id="drp_Startmonth" runat="server"></select><select id="drp_StartYear" runat="server"></select>
                        <select id="drp_Endday" runat="server"></select><select id="drp_EndMonth" runat="server"></select><select id="drp_EndYear" runat="server"></select></td></tr>
                <tr><td colspan="4"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="4">
                    <input type="button" value="Save" onclick="SaveEmployee('Save', '');" />
                    <input type="button" value="Add To Devices" onclick="SaveEmployee('AddToDevice', '');" />
                    <input type="button" value="Delete From Devices" onclick="SaveEmployee('DeleteFromDevice', '');" />
                    <a id="lnk_EmpDepartmentAndLoginAccessDetails" runat="server" onserverclick="lnk_EmpDepartmentAndLoginAccessDetails_onserverclick">Login And Department Access</a>
                    <input type="button" value="Cancel" onclick="Flyout_Details.Close();" />
                </td></tr>
            </table>
        </obout:Flyout>
        <asp:HiddenField ID="Hdn_EmployeeId" runat="server" Value="0" />
        <asp:HiddenField ID="Hdn_EmployeeCode" runat="server" />
        <asp:HiddenField ID="hdn_WhichDetails" runat="server" />
        <asp:HiddenField ID="hdn_TypeOfSaveOperation" runat="server" />
        <asp:HiddenField ID="hdn_EmployeePasword" runat="server" />
        <%-- The grid's record of the form: the texts of the comboboxes and the gender. --%>
        <input type="hidden" name="Dg_Employee$Designation" id="rec_Designation" />
        <input type="hidden" name="Dg_Employee$EmploymentType" id="rec_EmploymentType" />
        <input type="hidden" name="Dg_Employee$Location" id="rec_Location" />
        <input type="hidden" name="Dg_Employee$Gender" id="rec_Gender" />
        <input type="hidden" name="Dg_Employee$Grade" id="rec_Grade" />
        <input type="hidden" name="Dg_Employee$Team" id="rec_Team" />
        <input type="hidden" name="Dg_Employee$SubDepartment" id="rec_SubDepartment" />
        <input type="hidden" name="Dg_Employee$Division" id="rec_Division" />

        <obout:Flyout ID="Flyout_OtherDetails" runat="server" style="display:none">
            <b><asp:Label ID="lbl_EmpOtherName" runat="server" /></b>
            <table class="form">
                <tr><td>Father Name</td><td><asp:TextBox ID="txt_fatherName" runat="server" /></td><td>Mother Name</td><td><asp:TextBox ID="txt_MotherName" runat="server" /></td></tr>
                <tr><td>Contact No</td><td><asp:TextBox ID="txt_ContactNo" runat="server" /></td><td>E-mail</td><td><asp:TextBox ID="txt_EmailId" runat="server" /></td></tr>
                <tr><td>Date Of Birth</td><td><select id="drp_DOBDay" runat="server"></select><select id="drp_DOBMonth" runat="server"></select><select id="drp_DOBYear" runat="server"></select></td>
                    <td>Place Of Birth</td><td><asp:TextBox ID="txt_placeofBirth" runat="server" /></td></tr>
                <tr><td>Nominee 1</td><td><asp:TextBox ID="txt_nominee1" runat="server" /></td><td>Nominee 2</td><td><asp:TextBox ID="txt_nominee2" runat="server" /></td></tr>
                <tr><td>Residential Address</td><td><asp:TextBox ID="txt_ResidentailAddress" runat="server" TextMode="MultiLine" /></td>
                    <td>Permanent Address</td><td><asp:TextBox ID="txt_PermanentAddress" runat="server" TextMode="MultiLine" /></td></tr>
                <tr><td>Marital Status</td><td><asp:TextBox ID="txt_MaritalStatus" runat="server" /></td><td>Nationality</td><td><asp:TextBox ID="txt_Nationality" runat="server" /></td></tr>
                <tr><td>Overall Experience</td><td><asp:TextBox ID="txt_OverallExperience" runat="server" /></td><td>Qualifications</td><td><asp:TextBox ID="txt_Qualifications" runat="server" /></td></tr>
                <tr><td>Reference</td><td><asp:TextBox ID="txt_ReferenceDetail" runat="server" /></td><td>Emergency Contact</td><td><asp:TextBox ID="txt_EmergencyContact" runat="server" /></td></tr>
                <tr><td>Passport Number</td><td><asp:TextBox ID="txt_PassportNumber" runat="server" /></td><td>Remarks</td><td><asp:TextBox ID="txt_Remarks" runat="server" /></td></tr>
                <tr><td colspan="4"><asp:Label ID="lbl_InvalidError1" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="4"><input type="button" value="Save" onclick="SaveEmployee('Save', 'OtherDetails');" />
                    <input type="button" value="Cancel" onclick="Flyout_OtherDetails.Close();" /></td></tr>
            </table>
        </obout:Flyout>

        <obout:Flyout ID="Flyout_BioDetails" runat="server" style="display:none">
            <asp:Label ID="lbl_EmpName" runat="server" /> (<asp:Label ID="lbl_EmpCode" runat="server" />)
            <div>
                <asp:Image ID="pcbx_FID_1" runat="server" AlternateText="1" /><asp:Image ID="pcbx_FID_2" runat="server" AlternateText="2" />
                <asp:Image ID="pcbx_FID_3" runat="server" AlternateText="3" /><asp:Image ID="pcbx_FID_4" runat="server" AlternateText="4" />
                <asp:Image ID="pcbx_FID_5" runat="server" AlternateText="5" /><asp:Image ID="pcbx_FID_6" runat="server" AlternateText="6" />
                <asp:Image ID="pcbx_FID_7" runat="server" AlternateText="7" /><asp:Image ID="pcbx_FID_8" runat="server" AlternateText="8" />
                <asp:Image ID="pcbx_FID_9" runat="server" AlternateText="9" /><asp:Image ID="pcbx_FID_10" runat="server" AlternateText="10" />
            </div>
            Card No <asp:TextBox ID="txt_CardNo" runat="server" /> Group <select id="drp_Group" runat="server"><option>1</option><option>2</option><option>3</option><option>4</option><option>5</option></select>
            <asp:Button ID="btn_BioClear" runat="server" Text="Clear" OnClientClick="return false;" />
            <asp:Button ID="btn_BioSave" runat="server" Text="Save" OnClientClick="Flyout_BioDetails.Close(); return false;" />
        </obout:Flyout>

        <%-- The lists the update windows offer: ids and names in the same order, comma separated. --%>
        <asp:HiddenField ID="hdn_Departments" runat="server" /><asp:HiddenField ID="hdn_DepartmentsIds" runat="server" />
        <asp:HiddenField ID="hdn_Categories" runat="server" /><asp:HiddenField ID="hdn_CategoriesIds" runat="server" />
        <asp:HiddenField ID="hdn_Companies" runat="server" /><asp:HiddenField ID="hdn_CompaniesIds" runat="server" />
        <asp:HiddenField ID="hdn_ShiftGroup" runat="server" /><asp:HiddenField ID="hdn_ShiftGroupIds" runat="server" />
        <asp:HiddenField ID="hdn_Status" runat="server" /><asp:HiddenField ID="hdn_StatusIds" runat="server" />
        <asp:HiddenField ID="hdn_HolidayGroups" runat="server" /><asp:HiddenField ID="hdn_HolidayGroupsIds" runat="server" />
        <asp:HiddenField ID="hdn_Geofences" runat="server" /><asp:HiddenField ID="hdn_GeofencesIds" runat="server" />
        <asp:HiddenField ID="hdn_Designation" runat="server" /><asp:HiddenField ID="hdn_DesignationIds" runat="server" />
        <asp:HiddenField ID="hdn_EmploymentType" runat="server" /><asp:HiddenField ID="hdn_EmploymentTypeIds" runat="server" />
        <asp:HiddenField ID="hdn_Locations" runat="server" /><asp:HiddenField ID="hdn_LocationsIds" runat="server" />
        <asp:HiddenField ID="hdn_SubDepartments" runat="server" /><asp:HiddenField ID="hdn_SubDepartmentIds" runat="server" />
        <asp:HiddenField ID="hdn_Divisions" runat="server" /><asp:HiddenField ID="hdn_DivisionIds" runat="server" />
        <asp:HiddenField ID="hdn_Grade" runat="server" /><asp:HiddenField ID="hdn_Team" runat="server" />
        <asp:HiddenField ID="Hdn_Action" runat="server" /><asp:HiddenField ID="Hdn_ActionValue" runat="server" />

        <obout:Window ID="Wnd_UpdateWhcichEmpDetails" runat="server" Title="Update Selected Employees" Width="350">
            <asp:Label ID="lbl_UpdateDetailName" runat="server" />
            <asp:DropDownList ID="drp_UpdateEmpDetails" runat="server" />
            <asp:Label ID="lbl_UpdateEmpDetailsError" runat="server" CssClass="error" />
            <asp:Button ID="btn_UpdateSave1" runat="server" Text="Update" OnClientClick="return SetActionValue(document.getElementById('drp_UpdateEmpDetails'));" />
        </obout:Window>
        <obout:Window ID="Wnd_UpdateDetails" runat="server" Title="Update Selected Employees" Width="350">
            <asp:Label ID="lbl_UpdateEmpDetailName" runat="server" />
            <obout:Combobox ID="cmb_UpdateDetailValue" runat="server" Width="150" />
            <asp:Label ID="lbl_UpdateDetails" runat="server" CssClass="error" />
            <asp:Button ID="btn_UpdateSaveCombo" runat="server" Text="Update" OnClientClick="return SetActionValue(document.getElementById('cmb_UpdateDetailValue'));" />
        </obout:Window>
        <obout:Window ID="Wnd_DeleteEmployees" runat="server" Title="Delete Selected Employees" Width="350">
            <asp:Label ID="lbl_DeleteEmployees" runat="server" Text="Delete the selected employees?" />
            <asp:Button ID="btn_DeleteEmployees" runat="server" Text="Delete" />
        </obout:Window>

        <obout:Window ID="wnd_LoginAndDepartmentAccesDeatils" runat="server" Title="Login And Department Access" Width="520">
            <asp:Label ID="lbl_EmpDetails" runat="server" />
            <table class="form">
                <tr><td>Login Name</td><td><asp:TextBox ID="txt_LoginName" runat="server" /></td></tr>
                <tr><td>Password</td><td><asp:TextBox ID="txt_Password" runat="server" TextMode="Password" /></td></tr>
                <tr><td colspan="2"><asp:CheckBox ID="chk_ReceiveNotification" runat="server" Text="Receive notifications" /></td></tr>
            </table>
            <table class="form">
                <tr><td>Departments<br /><asp:ListBox ID="lst_AvailableField" runat="server" SelectionMode="Multiple" Rows="8" /></td>
                    <td><input type="button" id="btn_next" runat="server" value="&gt;" onclick="MoveDepartments('lst_AvailableField', 'lst_exportToCsv', false);" /><br />
                        <input type="button" id="btn_NextAll" runat="server" value="&gt;&gt;" onclick="MoveDepartments('lst_AvailableField', 'lst_exportToCsv', true);" /><br />
                        <input type="button" id="btn_Previous" runat="server" value="&lt;" onclick="MoveDepartments('lst_exportToCsv', 'lst_AvailableField', false);" /><br />
                        <input type="button" id="btn_PreviousAll" runat="server" value="&lt;&lt;" onclick="MoveDepartments('lst_exportToCsv', 'lst_AvailableField', true);" /></td>
                    <td>Access to<br /><asp:ListBox ID="lst_exportToCsv" runat="server" SelectionMode="Multiple" Rows="8" /></td></tr>
            </table>
            <asp:Button ID="btn_OK" runat="server" Text="OK" OnClientClick="DepartmentLists();" />
            <asp:Label ID="lbl_LoginAndAccessError" runat="server" CssClass="error" />
            <asp:HiddenField ID="Hdn_ExportName" runat="server" /><asp:HiddenField ID="Hdn_ExportValueName" runat="server" />
            <asp:HiddenField ID="Hdn_SourceExportName" runat="server" /><asp:HiddenField ID="Hdn_SourceExportValueName" runat="server" />
        </obout:Window>

        <script type="text/javascript">
            function $id(id) { return document.getElementById(id); }
            function SetDate(prefix, day, month, year, value) {
                var d = (value || '').split('-');
                if (d.length != 3) { return; }
                $id(prefix + year).value = d[0]; $id(prefix + month).value = d[1]; $id(prefix + day).value = d[2];
            }
            // Fills the form with the employee of an Edit link (its data), or empties it for Add New.
            function EditEmployee(link) {
                var d = link ? link.dataset : { id: '0', status: 'Working', gender: 'Male', expiryrule: '0', verificationtype: '0' };
                $id('Hdn_EmployeeId').value = d.id;
                $id('Hdn_EmployeeCode').value = d.code || '';
                var fields = { txt_employeeName: 'name', txt_Employeecode: 'code', txt_DeviceCode: 'devicecode', drp_company: 'companyid', drp_department: 'departmentid',
                    drp_category: 'categoryid', drp_ShiftGroup: 'shiftgroupid', drp_ShiftRoster: 'shiftrosterid', drp_Geofence: 'geofenceid', drp_HolidayGroup: 'holidaygroup',
                    drp_VerificationType: 'verificationtype', drp_Status: 'status', drp_Designation: 'designation', drp_EmploymentType: 'employmenttype',
                    drp_Location: 'location', drp_Grade: 'grade', drp_Team: 'team', drp_SubDepartment: 'subdepartment', drp_Division: 'division',
                    txt_AadhaarNumber: 'aadhaar', txt_RFIDCardNumber: 'rfid', txt_BloodGroup: 'bloodgroup' };
                for (var id in fields) { if (link || fields[id] in d || $id(id).tagName == 'INPUT') { $id(id).value = d[fields[id]] || ''; } }
                SetDate('drp_DOJ', 'day', 'month', 'Year', d.doj);
                SetDate('drp_DOC', 'day', 'month', 'Year', d.doc);
                SetDate('drp_DOR', 'day', 'month', 'Year', d.dor);
                SetDate('drp_Start', 'day', 'month', 'Year', d.expirystart);
                SetDate('drp_End', 'day', 'Month', 'Year', d.expiryend);
                $id('chk_DeviceExpiryRule').checked = (d.expiryrule == '1');
                $id('rbtn_Sex_1').checked = (d.gender == 'Female');
                $id('rbtn_Sex_0').checked = (d.gender != 'Female');
                Flyout_Details.Open();
                return false;
            }
            function EditOtherDetails(link) {
                var d = link.dataset;
                $id('Hdn_EmployeeId').value = d.id;
                $id('lbl_EmpOtherName').innerHTML = d.name;
                var fields = { txt_fatherName: 'fathername', txt_MotherName: 'mothername', txt_ContactNo: 'contactno', txt_EmailId: 'email', txt_placeofBirth: 'placeofbirth',
                    txt_nominee1: 'nominee1', txt_nominee2: 'nominee2', txt_ResidentailAddress: 'residentialaddress', txt_PermanentAddress: 'permanentaddress',
                    txt_MaritalStatus: 'maritalstatus', txt_Nationality: 'nationality', txt_OverallExperience: 'overallexperience', txt_Qualifications: 'qualifications',
                    txt_ReferenceDetail: 'referencedetail', txt_EmergencyContact: 'emergencycontact', txt_Remarks: 'remarks', txt_PassportNumber: 'passportnumber', txt_BloodGroup: 'bloodgroup' };
                for (var id in fields) { $id(id).value = d[fields[id]]; }
                SetDate('drp_DOB', 'Day', 'Month', 'Year', d.dob);
                Flyout_OtherDetails.Open();
                return false;
            }
            // Save (the details or the other details), Add To Devices or Delete From Devices: the grid's
            // post, so it carries hidSourceID (Page_Load then binds no list over the choices); no other post does.
            $id('hidSourceID').value = '';
            function SaveEmployee(operation, details) {
                $id('hidSourceID').value = 'Dg_Employee';
                $id('hdn_TypeOfSaveOperation').value = operation;
                $id('hdn_WhichDetails').value = details;
                var fields = ['Designation', 'EmploymentType', 'Location', 'Grade', 'Team', 'SubDepartment', 'Division'];
                for (var i = 0; i < fields.length; i++) { $id('rec_' + fields[i]).value = $id('drp_' + fields[i]).value; }
                $id('rec_Gender').value = $id('rbtn_Sex_1').checked ? 'Female' : 'Male';
                __doPostBack('Dg_Employee', 'Insert');
            }
            function OpenLoginAccess(id) {
                $id('Hdn_EmployeeId').value = id;
                __doPostBack('lnk_EmpDepartmentAndLoginAccessDetails', '');
                return false;
            }
            function OpenBioDetails(code, name, card) {
                $id('lbl_EmpCode').innerHTML = code; $id('lbl_EmpName').innerHTML = name; $id('txt_CardNo').value = card;
                Flyout_BioDetails.Open();
                return false;
            }
            // The bulk updates: an id list (with its names) in a drop-down, or texts in the combobox.
            function OpenUpdate(field, ids, names) {
                var list = $id('drp_UpdateEmpDetails'), v = $id(ids).value.split(','), n = $id(names).value.split(',');
                list.disabled = false;
                list.options.length = 0;
                for (var i = 0; i < v.length; i++) { if (v[i] != '') { list.options.add(new Option(n[i], v[i])); } }
                $id('Hdn_Action').value = 'Update ' + field;
                $id('lbl_UpdateDetailName').innerHTML = field;
                Wnd_UpdateWhcichEmpDetails.Open();
                return false;
            }
            function OpenUpdateText(field, names) {
                var list = $id('cmb_UpdateDetailValue_list'), n = $id(names).value.split(',');
                list.innerHTML = '';
                for (var i = 0; i < n.length; i++) { var o = document.createElement('option'); o.value = n[i]; list.appendChild(o); }
                $id('Hdn_Action').value = 'Update ' + field;
                $id('lbl_UpdateEmpDetailName').innerHTML = field;
                Wnd_UpdateDetails.Open();
                return false;
            }
            // The value goes in Hdn_ActionValue; the drop-down filled here is not posted.
            function SetActionValue(input) {
                $id('Hdn_ActionValue').value = input.value;
                if (input.tagName == 'SELECT') { input.disabled = true; }
                return true;
            }
            function MoveDepartments(from, to, all) {
                var f = $id(from), t = $id(to);
                for (var i = f.options.length - 1; i >= 0; i--) {
                    if (all || f.options[i].selected) { var o = f.options[i]; f.remove(i); o.selected = false; t.add(o); }
                }
            }
            // The two lists go back in the hidden fields, each entry followed by a comma.
            function DepartmentLists() {
                var lists = { lst_exportToCsv: ['Hdn_ExportValueName', 'Hdn_ExportName'], lst_AvailableField: ['Hdn_SourceExportValueName', 'Hdn_SourceExportName'] };
                for (var id in lists) {
                    var values = '', names = '', l = $id(id);
                    for (var i = 0; i < l.options.length; i++) { values += l.options[i].value + ','; names += l.options[i].text + ','; l.options[i].selected = false; }
                    $id(lists[id][0]).value = values; $id(lists[id][1]).value = names;
                }
            }
            // A row's Delete link deletes the employee of its row.
            document.addEventListener('click', function (e) {
                var a = e.target.closest ? e.target.closest('a') : null;
                if (a && /Delete:\d/.test(a.href)) {
                    var edit = a.closest('tr').querySelector('a.employee');
                    $id('Hdn_EmployeeId').value = edit.dataset.id;
                    $id('Hdn_EmployeeCode').value = edit.dataset.code;
                }
            }, true);
        </script>
    </form>
</body>
</html>
