<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_BlacklistedLogList, 005_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Blacklisted Logs</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <h3>Blacklisted Logs</h3>
        <table class="form">
            <tr>
                <td>Device</td>
                <td><asp:DropDownList ID="drp_Devices" runat="server"><asp:ListItem Value="0">All</asp:ListItem></asp:DropDownList></td>
                <td>From Day</td>
                <td><asp:DropDownList ID="ddlFromDate" runat="server"><asp:ListItem>01</asp:ListItem><asp:ListItem>02</asp:ListItem><asp:ListItem>03</asp:ListItem><asp:ListItem>04</asp:ListItem><asp:ListItem>05</asp:ListItem><asp:ListItem>06</asp:ListItem><asp:ListItem>07</asp:ListItem><asp:ListItem>08</asp:ListItem><asp:ListItem>09</asp:ListItem><asp:ListItem>10</asp:ListItem><asp:ListItem>11</asp:ListItem><asp:ListItem>12</asp:ListItem><asp:ListItem>13</asp:ListItem><asp:ListItem>14</asp:ListItem><asp:ListItem>15</asp:ListItem><asp:ListItem>16</asp:ListItem><asp:ListItem>17</asp:ListItem><asp:ListItem>18</asp:ListItem><asp:ListItem>19</asp:ListItem><asp:ListItem>20</asp:ListItem><asp:ListItem>21</asp:ListItem><asp:ListItem>22</asp:ListItem><asp:ListItem>23</asp:ListItem><asp:ListItem>24</asp:ListItem><asp:ListItem>25</asp:ListItem><asp:ListItem>26</asp:ListItem><asp:ListItem>27</asp:ListItem><asp:ListItem>28</asp:ListItem><asp:ListItem>29</asp:ListItem><asp:ListItem>30</asp:ListItem><asp:ListItem>31</asp:ListItem></asp:DropDownList></td>
                <td>To Day</td>
                <td><asp:DropDownList ID="ddlToDate" runat="server"><asp:ListItem>01</asp:ListItem><asp:ListItem>02</asp:ListItem><asp:ListItem>03</asp:ListItem><asp:ListItem>04</asp:ListItem><asp:ListItem>05</asp:ListItem><asp:ListItem>06</asp:ListItem><asp:ListItem>07</asp:ListItem><asp:ListItem>08</asp:ListItem><asp:ListItem>09</asp:ListItem><asp:ListItem>10</asp:ListItem><asp:ListItem>11</asp:ListItem><asp:ListItem>12</asp:ListItem><asp:ListItem>13</asp:ListItem><asp:ListItem>14</asp:ListItem><asp:ListItem>15</asp:ListItem><asp:ListItem>16</asp:ListItem><asp:ListItem>17</asp:ListItem><asp:ListItem>18</asp:ListItem><asp:ListItem>19</asp:ListItem><asp:ListItem>20</asp:ListItem><asp:ListItem>21</asp:ListItem><asp:ListItem>22</asp:ListItem><asp:ListItem>23</asp:ListItem><asp:ListItem>24</asp:ListItem><asp:ListItem>25</asp:ListItem><asp:ListItem>26</asp:ListItem><asp:ListItem>27</asp:ListItem><asp:ListItem>28</asp:ListItem><asp:ListItem>29</asp:ListItem><asp:ListItem>30</asp:ListItem><asp:ListItem>31</asp:ListItem></asp:DropDownList></td>
                <td>Month</td>
                <td>
                    <asp:DropDownList ID="ddlMonth" runat="server">
                        <asp:ListItem Value="01">January</asp:ListItem>
                        <asp:ListItem Value="02">February</asp:ListItem>
                        <asp:ListItem Value="03">March</asp:ListItem>
                        <asp:ListItem Value="04">April</asp:ListItem>
                        <asp:ListItem Value="05">May</asp:ListItem>
                        <asp:ListItem Value="06">June</asp:ListItem>
                        <asp:ListItem Value="07">July</asp:ListItem>
                        <asp:ListItem Value="08">August</asp:ListItem>
                        <asp:ListItem Value="09">September</asp:ListItem>
                        <asp:ListItem Value="10">October</asp:ListItem>
                        <asp:ListItem Value="11">November</asp:ListItem>
                        <asp:ListItem Value="12">December</asp:ListItem>
                    </asp:DropDownList>
                </td>
                <td>Year</td>
                <td><asp:DropDownList ID="ddlYear" runat="server" /></td>
            </tr>
            <tr>
                <td>Sort By</td>
                <td>
                    <asp:DropDownList ID="ddlSortBy" runat="server">
                        <asp:ListItem Value="dl.LogDate">Log Date</asp:ListItem>
                        <asp:ListItem Value="dl.DownloadDate">Download Date</asp:ListItem>
                        <asp:ListItem Value="d.DeviceFName">Device</asp:ListItem>
                    </asp:DropDownList>
                </td>
                <td>Order</td>
                <td>
                    <asp:DropDownList ID="ddlSortOrder" runat="server">
                        <asp:ListItem Value="ASC">Ascending</asp:ListItem>
                        <asp:ListItem Value="DESC">Descending</asp:ListItem>
                    </asp:DropDownList>
                </td>
                <td>Page Size</td>
                <td><asp:TextBox ID="txtPageSize" runat="server" Text="20" Width="40" /></td>
                <td><asp:Button ID="btnGo" runat="server" Text="Go" /></td>
                <td colspan="3"><asp:Label ID="lblError" runat="server" CssClass="error" /></td>
            </tr>
        </table>
        <asp:HiddenField ID="hidSourceID" runat="server" />
        <obout:Grid ID="DG_DeviceLogRecords" runat="server" AllowRecordSelection="false">
            <Columns>
                <obout:Column DataField="DeviceLogId" Visible="false" />
                <obout:Column DataField="TableName" Visible="false" />
                <obout:Column DataField="LogDate" HeaderText="Log Date" />
                <obout:Column DataField="DownloadDate" HeaderText="Download Date" />
                <obout:Column DataField="DeviceFName" HeaderText="Device" />
                <obout:Column DataField="SerialNumber" HeaderText="Serial Number" />
                <obout:Column DataField="FileName" HeaderText="Photo" TemplateId="tplViewPhoto" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="tplViewPhoto" runat="server"><Template>
                    <a href="ViewAttendancePhoto.aspx?TableName=<%# Eval("TableName") %>&amp;Id=<%# Eval("DeviceLogId") %>" target="_blank">View</a>
                </Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
    </form>
</body>
</html>
