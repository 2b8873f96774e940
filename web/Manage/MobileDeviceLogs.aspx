<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_MobileDeviceLogs, 009_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Mobile Punch Logs</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <h3>Mobile Punch Logs</h3>
        <table class="form">
            <tr>
                <td>Device</td><td><asp:DropDownList ID="drp_Devices" runat="server" /></td>
                <td>Month</td><td><asp:DropDownList ID="ddlMonth" runat="server" AutoPostBack="true">
                    <asp:ListItem Value="1">January</asp:ListItem><asp:ListItem Value="2">February</asp:ListItem>
                    <asp:ListItem Value="3">March</asp:ListItem><asp:ListItem Value="4">April</asp:ListItem>
                    <asp:ListItem Value="5">May</asp:ListItem><asp:ListItem Value="6">June</asp:ListItem>
                    <asp:ListItem Value="7">July</asp:ListItem><asp:ListItem Value="8">August</asp:ListItem>
                    <asp:ListItem Value="9">September</asp:ListItem><asp:ListItem Value="10">October</asp:ListItem>
                    <asp:ListItem Value="11">November</asp:ListItem><asp:ListItem Value="12">December</asp:ListItem>
                </asp:DropDownList></td>
                <td>Year</td><td><asp:TextBox ID="txtYear" runat="server" MaxLength="4" Width="50" AutoPostBack="true" /></td>
                <td>From</td><td><asp:DropDownList ID="ddlFromDate" runat="server" /></td>
                <td>To</td><td><asp:DropDownList ID="ddlToDate" runat="server" /></td>
            </tr>
            <tr>
                <td>Sort By</td><td><asp:DropDownList ID="ddlSortBy" runat="server">
                    <asp:ListItem Value="LogDate">Log Date</asp:ListItem><asp:ListItem Value="DownloadDate">Download Date</asp:ListItem>
                    <asp:ListItem Value="UserId">User Id</asp:ListItem><asp:ListItem Value="EmployeeName">User Name</asp:ListItem></asp:DropDownList></td>
                <td>Order</td><td><asp:DropDownList ID="ddlSortOrder" runat="server"><asp:ListItem Value="ASC">Ascending</asp:ListItem><asp:ListItem Value="DESC">Descending</asp:ListItem></asp:DropDownList></td>
                <td>Page Size</td><td><asp:TextBox ID="txtPageSize" runat="server" Text="50" Width="40" /></td>
                <td><asp:Button ID="btnGo" runat="server" Text="Go" /></td>
                <td colspan="4"><asp:Label ID="lblError" runat="server" CssClass="error" /></td>
            </tr>
        </table>
        <asp:HiddenField ID="hdn_TableName" runat="server" />
        <obout:Grid ID="DG_DeviceLogRecords" runat="server" AllowRecordSelection="false">
            <Columns>
                <obout:Column DataField="DeviceLogId" Visible="false" />
                <obout:Column DataField="UserId" HeaderText="User Id" />
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" />
                <obout:Column DataField="LogDate" HeaderText="Log Date" TemplateId="tplLogDate" />
                <obout:Column DataField="Direction" HeaderText="Direction" />
                <obout:Column DataField="DeviceFName" HeaderText="Device" />
                <obout:Column DataField="IsApproved" HeaderText="Approved" />
                <obout:Column DataField="LocationAddress" HeaderText="Location" />
                <obout:Column DataField="Latitude" Visible="false" />
                <obout:Column DataField="TableName" Visible="false" />
                <obout:Column DataField="Longitude" HeaderText="" TemplateId="tplViewMaps" />
                <obout:Column DataField="FileName" HeaderText="" TemplateId="tplViewImage" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="tplLogDate" runat="server"><Template><%# Eval("LogDate", "{0:yyyy-MM-dd HH:mm:ss}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplViewMaps" runat="server"><Template><a href="ViewMobileLocationInMaps.aspx?Latitude=<%# Eval("Latitude") %>&amp;Longitude=<%# Eval("Longitude") %>">Map</a></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplViewImage" runat="server"><Template><a href="ViewMobileCapturedPhoto.aspx?TableName=<%# Eval("TableName") %>&amp;DeviceLogId=<%# Eval("DeviceLogId") %>" target="_blank">Photo</a></Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
    </form>
</body>
</html>
