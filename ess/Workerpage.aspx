<%@ Page Language="C#" AutoEventWireup="false" Inherits="Workerpage, 001_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Home</title>
    <link rel="stylesheet" href="styles/Site.css" />
    <script type="text/javascript" src="scripts/Common.js"></script>
</head>
<body>
    <form id="form1" runat="server">
        <table class="dashboard">
            <tr>
                <td class="panel">
                    <h3>Latest Punches</h3>
                    <table><tr><td id="tdSwipes" runat="server"></td></tr></table>
                    <asp:Label ID="lbl_ViewMore" runat="server" Text="View more" CssClass="link" />
                </td>
                <td class="panel" id="Td1" runat="server">
                    <h3>Attendance Summary</h3>
                    From
                    <asp:DropDownList ID="Drp_FromDateDD" runat="server" /><asp:DropDownList ID="Drp_FromDateMM" runat="server" /><asp:DropDownList ID="Drp_FromDateYYYY" runat="server" />
                    To
                    <asp:DropDownList ID="Drp_ToDateDD" runat="server" /><asp:DropDownList ID="Drp_ToDateMM" runat="server" /><asp:DropDownList ID="Drp_ToDateYYYY" runat="server" />
                    <asp:Button ID="btn_Refresh" runat="server" Text="Refresh" />
                    <div><asp:Label ID="lbl_Error" runat="server" CssClass="error" /></div>
                    <table class="form">
                        <tr><td>Processed Days</td><td><asp:Label ID="lbl_ProcessedDays" runat="server" /></td><td>Working Days</td><td><asp:Label ID="lbl_WorkingDays" runat="server" /></td></tr>
                        <tr><td>Presents</td><td><asp:Label ID="lbl_Presents" runat="server" /></td><td>Absents</td><td><asp:Label ID="lbl_Absents" runat="server" /></td></tr>
                        <tr><td>Weekly Offs</td><td><asp:Label ID="lbl_WeeklyOff" runat="server" /></td><td>Holidays</td><td><asp:Label ID="lbl_Holiday" runat="server" /></td></tr>
                        <tr><td>Leaves</td><td><asp:Label ID="lbl_Leave" runat="server" /></td><td>Late By</td><td><asp:Label ID="lbl_LateBy" runat="server" /></td></tr>
                        <tr><td>Early By</td><td><asp:Label ID="lbl_EarlyBy" runat="server" /></td><td></td><td></td></tr>
                    </table>
                </td>
            </tr>
            <tr>
                <td colspan="2" class="panel">
                    <h3>Daily Work Duration</h3>
                    <asp:Chart ID="Chart1" runat="server" Width="760px" Height="300px">
                        <Series><asp:Series Name="Series1" /></Series>
                        <ChartAreas><asp:ChartArea Name="ChartArea1" /></ChartAreas>
                    </asp:Chart>
                </td>
            </tr>
        </table>
        <table id="tblSubordinates" runat="server" class="dashboard">
            <tr>
                <td class="panel" id="td2" runat="server">
                    <h3>My Departments</h3>
                    Department <asp:DropDownList ID="ddl_department" runat="server" AutoPostBack="true" />
                </td>
                <td class="panel" id="Td3" runat="server">
                    <table class="form">
                        <tr><td>Employees</td><td><asp:Label ID="lbl_TotalEmployees" runat="server" /></td></tr>
                        <tr><td>Present Today</td><td><asp:LinkButton ID="lnk_Presents" runat="server" OnClientClick="LoadMainPageWithQueryString('DepartmentEntries/AttendanceRecords.aspx'); return false;" /></td></tr>
                        <tr><td>Leave Requests</td><td><asp:LinkButton ID="lnk_Leave" runat="server" OnClientClick="LoadMainPageWithQueryString('DepartmentEntries/LeaveRecords.aspx'); return false;" /></td></tr>
                        <tr><td>OD Requests</td><td><asp:LinkButton ID="lnk_OD" runat="server" OnClientClick="LoadMainPageWithQueryString('DepartmentEntries/OutDoorEntries.aspx'); return false;" /></td></tr>
                        <tr><td>Manual Entry Requests</td><td><asp:LinkButton ID="lnk_ManualEntry" runat="server" OnClientClick="LoadMainPageWithQueryString('DepartmentEntries/PunchRecords.aspx'); return false;" /></td></tr>
                    </table>
                </td>
            </tr>
        </table>
    </form>
</body>
</html>
