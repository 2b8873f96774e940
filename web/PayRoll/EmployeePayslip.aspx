<%@ Page Language="C#" AutoEventWireup="false" Inherits="PayRoll_EmployeePayslip, 014_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Employee Pay Slips</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript">
        function SelectAllPayslips(box) {
            var boxes = document.getElementsByName('dg_EmployeePayslip$sel');
            for (var i = 0; i < boxes.length; i++) { boxes[i].checked = box.checked; }
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Employee Pay Slips</h3>
        <table class="form">
            <tr>
                <td>Month</td>
                <td><asp:DropDownList ID="drp_Month" runat="server" AutoPostBack="true" /> <asp:DropDownList ID="drp_Year" runat="server" AutoPostBack="true" />
                    <asp:Button ID="btn_Go" runat="server" Text="Go" /></td>
                <td>Company</td><td><asp:DropDownList ID="drp_Company" runat="server" AutoPostBack="true" /></td>
                <td>Designation</td><td><asp:DropDownList ID="drp_Designation" runat="server" AutoPostBack="true" /></td>
            </tr>
            <tr>
                <td>Category</td><td><asp:DropDownList ID="drp_Category" runat="server" AutoPostBack="true" /></td>
                <td>Status</td><td><asp:DropDownList ID="drp_Status" runat="server" AutoPostBack="true" /></td>
                <td>Employment Type</td><td><asp:DropDownList ID="drp_EmploymentType" runat="server" AutoPostBack="true" /></td>
            </tr>
            <tr>
                <td>Location</td><td><asp:DropDownList ID="drp_Location" runat="server" AutoPostBack="true" /></td>
            </tr>
        </table>
        <%-- The actions on the payslips whose boxes are checked (a frozen one is not recalculated). --%>
        <obout:EasyMenu ID="EasyMenu1" runat="server">
            <obout:MenuItem ID="menuItem46" runat="server"><a id="btn_recalculate" runat="server" onserverclick="btn_recalculate_Click">Recalculate</a></obout:MenuItem>
            <obout:MenuSeparator ID="menuSeparator1" runat="server" />
            <obout:MenuItem ID="menuItem4" runat="server"><a id="btn_Freeze" runat="server" onserverclick="btn_Freeze_Click">Freeze</a></obout:MenuItem>
            <obout:MenuSeparator ID="menuSeparator2" runat="server" />
            <obout:MenuItem ID="menuItem5" runat="server"><a id="btn_UnFreeze" runat="server" onserverclick="btn_UnFreeze_Click">Unfreeze</a></obout:MenuItem>
        </obout:EasyMenu>
        <%-- A frozen payslip's row is red and its Edit and Delete cells are disabled (RowDataBound:
             cells 20, 21 and 22 are Freezed, Edit and Delete). --%>
        <obout:Grid ID="dg_EmployeePayslip" runat="server" OnRebind="RebindGrid" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="EmployeeId" Visible="false" />
                <obout:Column DataField="PaySlipRecordId" Visible="false" />
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" />
                <obout:Column DataField="CompanySName" HeaderText="Company" />
                <obout:Column DataField="DepartmentSName" HeaderText="Department" />
                <obout:Column DataField="Designation" HeaderText="Designation" />
                <obout:Column DataField="Basic" HeaderText="Basic" />
                <obout:Column DataField="HRA" HeaderText="HRA" />
                <obout:Column DataField="DA" HeaderText="DA" />
                <obout:Column DataField="Conveyance" HeaderText="Conveyance" />
                <obout:Column DataField="TotalOT" HeaderText="OT" />
                <obout:Column DataField="TotalEarning" HeaderText="Total Earning" />
                <obout:Column DataField="TDS" HeaderText="TDS" />
                <obout:Column DataField="PF" HeaderText="PF" />
                <obout:Column DataField="PT" HeaderText="PT" />
                <obout:Column DataField="ESIC" HeaderText="ESIC" />
                <obout:Column DataField="TotalLOP" HeaderText="LOP" />
                <obout:Column DataField="TotalDeduction" HeaderText="Total Deduction" />
                <obout:Column DataField="NetSalary" HeaderText="Net Salary" />
                <obout:Column DataField="IsFreezed" HeaderText="Freezed" />
                <obout:Column HeaderText="" TemplateId="tplEditBtn" HeaderTemplateId="CheckAllTemplate" />
                <obout:Column HeaderText="" TemplateId="tplDeleteBtn" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="CheckAllTemplate" runat="server">
                    <Template><label><input type="checkbox" onclick="SelectAllPayslips(this);" /> All</label></Template>
                </obout:GridTemplate>
                <obout:GridTemplate ID="tplEditBtn" runat="server">
                    <Template><a href="AddOrUpdateEmployeePaySlip.aspx?PaySlipRecordId=<%# Eval("PaySlipRecordId") %>&amp;EmployeeId=<%# Eval("EmployeeId") %>&amp;EmployeeCode=<%# HttpUtility.UrlEncode(Convert.ToString(Eval("EmployeeCode"))) %>&amp;EmployeeName=<%# HttpUtility.UrlEncode(Convert.ToString(Eval("EmployeeName"))) %>">Edit</a></Template>
                </obout:GridTemplate>
                <obout:GridTemplate ID="tplDeleteBtn" runat="server">
                    <Template><a href="#" onclick="if (confirm('Delete this payslip?')) { __doPostBack('<%# Container.Grid.UniqueID %>', 'Delete:<%# Container.RowIndex %>'); } return false;">Delete</a></Template>
                </obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <asp:HiddenField ID="Hdn_PaySlipRecordId" runat="server" />
    </form>
</body>
</html>
