<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_EmployeeManualEntryLogs, 010_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Manual Entry Logs</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Manual Entry Logs</h3>
        <table class="form">
            <tr>
                <td>Device <asp:DropDownList ID="drp_FilterDevice" runat="server" AutoPostBack="true"><asp:ListItem Value="0">All</asp:ListItem></asp:DropDownList></td>
                <td>Month <asp:DropDownList ID="drp_SelectMonth" runat="server" AutoPostBack="true">
                    <asp:ListItem Value="01">January</asp:ListItem><asp:ListItem Value="02">February</asp:ListItem>
                    <asp:ListItem Value="03">March</asp:ListItem><asp:ListItem Value="04">April</asp:ListItem>
                    <asp:ListItem Value="05">May</asp:ListItem><asp:ListItem Value="06">June</asp:ListItem>
                    <asp:ListItem Value="07">July</asp:ListItem><asp:ListItem Value="08">August</asp:ListItem>
                    <asp:ListItem Value="09">September</asp:ListItem><asp:ListItem Value="10">October</asp:ListItem>
                    <asp:ListItem Value="11">November</asp:ListItem><asp:ListItem Value="12">December</asp:ListItem>
                </asp:DropDownList></td>
                <td>Year <asp:DropDownList ID="ddlYear" runat="server" AutoPostBack="true" /></td>
                <td>Status <asp:DropDownList ID="drp_ApprovedStatus" runat="server" AutoPostBack="true">
                    <asp:ListItem Value="All">All</asp:ListItem>
                    <asp:ListItem Value="Approved">Approved</asp:ListItem>
                    <asp:ListItem Value="NotApproved">Not Approved</asp:ListItem>
                </asp:DropDownList></td>
                <td><asp:Label ID="lblError" runat="server" CssClass="error" /></td>
            </tr>
        </table>
        <obout:EasyMenu ID="EasyMenu1" runat="server">
            <obout:MenuItem ID="menuItem1" runat="server" OnClientClick="Wnd_UpdateWhcichEmpDetails.Open();">Approve / Disapprove Selected</obout:MenuItem>
            <obout:MenuSeparator ID="menuSeparator1" runat="server" />
        </obout:EasyMenu>
        <%-- Cells the page reads by position: 15 approval (written from 20, who approved, and 24, the flag). --%>
        <obout:Grid ID="Dg_EmployeeLogRecords" runat="server" OnRebind="RebindGrid" OnInsertCommand="InsertRecord" OnDeleteCommand="DeleteRecord">
            <Columns>
                <obout:Column DataField="DeviceLogId" Visible="false" />
                <obout:Column DataField="TableName" Visible="false" />
                <obout:Column DataField="UserId" Visible="false" />
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" />
                <obout:Column DataField="LogDate" HeaderText="Log Date" TemplateId="TP_LogDateFormat" />
                <obout:Column DataField="Direction" HeaderText="Direction" />
                <obout:Column DataField="DeviceId" Visible="false" />
                <obout:Column DataField="DeviceSName" HeaderText="Device" />
                <obout:Column DataField="WorkCode" HeaderText="Work Code" />
                <obout:Column DataField="EntryStatus" HeaderText="Status" />
                <obout:Column DataField="Remarks" HeaderText="Remarks" />
                <obout:Column DataField="CreatedDate" HeaderText="Created" TemplateId="TP_DateTimeFormat" />
                <obout:Column DataField="LastModifiedDate" HeaderText="Modified" />
                <obout:Column DataField="FileName" Visible="false" />
                <obout:Column HeaderText="Approval" />
                <obout:Column DataField="Latitude" Visible="false" />
                <obout:Column DataField="Longitude" Visible="false" />
                <obout:Column HeaderText="Map" TemplateId="tplViewMaps" />
                <obout:Column HeaderText="Photo" TemplateId="tplViewImage" />
                <obout:Column DataField="EntryBy" Visible="false" />
                <obout:Column HeaderText="Edit" TemplateId="tplEditActualLeavesBtn" />
                <obout:Column HeaderText="Delete" AllowDelete="true" />
                <obout:Column DataField="LocationAddress" Visible="false" />
                <obout:Column DataField="IsApproved" Visible="false" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="TP_LogDateFormat" runat="server"><Template><%# Eval("LogDate", "{0:yyyy-MM-dd HH:mm}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="TP_DateTimeFormat" runat="server"><Template><%# Eval("CreatedDate", "{0:yyyy-MM-dd HH:mm}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplViewMaps" runat="server"><Template>
                    <a href="https://maps.google.com/?q=<%# Eval("Latitude") %>,<%# Eval("Longitude") %>" target="_blank">Map</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplViewImage" runat="server"><Template>
                    <a href="ViewMobileCapturedPhoto.aspx?TableName=<%# Eval("TableName") %>&amp;DeviceLogId=<%# Eval("DeviceLogId") %>" target="_blank">Photo</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplEditActualLeavesBtn" runat="server"><Template>
                    <a href="#" id="entry_<%# Container.RowIndex %>" onclick="return EditEntry(this);" data-id="<%# Eval("DeviceLogId") %>" data-table="<%# Eval("TableName") %>"
                        data-userid="<%# Eval("UserId") %>" data-code="<%# Eval("EmployeeCode") %>" data-name="<%# Eval("EmployeeName") %>" data-date="<%# Eval("LogDate", "{0:yyyy-M-d-HH-mm}") %>"
                        data-direction="<%# Eval("Direction") %>" data-device="<%# Eval("DeviceId") %>" data-workcode="<%# Eval("WorkCode") %>" data-status="<%# Eval("EntryStatus") %>"
                        data-approved="<%# Eval("IsApproved") %>" data-by="<%# Eval("EntryBy") %>" data-created="<%# Eval("CreatedDate") %>" data-modified="<%# Eval("LastModifiedDate") %>">Edit</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>

        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <table class="form">
                <tr><td>Employee Name</td><td><asp:TextBox ID="txt_EmployeeName" runat="server" ReadOnly="true" /></td></tr>
                <tr><td>Employee Code</td><td><asp:TextBox ID="txt_EmployeeCode" runat="server" ReadOnly="true" /></td></tr>
                <tr><td>Date</td><td><select id="drp_Day" runat="server"></select> <select id="drp_Month" runat="server"></select> <select id="drp_Year" runat="server"></select></td></tr>
                <tr><td>Time</td><td><asp:DropDownList ID="drp_Hour" runat="server" /> : <asp:DropDownList ID="drp_Minuts" runat="server" /></td></tr>
                <tr><td>Direction</td><td><select id="drp_Direcion" runat="server"><option value="in">in</option><option value="out">out</option></select></td></tr>
                <tr><td>Device</td><td><asp:DropDownList ID="drp_DeviceName" runat="server" /></td></tr>
                <tr><td>Work Code</td><td><asp:DropDownList ID="drp_WorkCode" runat="server" /></td></tr>
                <tr><td>Status</td><td><asp:TextBox ID="txtStatus" runat="server" MaxLength="100" /></td></tr>
                <tr><td></td><td><asp:CheckBox ID="chk_IsApproved" runat="server" Text="Approved" /></td></tr>
                <tr><td>Approved By</td><td><asp:TextBox ID="txtApprovedBy" runat="server" MaxLength="100" /></td></tr>
                <tr><td>Created</td><td><asp:TextBox ID="txt_CreatedDate" runat="server" ReadOnly="true" /></td></tr>
                <tr><td>Modified</td><td><asp:TextBox ID="txt_ModifiedDate" runat="server" ReadOnly="true" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2">
                    <input type="button" value="Save" onclick="SaveEntry();" />
                    <input type="button" value="Cancel" onclick="Flyout1.Close();" />
                </td></tr>
            </table>
            <asp:HiddenField ID="hdn_EmployeeManulEntryId" runat="server" Value="0" />
            <asp:HiddenField ID="hdn_LogTableName" runat="server" />
            <asp:HiddenField ID="hdn_UserId" runat="server" />
            <asp:HiddenField ID="hdn_LoginEmpName" runat="server" />
        </obout:Flyout>

        <obout:Window ID="Wnd_UpdateWhcichEmpDetails" runat="server" Title="Approve / Disapprove the selected entries" Width="400">
            <table class="form">
                <tr><td></td><td><asp:CheckBox ID="chk_IsApproved_Bulk" runat="server" Text="Approved" /></td></tr>
                <tr><td>Approved By</td><td><asp:TextBox ID="txt_ApprovedBy_Bulk" runat="server" /></td></tr>
                <tr><td>Remarks</td><td><asp:TextBox ID="txt_Remarks_Bulk" runat="server" TextMode="MultiLine" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="lbl_UpdateEmpDetailsError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2"><asp:Button ID="btn_UpdateSave1" runat="server" Text="Save" OnClientClick="return CopyBulkFields();" /></td></tr>
            </table>
            <asp:HiddenField ID="hdn_BulkActionValue" runat="server" />
            <asp:HiddenField ID="hdn_Remarks" runat="server" />
            <asp:HiddenField ID="hdn_ApprovedBy" runat="server" />
            <asp:HiddenField ID="hdn_TableName" runat="server" />
        </obout:Window>

        <script type="text/javascript">
            function Field(id) { return document.getElementById(id); }
            // The row's Edit link fills the flyout's form from its data; Save raises the grid's Insert.
            function EditEntry(link) {
                var get = function (name) { return link.getAttribute('data-' + name); };
                var date = get('date').split('-');
                Field('hdn_EmployeeManulEntryId').value = get('id');
                Field('hdn_LogTableName').value = get('table');
                Field('hdn_UserId').value = get('userid');
                Field('txt_EmployeeCode').value = get('code');
                Field('txt_EmployeeName').value = get('name');
                Field('drp_Year').value = date[0]; Field('drp_Month').value = ('0' + date[1]).slice(-2); Field('drp_Day').value = ('0' + date[2]).slice(-2);
                Field('drp_Hour').value = date[3]; Field('drp_Minuts').value = date[4];
                Field('drp_Direcion').value = get('direction');
                Field('drp_DeviceName').value = get('device');
                Field('drp_WorkCode').value = get('workcode');
                Field('txtStatus').value = get('status');
                Field('chk_IsApproved').checked = get('approved') == '-1';
                Field('txtApprovedBy').value = get('by') != '' ? get('by') : Field('hdn_LoginEmpName').value;
                Field('txt_CreatedDate').value = get('created');
                Field('txt_ModifiedDate').value = get('modified');
                Flyout1.Open();
                return false;
            }
            // The date and time lists are shown disabled; they are sent with the form as they stand.
            function SaveEntry() {
                var ids = ['drp_Year', 'drp_Month', 'drp_Day', 'drp_Hour', 'drp_Minuts'];
                for (var i = 0; i < ids.length; i++) { Field(ids[i]).disabled = false; }
                __doPostBack('Dg_EmployeeLogRecords', 'Insert');
            }
            function CopyBulkFields() {
                Field('hdn_Remarks').value = Field('txt_Remarks_Bulk').value;
                Field('hdn_ApprovedBy').value = Field('txt_ApprovedBy_Bulk').value;
                return true;
            }
            // The grid's Delete link names the row; the page deletes the punch the hidden fields name.
            var grid_doPostBack = __doPostBack;
            __doPostBack = function (target, argument) {
                var row = /^Delete:(\d+)$/.exec(argument);
                if (target == 'Dg_EmployeeLogRecords' && row) {
                    var entry = Field('entry_' + row[1]);
                    Field('hdn_EmployeeManulEntryId').value = entry.getAttribute('data-id');
                    Field('hdn_LogTableName').value = entry.getAttribute('data-table');
                }
                grid_doPostBack(target, argument);
            };
        </script>
    </form>
</body>
</html>
