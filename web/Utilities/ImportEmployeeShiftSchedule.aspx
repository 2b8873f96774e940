<%@ Page Language="C#" AutoEventWireup="false" Inherits="Utilities_ImportEmployeeShiftSchedule, 007_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Import Employee Shift Schedule</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server" enctype="multipart/form-data">
        <uc:header ID="MyHeader" runat="server" />
        <obout:Window ID="wnd_LeaveBalance" runat="server" Title="Import Employee Shift Schedule" VisibleOnLoad="true" Width="500">
            <table class="form">
                <tr><td colspan="2"><asp:LinkButton ID="lnk_FileFormat" runat="server" Text="Download the file format (EmployeeShiftSchedule.xls)" /></td></tr>
                <tr><td>Month / Year</td><td><asp:Label ID="lblMonth" runat="server" /> / <asp:Label ID="lblYear" runat="server" /></td></tr>
                <tr><td>Excel file (.xls)</td><td><asp:FileUpload ID="fleup_Employee" runat="server" /></td></tr>
                <tr><td colspan="2"><asp:Button ID="btn_OK" runat="server" Text="Import" /></td></tr>
                <tr><td colspan="2" class="error" id="tdMessage"><asp:Literal ID="ltlMessage" runat="server" /></td></tr>
                <tr id="trError" runat="server"><td colspan="2"><a href="#" onclick="Flyout1.Open(); return false;">Display Error</a></td></tr>
            </table>
        </obout:Window>
        <obout:Flyout ID="Flyout1" runat="server" style="display:none">
            <asp:GridView ID="GridView1" runat="server" AutoGenerateColumns="true" />
            <p><input type="button" value="Close" onclick="Flyout1.Close();" /></p>
        </obout:Flyout>
    </form>
</body>
</html>
