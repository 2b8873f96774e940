<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_Covid19DeviceLogList, 010_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Covid-19 Logs</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <h3>Covid-19 Logs</h3>
        <table class="form">
            <tr>
                <td>Device <asp:DropDownList ID="drp_Devices" runat="server" /></td>
                <td>Users <asp:DropDownList ID="ddl_Users" runat="server">
                    <asp:ListItem>All</asp:ListItem><asp:ListItem>Registered</asp:ListItem><asp:ListItem>UnRegistered</asp:ListItem>
                </asp:DropDownList></td>
                <td>Sort by <asp:DropDownList ID="ddlSortBy" runat="server">
                    <asp:ListItem Value="LogDate">Log Date</asp:ListItem><asp:ListItem Value="UserId">User</asp:ListItem>
                    <asp:ListItem Value="BodyTemperature">Temperature</asp:ListItem><asp:ListItem Value="DeviceFName">Device</asp:ListItem>
                </asp:DropDownList>
                <asp:DropDownList ID="ddlSortOrder" runat="server"><asp:ListItem Value="asc">Ascending</asp:ListItem><asp:ListItem Value="desc">Descending</asp:ListItem></asp:DropDownList></td>
                <td>Page size <asp:TextBox ID="txtPageSize" runat="server" Text="50" Width="40" /></td>
                <td><asp:Button ID="btnGo" runat="server" Text="Go" /></td>
                <td><asp:Label ID="lblError" runat="server" CssClass="error" /></td>
            </tr>
        </table>
        <%-- Cells the page translates by position: 7 the attendance state, 8 the verification mode. --%>
        <obout:Grid ID="DG_DeviceLogRecords" runat="server" AllowRecordSelection="false">
            <Columns>
                <obout:Column DataField="DeviceLogId" Visible="false" />
                <obout:Column DataField="TableName" Visible="false" />
                <obout:Column DataField="UserId" HeaderText="User Id" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" />
                <obout:Column DataField="LogDate" HeaderText="Log Date" />
                <obout:Column DataField="DeviceFName" HeaderText="Device" />
                <obout:Column DataField="Direction" HeaderText="Direction" />
                <obout:Column DataField="C4" HeaderText="Attendance State" />
                <obout:Column DataField="C5" HeaderText="Verification" />
                <obout:Column DataField="BodyTemperature" HeaderText="Temperature" />
                <obout:Column DataField="IsMaskOn" HeaderText="Mask On" />
                <obout:Column HeaderText="Map" TemplateId="tplViewMaps" />
                <obout:Column HeaderText="Photo" TemplateId="tplViewPhoto" />
                <obout:Column DataField="Latitude" Visible="false" />
                <obout:Column DataField="Longitude" Visible="false" />
                <obout:Column DataField="FileName" Visible="false" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="tplViewMaps" runat="server"><Template>
                    <a href="https://maps.google.com/?q=<%# Eval("Latitude") %>,<%# Eval("Longitude") %>" target="_blank">Map</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplViewPhoto" runat="server"><Template>
                    <a href="ViewAttendancePhoto.aspx?TableName=<%# Eval("TableName") %>&amp;Id=<%# Eval("DeviceLogId") %>" target="_blank">Photo</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
    </form>
</body>
</html>
