<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_AttendenceLog, 002_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Attendance Records</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <h3>Attendance Records</h3>
        <table class="form">
            <tr>
                <td>From</td>
                <td><asp:DropDownList ID="drp_FromddDate" runat="server" AutoPostBack="true" /><asp:DropDownList ID="drp_FromMMDate" runat="server" AutoPostBack="true" /><asp:DropDownList ID="drp_FromYYYYDate" runat="server" AutoPostBack="true" /></td>
                <td>To</td>
                <td><asp:DropDownList ID="drp_ToddDate" runat="server" AutoPostBack="true" /><asp:DropDownList ID="drp_ToMMDate" runat="server" AutoPostBack="true" /><asp:DropDownList ID="drp_ToYYYYDate" runat="server" AutoPostBack="true" /></td>
                <td>Sort by date
                    <asp:DropDownList ID="DropDownList1" runat="server">
                        <asp:ListItem Text="Ascending" Value="ASC" />
                        <asp:ListItem Text="Descending" Value="DESC" />
                    </asp:DropDownList></td>
                <td><asp:Button ID="btnExport" runat="server" Text="Export to Excel" /> <asp:Button ID="btnExportToPDf" runat="server" Text="Export to PDF" /></td>
            </tr>
        </table>
        <obout:Grid ID="dg_EmployeeAttendeanceLogs" runat="server" AllowRecordSelection="false" OnRebind="RebindGrid">
            <Columns>
                <obout:Column DataField="AttendanceLogId" Visible="false" />
                <obout:Column DataField="AttendanceDate" HeaderText="Date" TemplateId="TP_AttendanceDateFormat" />
                <obout:Column DataField="InTime" HeaderText="In Time" />
                <obout:Column DataField="OutTime" HeaderText="Out Time" />
                <obout:Column DataField="ShiftSName" HeaderText="Shift" />
                <obout:Column DataField="Duration" HeaderText="Duration" TemplateId="Duration_Template" />
                <obout:Column DataField="OverTime" HeaderText="Over Time" TemplateId="OverTime_Template" />
                <obout:Column DataField="LateBy" HeaderText="Late By" TemplateId="LateBy_Template" />
                <obout:Column DataField="EarlyBy" HeaderText="Early By" TemplateId="EarlyBy_Template" />
                <obout:Column DataField="StatusCode" HeaderText="Status" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="TP_AttendanceDateFormat" runat="server"><Template><%# Eval("AttendanceDate", "{0:dd/MM/yyyy}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="Duration_Template" runat="server"><Template><%# Eval("Duration") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="OverTime_Template" runat="server"><Template><%# Eval("OverTime") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="LateBy_Template" runat="server"><Template><%# Eval("LateBy") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="EarlyBy_Template" runat="server"><Template><%# Eval("EarlyBy") %></Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <table class="form">
                <tr><td>Over Time</td><td><asp:TextBox ID="txt_OverTime" runat="server" /></td></tr>
                <tr><td></td><td><asp:CheckBox ID="chk_PreservedOverTime" runat="server" Text="Preserve Over Time" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
            </table>
            <asp:HiddenField ID="hdn_AttendanceLogId" runat="server" />
        </obout:Flyout>
        <asp:GridView ID="GridView1" runat="server" Visible="false" />
    </form>
</body>
</html>
