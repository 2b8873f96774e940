<%@ Page Language="C#" AutoEventWireup="false" Inherits="Reports_SAPExport, 004_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>SAP Export</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <asp:ScriptManager ID="ScriptManager2" runat="server" />
        <uc:header ID="MyHeader" runat="server" />
        <obout:Window ID="ReportProtoType" runat="server" Title="SAP Export" VisibleOnLoad="true" Width="700">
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
                        <obout:Combobox ID="drp_FileFormat" runat="server" Width="150">
                            <obout:Option ID="Option1" runat="server" Text="yyyyMMdd" Value="yyyyMMdd" />
                            <obout:Option ID="Option2" runat="server" Text="ddMMyyyy" Value="ddMMyyyy" />
                            <obout:Option ID="Option3" runat="server" Text="MMddyyyy" Value="MMddyyyy" />
                            <obout:Option ID="Option4" runat="server" Text="yyyy-MM-dd" Value="yyyy-MM-dd" />
                            <obout:Option ID="Option5" runat="server" Text="dd-MM-yyyy" Value="dd-MM-yyyy" />
                            <obout:Option ID="Option6" runat="server" Text="yyMMdd" Value="yyMMdd" />
                        </obout:Combobox>
                        Extension <asp:TextBox ID="txt_FileExtn" runat="server" Width="50" Text="txt" />
                    </td>
                </tr>
                <tr>
                    <td>Folder on the Server</td>
                    <td><asp:TextBox ID="txtPath" runat="server" Width="300" /></td>
                </tr>
                <tr>
                    <td colspan="2">
                        <asp:CheckBox ID="chk_PrefixWithZero" runat="server" Text="Prefix the Employee Code with Zeros" />
                        <asp:CheckBox ID="chk_IncludeEmployeeDeviceCode" runat="server" Text="Include the Employee Code in Device" />
                    </td>
                </tr>
                <tr><td colspan="2"><asp:Button ID="btn_Export" runat="server" Text="Export" /></td></tr>
            </table>
        </obout:Window>
    </form>
</body>
</html>
