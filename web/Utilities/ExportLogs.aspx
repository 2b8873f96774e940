<%@ Page Language="C#" AutoEventWireup="false" Inherits="Utilities_ExportLogs, 007_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Export Logs</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <obout:Window ID="wnd_Export" runat="server" Title="Export Logs" VisibleOnLoad="true" Width="450">
            <table class="form">
                <tr>
                    <td>From Date</td>
                    <td><select id="drp_FromDateday" runat="server"></select><select id="drp_FromDatemonth" runat="server"></select><select id="drp_FromDateYear" runat="server"></select></td>
                </tr>
                <tr>
                    <td>To Date</td>
                    <td><select id="drp_ToDateday" runat="server"></select><select id="drp_ToDatemonth" runat="server"></select><select id="drp_ToDateyear" runat="server"></select></td>
                </tr>
                <tr><td colspan="2"><asp:CheckBox ID="chk_ClearLogs" runat="server" Text="Clear the exported logs" /></td></tr>
                <tr><td colspan="2"><asp:Button ID="Btn_Save" runat="server" Text="Export" /></td></tr>
                <tr><td colspan="2"><asp:Label ID="Lbl_Error" runat="server" CssClass="error" /></td></tr>
            </table>
        </obout:Window>
    </form>
</body>
</html>
