<%@ Page Language="C#" AutoEventWireup="false" Inherits="Reports_ThirdPartyPayroll, 004_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Third Party Payroll</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <asp:ScriptManager ID="ScriptManager2" runat="server" />
        <uc:header ID="MyHeader" runat="server" />
        <obout:Dialog ID="ReportProtoType" runat="server" Title="Third Party Payroll" VisibleOnLoad="true" Width="600">
            <table class="form">
                <tr>
                    <td>From Date</td>
                    <td>
                        <asp:DropDownList ID="Drp_FromDateDD" runat="server" /><asp:DropDownList ID="Drp_FromDateMM" runat="server" /><asp:DropDownList ID="Drp_FromDateYYYY" runat="server" />
                        To Date
                        <asp:DropDownList ID="Drp_ToDateDD" runat="server" /><asp:DropDownList ID="Drp_ToDateMM" runat="server" /><asp:DropDownList ID="Drp_ToDateYYYY" runat="server" />
                    </td>
                </tr>
                <tr>
                    <td>File Name Format</td>
                    <td>
                        <asp:DropDownList ID="drp_Fileformat" runat="server">
                            <asp:ListItem>yyyyMMdd</asp:ListItem>
                            <asp:ListItem>ddMMyyyy</asp:ListItem>
                        </asp:DropDownList>
                        Extension <asp:TextBox ID="txt_fileExtension" runat="server" Width="50" Text="txt" />
                    </td>
                </tr>
            </table>
        </obout:Dialog>
    </form>
</body>
</html>
