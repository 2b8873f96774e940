<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_EmployeeDeviceLogs, 002_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Punch Records</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript">
        // Delete asks the grid to delete the row's punch, named in the hidden fields.
        function DeletePunch(grid, row, id, code, logDate) {
            if (confirm('Delete this manual entry?')) {
                document.getElementById('hdn_EmployeeManualEntryId').value = id;
                document.getElementById('hdn_EmployeeCode').value = code;
                document.getElementById('hdn_LogDateTime').value = logDate;
                __doPostBack(grid, 'Delete:' + row);
            }
            return false;
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <h3>Punch Records</h3>
        <table class="form">
            <tr>
                <td>Month</td>
                <td><asp:DropDownList ID="drp_SelectMonth" runat="server" AutoPostBack="true" OnSelectedIndexChanged="RebindGrid">
                    <asp:ListItem Value="1">January</asp:ListItem><asp:ListItem Value="2">February</asp:ListItem><asp:ListItem Value="3">March</asp:ListItem>
                    <asp:ListItem Value="4">April</asp:ListItem><asp:ListItem Value="5">May</asp:ListItem><asp:ListItem Value="6">June</asp:ListItem>
                    <asp:ListItem Value="7">July</asp:ListItem><asp:ListItem Value="8">August</asp:ListItem><asp:ListItem Value="9">September</asp:ListItem>
                    <asp:ListItem Value="10">October</asp:ListItem><asp:ListItem Value="11">November</asp:ListItem><asp:ListItem Value="12">December</asp:ListItem>
                </asp:DropDownList></td>
                <td>Year</td><td><asp:TextBox ID="txt_Year" runat="server" Width="50" AutoPostBack="true" OnTextChanged="RebindGrid" /></td>
                <td>Device</td><td><asp:DropDownList ID="drp_FilterDevice" runat="server" AutoPostBack="true"><asp:ListItem Value="0">All</asp:ListItem></asp:DropDownList></td>
                <td>Status</td>
                <td><asp:DropDownList ID="drp_ApprovedStatus" runat="server" AutoPostBack="true" OnSelectedIndexChanged="RebindGrid">
                    <asp:ListItem>All</asp:ListItem><asp:ListItem>Approved</asp:ListItem><asp:ListItem>Not Approved</asp:ListItem>
                </asp:DropDownList></td>
            </tr>
        </table>
        <obout:Grid ID="Dg_EmployeeLogRecords" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="DeviceLogId" Visible="false" />
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" />
                <obout:Column DataField="DeviceSName" HeaderText="Device" TemplateId="tplViewPhoto" />
                <obout:Column DataField="LogDate" HeaderText="Date" TemplateId="TP_FromDateFormat" />
                <obout:Column DataField="LogDate" HeaderText="Time" TemplateId="TP_FromTimeFormat" />
                <obout:Column DataField="Direction" HeaderText="Direction" />
                <obout:Column DataField="Remarks" HeaderText="Remarks" />
                <obout:Column DataField="IsApproved" HeaderText="Status" TemplateId="tplApprovalStatus" />
                <obout:Column DataField="TableName" Visible="false" />
                <obout:Column DataField="FileName" Visible="false" />
                <obout:Column HeaderText="" TemplateId="tplDeleteLeaveEntriesBtn" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="tplViewPhoto" runat="server"><Template><%# Eval("DeviceSName") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="TP_FromDateFormat" runat="server"><Template><%# Eval("LogDate", "{0:dd/MM/yyyy}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="TP_FromTimeFormat" runat="server"><Template><%# Eval("LogDate", "{0:HH:mm}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplApprovalStatus" runat="server"><Template><%# Eval("IsApproved") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplEditBtn" runat="server"><Template></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplDeleteLeaveEntriesBtn" runat="server"><Template>
                    <a href="#" onclick="return DeletePunch('<%# Container.Grid.UniqueID %>', <%# Container.RowIndex %>, '<%# Eval("DeviceLogId") %>', '<%# Eval("EmployeeCode") %>', '<%# Eval("LogDate", "{0:yyyy-MM-dd HH:mm:ss}") %>');">Delete</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <table class="form">
                <tr><td>Employee</td><td><asp:TextBox ID="txt_EmployeeName" runat="server" ReadOnly="true" /></td></tr>
                <tr><td>Date</td><td><select id="drp_ddFromDate" runat="server"></select><select id="drp_mmFromDate" runat="server"></select><select id="drp_yyyyFromDate" runat="server"></select></td></tr>
                <tr><td>Time</td><td><asp:DropDownList ID="drp_HHBeginTime" runat="server" />:<asp:DropDownList ID="drp_mmBeginTime" runat="server" /></td></tr>
                <tr><td>Direction</td><td><select id="drp_Direcion" runat="server"><option value="in">In</option><option value="out">Out</option></select></td></tr>
                <tr><td>Device</td><td><asp:DropDownList ID="drp_DeviceName" runat="server" /></td></tr>
                <tr><td>Work Code</td><td><asp:DropDownList ID="drp_WorkCode" runat="server" /></td></tr>
                <tr><td></td><td><asp:CheckBox ID="chk_IsApproved" runat="server" Text="Approved" Enabled="false" /></td></tr>
                <tr><td>Approved By</td><td><asp:TextBox ID="txt_ApprovedBy" runat="server" ReadOnly="true" /></td></tr>
                <tr><td>Remarks</td><td><asp:TextBox ID="txt_Remarks" runat="server" ReadOnly="true" /></td></tr>
                <tr><td>Created</td><td><asp:TextBox ID="txt_CreatedDate" runat="server" ReadOnly="true" /></td></tr>
                <tr><td>Modified</td><td><asp:TextBox ID="txt_ModifiedDate" runat="server" ReadOnly="true" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
            </table>
        </obout:Flyout>
        <asp:HiddenField ID="HiddenField1" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeId" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeName" runat="server" />
        <asp:HiddenField ID="hdn_IsDepartmentHead" runat="server" />
        <asp:HiddenField ID="hdn_DepartmentHeadId" runat="server" />
        <asp:HiddenField ID="hdn_LoginEmpName" runat="server" />
        <asp:HiddenField ID="hdn_LogTableName" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeCodeInDevice" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeManualEntryId" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeCode" runat="server" />
        <asp:HiddenField ID="hdn_LogDateTime" runat="server" />
    </form>
</body>
</html>
