<%@ Page Language="C#" AutoEventWireup="false" Inherits="ASP.Companies.Manage_DeviceLogList, 018_ASPCompanies" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Device Logs</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Device Logs</h3>
        <table class="form">
            <tr>
                <td>Device</td><td><asp:DropDownList ID="drp_Devices" runat="server"><asp:ListItem Value="0">All</asp:ListItem></asp:DropDownList></td>
                <td>From</td><td><asp:DropDownList ID="ddlFromDate" runat="server"><asp:ListItem Value="01">01</asp:ListItem><asp:ListItem Value="02">02</asp:ListItem><asp:ListItem Value="03">03</asp:ListItem><asp:ListItem Value="04">04</asp:ListItem><asp:ListItem Value="05">05</asp:ListItem><asp:ListItem Value="06">06</asp:ListItem><asp:ListItem Value="07">07</asp:ListItem><asp:ListItem Value="08">08</asp:ListItem><asp:ListItem Value="09">09</asp:ListItem><asp:ListItem Value="10">10</asp:ListItem><asp:ListItem Value="11">11</asp:ListItem><asp:ListItem Value="12">12</asp:ListItem><asp:ListItem Value="13">13</asp:ListItem><asp:ListItem Value="14">14</asp:ListItem><asp:ListItem Value="15">15</asp:ListItem><asp:ListItem Value="16">16</asp:ListItem><asp:ListItem Value="17">17</asp:ListItem><asp:ListItem Value="18">18</asp:ListItem><asp:ListItem Value="19">19</asp:ListItem><asp:ListItem Value="20">20</asp:ListItem><asp:ListItem Value="21">21</asp:ListItem><asp:ListItem Value="22">22</asp:ListItem><asp:ListItem Value="23">23</asp:ListItem><asp:ListItem Value="24">24</asp:ListItem><asp:ListItem Value="25">25</asp:ListItem><asp:ListItem Value="26">26</asp:ListItem><asp:ListItem Value="27">27</asp:ListItem><asp:ListItem Value="28">28</asp:ListItem><asp:ListItem Value="29">29</asp:ListItem><asp:ListItem Value="30">30</asp:ListItem><asp:ListItem Value="31">31</asp:ListItem></asp:DropDownList></td>
                <td>To</td><td><asp:DropDownList ID="ddlToDate" runat="server"><asp:ListItem Value="01">01</asp:ListItem><asp:ListItem Value="02">02</asp:ListItem><asp:ListItem Value="03">03</asp:ListItem><asp:ListItem Value="04">04</asp:ListItem><asp:ListItem Value="05">05</asp:ListItem><asp:ListItem Value="06">06</asp:ListItem><asp:ListItem Value="07">07</asp:ListItem><asp:ListItem Value="08">08</asp:ListItem><asp:ListItem Value="09">09</asp:ListItem><asp:ListItem Value="10">10</asp:ListItem><asp:ListItem Value="11">11</asp:ListItem><asp:ListItem Value="12">12</asp:ListItem><asp:ListItem Value="13">13</asp:ListItem><asp:ListItem Value="14">14</asp:ListItem><asp:ListItem Value="15">15</asp:ListItem><asp:ListItem Value="16">16</asp:ListItem><asp:ListItem Value="17">17</asp:ListItem><asp:ListItem Value="18">18</asp:ListItem><asp:ListItem Value="19">19</asp:ListItem><asp:ListItem Value="20">20</asp:ListItem><asp:ListItem Value="21">21</asp:ListItem><asp:ListItem Value="22">22</asp:ListItem><asp:ListItem Value="23">23</asp:ListItem><asp:ListItem Value="24">24</asp:ListItem><asp:ListItem Value="25">25</asp:ListItem><asp:ListItem Value="26">26</asp:ListItem><asp:ListItem Value="27">27</asp:ListItem><asp:ListItem Value="28">28</asp:ListItem><asp:ListItem Value="29">29</asp:ListItem><asp:ListItem Value="30">30</asp:ListItem><asp:ListItem Value="31">31</asp:ListItem></asp:DropDownList></td>
                <td><asp:DropDownList ID="ddlMonth" runat="server"><asp:ListItem Value="01">January</asp:ListItem><asp:ListItem Value="02">February</asp:ListItem><asp:ListItem Value="03">March</asp:ListItem><asp:ListItem Value="04">April</asp:ListItem><asp:ListItem Value="05">May</asp:ListItem><asp:ListItem Value="06">June</asp:ListItem><asp:ListItem Value="07">July</asp:ListItem><asp:ListItem Value="08">August</asp:ListItem><asp:ListItem Value="09">September</asp:ListItem><asp:ListItem Value="10">October</asp:ListItem><asp:ListItem Value="11">November</asp:ListItem><asp:ListItem Value="12">December</asp:ListItem></asp:DropDownList></td>
                <td><asp:DropDownList ID="ddlYear" runat="server" /></td>
            </tr>
            <tr>
                <td>Verify Mode</td><td><asp:DropDownList ID="drp_VerifyMode" runat="server" /></td>
                <td>Sort By</td><td><asp:DropDownList ID="ddlSortBy" runat="server">
                    <asp:ListItem Value="LogDate">Log Date</asp:ListItem><asp:ListItem Value="DownloadDate">Download Date</asp:ListItem>
                    <asp:ListItem Value="UserId">User Id</asp:ListItem><asp:ListItem Value="EmployeeName">User Name</asp:ListItem>
                    <asp:ListItem Value="DeviceSName">Device</asp:ListItem></asp:DropDownList></td>
                <td>Order</td><td><asp:DropDownList ID="ddlSortOrder" runat="server"><asp:ListItem Value="ASC">Ascending</asp:ListItem><asp:ListItem Value="DESC">Descending</asp:ListItem></asp:DropDownList></td>
                <td>Page Size</td><td><asp:TextBox ID="txtPageSize" runat="server" Text="50" Width="40" /></td>
                <td><asp:Button ID="btnGo" runat="server" Text="Go" /> <asp:Button ID="btnExport" runat="server" Text="Export" /></td>
            </tr>
        </table>
        <asp:Label ID="lblError" runat="server" CssClass="error" />
        <asp:HiddenField ID="hidSourceID" runat="server" />
        <%-- Cells 8 and 9 (attendance state, verify mode) get their names as the rows are bound. --%>
        <obout:Grid ID="DG_DeviceLogRecords" runat="server" AllowRecordSelection="false">
            <Columns>
                <obout:Column DataField="DeviceLogId" Visible="false" />
                <obout:Column DataField="DownloadDate" HeaderText="Download Date" TemplateId="tplDownloadDate" />
                <obout:Column DataField="DeviceId" Visible="false" />
                <obout:Column DataField="UserId" HeaderText="User Id" />
                <obout:Column DataField="EmployeeName" HeaderText="User Name" />
                <obout:Column DataField="LogDate" HeaderText="Log Date" TemplateId="tplLogDate" />
                <obout:Column DataField="DeviceSName" HeaderText="Device" />
                <obout:Column DataField="SerialNumber" HeaderText="Serial Number" />
                <obout:Column DataField="C4" HeaderText="Att State" />
                <obout:Column DataField="C5" HeaderText="Verify Mode" />
                <obout:Column DataField="TableName" Visible="false" />
                <obout:Column DataField="Latitude" Visible="false" />
                <obout:Column DataField="Longitude" HeaderText="" TemplateId="tplViewMaps" />
                <obout:Column DataField="FileName" HeaderText="" TemplateId="tplViewPhoto" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="tplDownloadDate" runat="server"><Template><%# Eval("DownloadDate", "{0:dd MMM yyyy HH:mm:ss}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplLogDate" runat="server"><Template><%# Eval("LogDate", "{0:dd MMM yyyy HH:mm:ss}") %></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplViewMaps" runat="server"><Template><a href="ViewMobileLocationInMaps.aspx?Latitude=<%# Eval("Latitude") %>&amp;Longitude=<%# Eval("Longitude") %>">Map</a></Template></obout:GridTemplate>
                <obout:GridTemplate ID="tplViewPhoto" runat="server"><Template><a href="ViewAttendancePhoto.aspx?Id=<%# Eval("DeviceLogId") %>&amp;TableName=<%# Eval("TableName") %>">Photo</a></Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
    </form>
</body>
</html>
