<%@ Page Language="C#" AutoEventWireup="false" Inherits="LeftMenu1, 001_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Menu</title>
    <link rel="stylesheet" href="styles/Site.css" />
    <script type="text/javascript" src="scripts/Common.js"></script>
</head>
<body>
    <form id="frm_LeftMenu" runat="server">
        <obout:SlideMenu ID="outlook" runat="server">
            <obout:Parent ID="MenuParent" runat="server">My Entries</obout:Parent>
            <obout:Child ID="MenuChildA" runat="server" OnClientClick="LoadMainPageWithQueryString('Workerpage.aspx')"><img src='styles/tree2/icons/c_c.gif' class='SMChildImage'>Home</obout:Child>
            <obout:Child ID="MenuChildB" runat="server" OnClientClick="LoadMainPageWithQueryString('MyEntries/AttendanceRecords.aspx')"><img src='styles/tree2/icons/c_c.gif' class='SMChildImage'>Attendance Records</obout:Child>
            <obout:Child ID="MenuChildC" runat="server" OnClientClick="LoadMainPageWithQueryString('MyEntries/EmployeePunchRecords.aspx')"><img src='styles/tree2/icons/logs.gif' class='SMChildImage'>Punch Records</obout:Child>
            <obout:Child ID="MenuChildD" runat="server" OnClientClick="LoadMainPageWithQueryString('MyEntries/ApplyLeave.aspx')"><img src='styles/tree2/icons/leave.gif' class='SMChildImage'>Apply Leave</obout:Child>
            <obout:Child ID="MenuChildE" runat="server" OnClientClick="LoadMainPageWithQueryString('MyEntries/LeaveRecords.aspx')"><img src='styles/tree2/icons/leave.gif' class='SMChildImage'>Leave Records</obout:Child>
            <obout:Child ID="Child5" runat="server" OnClientClick="LoadMainPageWithQueryString('MyEntries/EmployeeLeaves.aspx')"><img src='styles/tree2/icons/leave.gif' class='SMChildImage'>Leave Balance</obout:Child>
            <obout:Child ID="Child1" runat="server" OnClientClick="LoadMainPageWithQueryString('MyEntries/ApplyOD.aspx')"><img src='styles/tree2/icons/b_f.gif' class='SMChildImage'>Apply OD</obout:Child>
            <obout:Child ID="Child7" runat="server" OnClientClick="LoadMainPageWithQueryString('MyEntries/ApplyManualEntry.aspx')"><img src='styles/tree2/icons/logs.gif' class='SMChildImage'>Apply Manual Entry</obout:Child>
            <obout:Child ID="Child2" runat="server" OnClientClick="LoadMainPageWithQueryString('MyEntries/PublicHolidays.aspx')"><img src='styles/tree2/icons/b_h.gif' class='SMChildImage'>Holidays</obout:Child>
            <obout:Child ID="Child3" runat="server" OnClientClick="LoadMainPageWithQueryString('MyEntries/MyProfile.aspx')"><img src='styles/tree2/icons/c_c.gif' class='SMChildImage'>My Profile</obout:Child>
            <obout:Child ID="Child4" runat="server" OnClientClick="LoadMainPageWithQueryString('ChangePassword.aspx')"><img src='styles/tree2/icons/c_c.gif' class='SMChildImage'>Change Password</obout:Child>
            <obout:Child ID="Child6" runat="server" OnClientClick="window.top.location.href='LogOut.aspx'"><img src='styles/tree2/icons/c_c.gif' class='SMChildImage'>Log Off</obout:Child>
        </obout:SlideMenu>
    </form>
</body>
</html>
