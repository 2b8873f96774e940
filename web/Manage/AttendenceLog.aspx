<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_AttendenceLog, 009_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Attendance Log</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript">
        // The header's box checks or clears every row's selection.
        function CheckAll(box) {
            var rows = document.getElementsByName('dg_EmployeeAttendeanceLogs$sel');
            for (var i = 0; i < rows.length; i++) { rows[i].checked = box.checked; }
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>Attendance Log</h3>
        <asp:HiddenField ID="hidSourceID" runat="server" />
        <table class="form">
            <tr>
                <td>Date <asp:DropDownList ID="drp_FromddDate" runat="server"><asp:ListItem>01</asp:ListItem><asp:ListItem>02</asp:ListItem><asp:ListItem>03</asp:ListItem><asp:ListItem>04</asp:ListItem><asp:ListItem>05</asp:ListItem><asp:ListItem>06</asp:ListItem><asp:ListItem>07</asp:ListItem><asp:ListItem>08</asp:ListItem><asp:ListItem>09</asp:ListItem><asp:ListItem>10</asp:ListItem><asp:ListItem>11</asp:ListItem><asp:ListItem>12</asp:ListItem><asp:ListItem>13</asp:ListItem><asp:ListItem>14</asp:ListItem><asp:ListItem>15</asp:ListItem><asp:ListItem>16</asp:ListItem><asp:ListItem>17</asp:ListItem><asp:ListItem>18</asp:ListItem><asp:ListItem>19</asp:ListItem><asp:ListItem>20</asp:ListItem><asp:ListItem>21</asp:ListItem><asp:ListItem>22</asp:ListItem><asp:ListItem>23</asp:ListItem><asp:ListItem>24</asp:ListItem><asp:ListItem>25</asp:ListItem><asp:ListItem>26</asp:ListItem><asp:ListItem>27</asp:ListItem><asp:ListItem>28</asp:ListItem><asp:ListItem>29</asp:ListItem><asp:ListItem>30</asp:ListItem><asp:ListItem>31</asp:ListItem></asp:DropDownList>
                    <asp:DropDownList ID="drp_FromMMDate" runat="server"><asp:ListItem>01</asp:ListItem><asp:ListItem>02</asp:ListItem><asp:ListItem>03</asp:ListItem><asp:ListItem>04</asp:ListItem><asp:ListItem>05</asp:ListItem><asp:ListItem>06</asp:ListItem><asp:ListItem>07</asp:ListItem><asp:ListItem>08</asp:ListItem><asp:ListItem>09</asp:ListItem><asp:ListItem>10</asp:ListItem><asp:ListItem>11</asp:ListItem><asp:ListItem>12</asp:ListItem></asp:DropDownList>
                    <asp:DropDownList ID="drp_FromYYYYDate" runat="server" /></td>
                <td>Status <asp:DropDownList ID="drp_AttStatus" runat="server"><asp:ListItem>All</asp:ListItem><asp:ListItem>Present</asp:ListItem><asp:ListItem>Absent</asp:ListItem><asp:ListItem>Late Coming</asp:ListItem><asp:ListItem>Early Going</asp:ListItem><asp:ListItem>On Leave</asp:ListItem><asp:ListItem>On OutDoor Duty</asp:ListItem><asp:ListItem>Short Worked</asp:ListItem><asp:ListItem>Extra Worked</asp:ListItem><asp:ListItem>Missed Out Punch</asp:ListItem></asp:DropDownList></td>
                <td><asp:Button ID="btnUpdate" runat="server" Text="Go" /></td>
                <td><asp:Label ID="lblError" runat="server" CssClass="error" /></td>
            </tr>
            <tr>
                <td colspan="4">
                    <asp:Button ID="btn_AddManualPunch" runat="server" Text="Add Manual Punch" />
                    <asp:Button ID="btn_recalculate" runat="server" Text="Recalculate" />
                    <asp:Button ID="btn_UpdateRemarks" runat="server" Text="Update Remarks" />
                </td>
            </tr>
        </table>
        <obout:Grid ID="dg_EmployeeAttendeanceLogs" runat="server" OnRebind="RebindGrid" OnInsertCommand="InsertRecord">
            <Columns>
                <obout:Column DataField="AttendanceLogId" Visible="false" />
                <obout:Column DataField="EmployeeId" Visible="false" />
                <obout:Column DataField="EmployeeCode" HeaderText="Employee Code" Width="100" />
                <obout:Column DataField="EmployeeName" HeaderText="Employee Name" Width="150" />
                <obout:Column DataField="DepartmentSName" HeaderText="Department" Width="90" />
                <obout:Column DataField="InTime" HeaderText="In Time" Width="60" />
                <obout:Column DataField="OutTime" HeaderText="Out Time" Width="60" />
                <obout:Column DataField="Duration" HeaderText="Duration" Width="60" />
                <obout:Column DataField="LateBy" HeaderText="Late By" Width="60" />
                <obout:Column DataField="EarlyBy" HeaderText="Early By" Width="60" />
                <obout:Column DataField="OverTime" HeaderText="OT" Width="50" />
                <obout:Column DataField="Status" HeaderText="Status" Width="120" />
                <obout:Column DataField="PunchRecords" HeaderText="Punches" Width="150" />
                <obout:Column DataField="Remarks" HeaderText="Remarks" Width="150" />
                <obout:Column DataField="PreserveOverTime" Visible="false" />
                <obout:Column HeaderText="OT" TemplateId="tplEditBtn" />
                <obout:Column HeaderText="" TemplateId="CheckTemplate" HeaderTemplateId="CheckAllTemplate" />
            </Columns>
            <Templates>
                <obout:GridTemplate ID="tplEditBtn" runat="server"><Template>
                    <a href="#" id="att_<%# Container.RowIndex %>" data-id="<%# Eval("AttendanceLogId") %>" data-ot="<%# Eval("OverTime") %>"
                        data-preserve="<%# Eval("PreserveOverTime") %>" onclick="return EditOverTime(this);">Edit</a>
                </Template></obout:GridTemplate>
                <obout:GridTemplate ID="CheckTemplate" runat="server"><Template></Template></obout:GridTemplate>
                <obout:GridTemplate ID="CheckAllTemplate" runat="server"><Template><input type="checkbox" title="Select all" onclick="CheckAll(this);" /></Template></obout:GridTemplate>
            </Templates>
        </obout:Grid>
        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <table class="form">
                <tr><td>Over Time (mins)</td><td><asp:TextBox ID="txt_OverTime" runat="server" /></td></tr>
                <tr><td></td><td><asp:CheckBox ID="chk_PreservedOverTime" runat="server" Text="Keep when recalculated" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_InvalidError" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2">
                    <input type="button" value="Save" onclick="__doPostBack('dg_EmployeeAttendeanceLogs', 'Insert');" />
                    <input type="button" value="Cancel" onclick="Flyout1.Close();" />
                </td></tr>
            </table>
            <asp:HiddenField ID="hdn_AttendanceLogId" runat="server" Value="0" />
        </obout:Flyout>
        <%-- Shown by Update Remarks (its handler makes it visible); Save writes the remarks of the rows selected. --%>
        <obout:Window ID="wnd_UpdateRemarks" runat="server" Title="Update Remarks" Visible="false" Width="400">
            <table class="form">
                <tr><td>Remarks</td><td><asp:TextBox ID="txt_Remarks" runat="server" TextMode="MultiLine" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="lbl_Error" runat="server" CssClass="error" /></td></tr>
                <tr><td colspan="2"><asp:Button ID="btn_RemarksSave" runat="server" Text="Save" /></td></tr>
            </table>
        </obout:Window>
        <script type="text/javascript">
            // The row's link fills the overtime form; Save raises the grid's Insert, whose handler saves it.
            function EditOverTime(link) {
                document.getElementById('hdn_AttendanceLogId').value = link.getAttribute('data-id');
                document.getElementById('txt_OverTime').value = link.getAttribute('data-ot');
                document.getElementById('chk_PreservedOverTime').checked = link.getAttribute('data-preserve') == '-1';
                Flyout1.Open();
                return false;
            }
        </script>
    </form>
</body>
</html>
