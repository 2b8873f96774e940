<%@ Page Language="C#" AutoEventWireup="false" Inherits="Utilities_ExportEmployeesLeaveSummary, 007_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Export Employees Leave Summary</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <obout:Window ID="wnd_AddUpdate" runat="server" Title="Export Employees Leave Summary" VisibleOnLoad="true" Width="400">
            <p>Year <asp:DropDownList ID="drp_Year" runat="server" /></p>
            <p><asp:Button ID="btn_OK" runat="server" Text="Export" /></p>
            <p><asp:Label ID="lbl_Error" runat="server" CssClass="error" /></p>
        </obout:Window>
    </form>
</body>
</html>
