<%@ Page Language="C#" AutoEventWireup="false" Inherits="DepartmentEntries.Manage_EmployeeDeviceLogs, 017_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Punch Records</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript" src="../scripts/Common.js"></script>
    <script type="text/javascript">
        // Edit fills the flyout from the row; the punch's date and time are shown but not changed
        // there, and Save posts them back (enabled) with the approval, raising the grid's InsertCommand.
        function EditPunch(link) {
            var d = link.dataset;
            SetValues({ hdn_EmployeeManualEntryId: d.id, hdn_EmployeeId: d.employeeid, hdn_EmployeeCode: d.code, hdn_EmployeeCodeInDevice: d.userid,
                hdn_LogTableName: d.table, hdn_CreateDate: d.created, hdn_LastApprovedStatus: d.approved, hdn_LogDateTime: d.logdate,
                txt_EmployeeName: d.name, drp_Direcion: d.direction, drp_DeviceName: d.deviceid, drp_WorkCode: d.workcode, txt_Remarks: d.remarks,
                drp_HHBeginTime: d.logdate.substr(11, 2), drp_mmBeginTime: d.logdate.substr(14, 2) });
            SetDate('drp_yyyyFromDate', 'drp_mmFromDate', 'drp_ddFromDate', d.logdate.substr(0, 10));
            document.getElementById('chk_IsApproved').checked = d.approved != '0';
            Flyout1.Open();
            return false;
        }
        function DeletePunch(link, grid, row) {
            if (confirm('Delete this punch?')) {
                var d = link.dataset;
                SetValues({ hdn_EmployeeManualEntryId: d.id, hdn_EmployeeCode: d.code, hdn_LogDateTime: d.logdate });
                __doPostBack(grid, 'Delete:' + row);
            }
            return false;
        }
        function BulkSave() {
            SetValues({ hdn_Remarks: document.getElementById('txt_Remarks_Bulk').value, hdn_ApprovedBy: document.getElementById('txt_ApprovedBy_Bulk').value });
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
        <obout:EasyMenu ID="EasyMenu1" runat="server">
            <obout:MenuItem ID="menuItem1" runat="server" OnClientClick="Wnd_UpdateWhcichEmpDetails.Open(); return false;">Approve / Cancel Selected</obout:MenuItem>
            <obout:MenuSeparator ID="menuSeparator1" runat="server" />
        </obout:EasyMenu>
        <obout:Grid ID="Dg_EmployeeLogRecords" runat="server" OnRebind="RebindGrid" OnInsertCommand="InsertRecord" OnUpdateCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" />
                <obout:Column DataField="DeviceSName" HeaderText="Device" TemplateId="tplDeviceName" />
                <obout:Column DataField="LogDate" HeaderText="Date" TemplateId="TP_FromDateFormat" />
                <obout:Column DataField="LogDate" HeaderText="Time" TemplateId="TP_FromTimeFormat" />
                <obout:Column DataField="Direction" HeaderText="Direction" />
                <obout:Column DataField="Remarks" HeaderText="Remarks" />
                <obout:Column DataField="IsApproved" HeaderText="Approved" TemplateId="tplApprovalStatus" />
                <obout:Column DataField="ApprovedBy" HeaderText="Approved By" />
                <obout:Column DataField="DeviceLogId" Visible="false" />
                <obout:Column DataField="DeviceId" Visible="false" />
                <obout:Column DataField="EmployeeId" Visible="false" />
                <obout:Column DataField="UserId" Visible="false" />
                <obout:Column DataField="WorkCode" Visible="false" />
                <obout:Column DataField="TableName" Visible="false" />
                <obout:Column DataField="FileName" Visible="false" />
                <obout:Column DataField="CreatedDate" Visible="false" />
                <obout:Column HeaderText="" TemplateId="tplEditBtn" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="tplDeviceName" runat="server"><Template><%# Eval("DeviceSName") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplViewPhoto" runat="server"><Template><a href="MobileDeviceLogs.aspx?TableName=<%# Eval("TableName") %>&amp;DeviceLogId=<%# Eval("DeviceLogId") %>" target="_blank">View Photo</a></Template></obout:GridTemplate>
                <obout:GridTemplate ID="TP_FromDateFormat" runat="server"><Template><%# Eval("LogDate", "{0:dd/MM/yyyy}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="TP_FromTimeFormat" runat="server"><Template><%# Eval("LogDate", "{0:HH:mm}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplApprovalStatus" runat="server"><Template><%# Eval("IsApproved") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplDeleteLeaveEntriesBtn" runat="server"><Template></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplEditBtn" runat="server"><Template>
                    <a href="#" onclick="return EditPunch(this);" data-id="<%# Eval("DeviceLogId") %>" data-employeeid="<%# Eval("EmployeeId") %>" data-code="<%# Eval("EmployeeCode") %>"
                        data-name="<%# Eval("EmployeeName") %>" data-userid="<%# Eval("UserId") %>" data-table="<%# Eval("TableName") %>" data-created="<%# Eval("CreatedDate", "{0:yyyy-MM-dd HH:mm}") %>"
                        data-approved="<%# Eval("IsApproved") %>" data-logdate="<%# Eval("LogDate", "{0:yyyy-MM-dd HH:mm:ss}") %>" data-direction="<%# Eval("Direction") %>"
                        data-deviceid="<%# Eval("DeviceId") %>" data-workcode="<%# Eval("WorkCode") %>" data-remarks="<%# Eval("Remarks") %>">Edit</a>
                    <a href="#" onclick="return DeletePunch(this, '<%# Container.Grid.UniqueID %>', <%# Container.RowIndex %>);" data-id="<%# Eval("DeviceLogId") %>"
                        data-code="<%# Eval("EmployeeCode") %>" data-logdate="<%# Eval("LogDate", "{0:yyyy-MM-dd HH:mm:ss}") %>">Delete</a>
                    <a href="MobileDeviceLogs.aspx?TableName=<%# Eval("TableName") %>&amp;DeviceLogId=<%# Eval("DeviceLogId") %>" target="_blank">Photo</a>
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
                <tr><td>Remarks</td><td><asp:TextBox ID="txt_Remarks" runat="server" /></td></tr>
                <tr><td></td><td><asp:CheckBox ID="chk_IsApproved" runat="server" Text="Approved" /></td></tr>
                <tr><td>Approved By</td><td><asp:TextBox ID="txt_ApprovedBy" runat="server" /></td></tr>
                <tr><td>Created</td><td><asp:TextBox ID="txt_CreatedDate" runat="server" ReadOnly="true" /></td></tr>
                <tr><td>Modified</td><td><asp:TextBox ID="txt_ModifiedDate" runat="server" ReadOnly="true" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2"><input type="button" value="Save" onclick="PostEnabled(['drp_yyyyFromDate', 'drp_mmFromDate', 'drp_ddFromDate', 'drp_HHBeginTime', 'drp_mmBeginTime'], 'Dg_EmployeeLogRecords', 'Insert');" /> <input type="button" value="Cancel" onclick="Flyout1.Close();" /></td></tr>
            </table>
        </obout:Flyout>
        <obout:Window ID="Wnd_UpdateWhcichEmpDetails" runat="server" Title="Approve / Cancel the selected manual and mobile punches" Width="420">
            <table class="form">
                <tr><td></td><td><asp:CheckBox ID="chk_IsApproved_Bulk" runat="server" Text="Approved" /></td></tr>
                <tr><td>Approved By</td><td><asp:TextBox ID="txt_ApprovedBy_Bulk" runat="server" /></td></tr>
                <tr><td>Remarks</td><td><asp:TextBox ID="txt_Remarks_Bulk" runat="server" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="lbl_UpdateEmpDetailsError" runat="server" CssClass="error" /></td></tr>
                <tr><td></td><td><asp:Button ID="btn_UpdateSave1" runat="server" Text="Save" OnClientClick="BulkSave();" /></td></tr>
            </table>
        </obout:Window>
        <asp:HiddenField ID="hdn_EmployeeManualEntryId" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeId" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeName" runat="server" />
        <asp:HiddenField ID="hdn_IsDepartmentHead" runat="server" />
        <asp:HiddenField ID="hdn_DepartmentHeadId" runat="server" />
        <asp:HiddenField ID="hdn_LoginEmpName" runat="server" />
        <asp:HiddenField ID="hdn_LogTableName" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeCodeInDevice" runat="server" />
        <asp:HiddenField ID="hdn_LastApprovedStatus" runat="server" />
        <asp:HiddenField ID="hdn_CreateDate" runat="server" />
        <asp:HiddenField ID="hdn_EmployeeCode" runat="server" />
        <asp:HiddenField ID="hdn_LogDateTime" runat="server" />
        <asp:HiddenField ID="hdn_BulkActionValue" runat="server" />
        <asp:HiddenField ID="hdn_Remarks" runat="server" />
        <asp:HiddenField ID="hdn_ApprovedBy" runat="server" />
    </form>
</body>
</html>
