<%@ Page Language="C#" AutoEventWireup="false" Inherits="Utilities_ManuallyExportToParallelDB, 007_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Export Logs to Parallel Database</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <asp:ScriptManager ID="ScriptManager2" runat="server" />
        <uc:header ID="MyHeader" runat="server" />
        <obout:Window ID="ParallelProtoType" runat="server" Title="Export Logs to Parallel Database" VisibleOnLoad="true" Width="500">
            <asp:UpdatePanel ID="UpdatePanel1" runat="server">
                <ContentTemplate>
                    <asp:Timer ID="ProcessTimer" runat="server" Interval="3000" Enabled="false" />
                    <table class="form">
                        <tr>
                            <td>From Date</td>
                            <td><asp:DropDownList ID="Drp_FromDateDD" runat="server" /><asp:DropDownList ID="Drp_FromDateMM" runat="server" /><asp:DropDownList ID="Drp_FromDateYYYY" runat="server" /></td>
                        </tr>
                        <tr>
                            <td>To Date</td>
                            <td><asp:DropDownList ID="Drp_ToDateDD" runat="server" /><asp:DropDownList ID="Drp_ToDateMM" runat="server" /><asp:DropDownList ID="Drp_ToDateYYYY" runat="server" /></td>
                        </tr>
                        <tr><td colspan="2"><asp:Button ID="btn_Export" runat="server" Text="Export" /></td></tr>
                        <tr><td colspan="2"><asp:Label ID="lblStatus" runat="server" /></td></tr>
                    </table>
                </ContentTemplate>
            </asp:UpdatePanel>
        </obout:Window>
    </form>
</body>
</html>
