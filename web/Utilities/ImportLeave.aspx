<%@ Page Language="C#" AutoEventWireup="false" Inherits="Utilities_ImportLeave, 007_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Import Leave</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server" enctype="multipart/form-data">
        <uc:header ID="MyHeader" runat="server" />
        <obout:Window ID="wnd_LeaveBalance" runat="server" Title="Import Leave Balance" VisibleOnLoad="true" Width="450">
            <table class="form">
                <tr><td colspan="2"><asp:LinkButton ID="lnk_FileFormat" runat="server" Text="Download the file format (ImportLeaveBalanceFormat.csv)" /></td></tr>
                <tr><td>Year</td><td><asp:DropDownList ID="drp_Year" runat="server" /></td></tr>
                <tr><td>CSV file</td><td><asp:FileUpload ID="fleup_Employee" runat="server" /></td></tr>
                <tr><td colspan="2"><asp:Button ID="btn_OK" runat="server" Text="Import" /></td></tr>
            </table>
        </obout:Window>
    </form>
</body>
</html>
