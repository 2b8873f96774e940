<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_EmployeeAttendanceLogs, 005_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>My Attendance Logs</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript" src="../scripts/Common.js"></script>
</head>
<body>
    <form id="form1" runat="server">
        <h3>My Attendance Logs</h3>
        <p><asp:Label ID="lbl_EmpBirthMessage" runat="server" /></p>
        <table class="form">
            <tr>
                <td>From</td>
                <td>
                    <asp:DropDownList ID="drp_FromddDate" runat="server" AutoPostBack="true" />
                    <asp:DropDownList ID="drp_FromMMDate" runat="server" AutoPostBack="true" />
                    <asp:DropDownList ID="drp_FromYYYYDate" runat="server" AutoPostBack="true" />
                </td>
                <td>To</td>
                <td>
                    <asp:DropDownList ID="drp_ToddDate" runat="server" AutoPostBack="true" />
                    <asp:DropDownList ID="drp_ToMMDate" runat="server" AutoPostBack="true" />
                    <asp:DropDownList ID="drp_ToYYYYDate" runat="server" AutoPostBack="true" />
                </td>
            </tr>
        </table>
        <obout:Grid ID="dg_EmployeeAttendeanceLogs" runat="server" AllowRecordSelection="false" AllowAddingRecords="false"
            OnRebind="RebindGrid" OnInsertCommand="InsertRecord">
            <Columns>
                <obout:Column DataField="AttendanceLogId" Visible="false" />
                <obout:Column DataField="AttendanceDate" HeaderText="Date" TemplateId="tplAttendanceDate" />
                <obout:Column DataField="EmployeeCode" HeaderText="Code" />
                <obout:Column DataField="EmployeeName" HeaderText="Name" />
                <obout:Column DataField="InTime" HeaderText="In Time" />
                <obout:Column DataField="OutTime" HeaderText="Out Time" />
                <obout:Column DataField="Duration" HeaderText="Duration (min)" />
                <obout:Column DataField="LateBy" HeaderText="Late By (min)" />
                <obout:Column DataField="EarlyBy" HeaderText="Early By (min)" />
                <obout:Column DataField="OverTime" HeaderText="OverTime (min)" />
                <obout:Column DataField="Status" HeaderText="Status" />
                <obout:Column DataField="StatusCode" HeaderText="Status Code" />
                <obout:Column DataField="PunchRecords" HeaderText="Punch Records" />
                <obout:Column DataField="Remarks" HeaderText="Remarks" />
                <obout:Column HeaderText="OverTime" TemplateId="tplEditBtn" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="tplAttendanceDate" runat="server">
                    <Template><%# Eval("AttendanceDate", "{0:yyyy-MM-dd}") %></Template>
                </obout:GridTemplate>
                <obout:GridTemplate ID="tplEditBtn" runat="server">
                    <Template><a href="#" onclick="document.getElementById('hdn_AttendanceLogId').value='<%# Eval("AttendanceLogId") %>';document.getElementById('txt_OverTime').value='<%# Eval("OverTime") %>';Flyout1.Open();return false;">Edit</a></Template>
                </obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <table class="form">
                <tr>
                    <td>OverTime (min)</td>
                    <td><asp:TextBox ID="txt_OverTime" runat="server" MaxLength="5" /></td>
                </tr>
                <tr>
                    <td colspan="2"><asp:CheckBox ID="chk_PreservedOverTime" runat="server" Text="Keep this overtime when attendance is recalculated" /></td>
                </tr>
                <tr>
                    <td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td>
                </tr>
                <tr>
                    <td colspan="2">
                        <input type="button" value="Save" onclick="__doPostBack('dg_EmployeeAttendeanceLogs','Insert');" />
                        <input type="button" value="Cancel" onclick="Flyout1.Close();" />
                    </td>
                </tr>
            </table>
            <asp:HiddenField ID="hdn_AttendanceLogId" runat="server" />
        </obout:Flyout>
    </form>
</body>
</html>
