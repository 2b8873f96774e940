<%@ Page Language="C#" AutoEventWireup="false" Inherits="Reports_ExportLogsInCustomFormat, 004_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Export Logs in Custom Format</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <asp:ScriptManager ID="ScriptManager2" runat="server" />
        <uc:header ID="MyHeader" runat="server" />
        <obout:Window ID="ReportProtoType" runat="server" Title="Export Logs in Custom Format" VisibleOnLoad="true" Width="760">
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
                    <td>File Name</td>
                    <td>
                        <asp:CheckBox ID="chk_PrefixText" runat="server" Text="Prefix" /> <asp:TextBox ID="txt_PrefixText" runat="server" Width="80" />
                        <obout:Combobox ID="drp_FileFormat" runat="server" Width="150">
                            <obout:Option ID="Option1" runat="server" Text="yyyyMMdd" Value="yyyyMMdd" />
                            <obout:Option ID="Option2" runat="server" Text="ddMMyyyy" Value="ddMMyyyy" />
                            <obout:Option ID="Option3" runat="server" Text="MMddyyyy" Value="MMddyyyy" />
                            <obout:Option ID="Option4" runat="server" Text="yyyy-MM-dd" Value="yyyy-MM-dd" />
                            <obout:Option ID="Option5" runat="server" Text="dd-MM-yyyy" Value="dd-MM-yyyy" />
                            <obout:Option ID="Option6" runat="server" Text="yyMMdd" Value="yyMMdd" />
                        </obout:Combobox>
                        Extension <asp:TextBox ID="txt_FileExtension" runat="server" Width="50" />
                        Separator
                        <asp:DropDownList ID="drp_FieldSeprator" runat="server">
                            <asp:ListItem>Comma</asp:ListItem><asp:ListItem>Space</asp:ListItem><asp:ListItem>Tab</asp:ListItem><asp:ListItem>None</asp:ListItem>
                        </asp:DropDownList>
                    </td>
                </tr>
                <tr>
                    <td>Field 1</td>
                    <td>
                        <asp:DropDownList ID="drp_DataField1" runat="server"><asp:ListItem Value="">None</asp:ListItem><asp:ListItem>Device Id</asp:ListItem><asp:ListItem>Device Name</asp:ListItem><asp:ListItem>Employee Code</asp:ListItem><asp:ListItem>Employee Device Code</asp:ListItem><asp:ListItem>Punch Date Time</asp:ListItem><asp:ListItem>Direction</asp:ListItem><asp:ListItem>Time in Minutes</asp:ListItem><asp:ListItem>Reserved Field</asp:ListItem></asp:DropDownList>
                        <asp:Label ID="lbl_DataField1_1" runat="server" Text="Length / Format / In" /> <asp:TextBox ID="txt_DataField1_1" runat="server" Width="110" />
                        <asp:Label ID="lbl_DataField1_2" runat="server" Text="Out" /> <asp:TextBox ID="txt_DataField1_2" runat="server" Width="60" />
                    </td>
                </tr>
                <tr>
                    <td>Field 2</td>
                    <td>
                        <asp:DropDownList ID="drp_DataField2" runat="server"><asp:ListItem Value="">None</asp:ListItem><asp:ListItem>Device Id</asp:ListItem><asp:ListItem>Device Name</asp:ListItem><asp:ListItem>Employee Code</asp:ListItem><asp:ListItem>Employee Device Code</asp:ListItem><asp:ListItem>Punch Date Time</asp:ListItem><asp:ListItem>Direction</asp:ListItem><asp:ListItem>Time in Minutes</asp:ListItem><asp:ListItem>Reserved Field</asp:ListItem></asp:DropDownList>
                        <asp:Label ID="lbl_DataField2_1" runat="server" Text="Length / Format / In" /> <asp:TextBox ID="txt_DataField2_1" runat="server" Width="110" />
                        <asp:Label ID="lbl_DataField2_2" runat="server" Text="Out" /> <asp:TextBox ID="txt_DataField2_2" runat="server" Width="60" />
                    </td>
                </tr>
                <tr>
                    <td>Field 3</td>
                    <td>
                        <asp:DropDownList ID="drp_DataField3" runat="server"><asp:ListItem Value="">None</asp:ListItem><asp:ListItem>Device Id</asp:ListItem><asp:ListItem>Device Name</asp:ListItem><asp:ListItem>Employee Code</asp:ListItem><asp:ListItem>Employee Device Code</asp:ListItem><asp:ListItem>Punch Date Time</asp:ListItem><asp:ListItem>Direction</asp:ListItem><asp:ListItem>Time in Minutes</asp:ListItem><asp:ListItem>Reserved Field</asp:ListItem></asp:DropDownList>
                        <asp:Label ID="lbl_DataField3_1" runat="server" Text="Length / Format / In" /> <asp:TextBox ID="txt_DataField3_1" runat="server" Width="110" />
                        <asp:Label ID="lbl_DataField3_2" runat="server" Text="Out" /> <asp:TextBox ID="txt_DataField3_2" runat="server" Width="60" />
                    </td>
                </tr>
                <tr>
                    <td>Field 4</td>
                    <td>
                        <asp:DropDownList ID="drp_DataField4" runat="server"><asp:ListItem Value="">None</asp:ListItem><asp:ListItem>Device Id</asp:ListItem><asp:ListItem>Device Name</asp:ListItem><asp:ListItem>Employee Code</asp:ListItem><asp:ListItem>Employee Device Code</asp:ListItem><asp:ListItem>Punch Date Time</asp:ListItem><asp:ListItem>Direction</asp:ListItem><asp:ListItem>Time in Minutes</asp:ListItem><asp:ListItem>Reserved Field</asp:ListItem></asp:DropDownList>
                        <asp:Label ID="lbl_DataField4_1" runat="server" Text="Length / Format / In" /> <asp:TextBox ID="txt_DataField4_1" runat="server" Width="110" />
                        <asp:Label ID="lbl_DataField4_2" runat="server" Text="Out" /> <asp:TextBox ID="txt_DataField4_2" runat="server" Width="60" />
                    </td>
                </tr>
                <tr>
                    <td>Field 5</td>
                    <td>
                        <asp:DropDownList ID="drp_DataField5" runat="server"><asp:ListItem Value="">None</asp:ListItem><asp:ListItem>Device Id</asp:ListItem><asp:ListItem>Device Name</asp:ListItem><asp:ListItem>Employee Code</asp:ListItem><asp:ListItem>Employee Device Code</asp:ListItem><asp:ListItem>Punch Date Time</asp:ListItem><asp:ListItem>Direction</asp:ListItem><asp:ListItem>Time in Minutes</asp:ListItem><asp:ListItem>Reserved Field</asp:ListItem></asp:DropDownList>
                        <asp:Label ID="lbl_DataField5_1" runat="server" Text="Length / Format / In" /> <asp:TextBox ID="txt_DataField5_1" runat="server" Width="110" />
                        <asp:Label ID="lbl_DataField5_2" runat="server" Text="Out" /> <asp:TextBox ID="txt_DataField5_2" runat="server" Width="60" />
                    </td>
                </tr>
                <tr>
                    <td>Field 6</td>
                    <td>
                        <asp:DropDownList ID="drp_DataField6" runat="server"><asp:ListItem Value="">None</asp:ListItem><asp:ListItem>Device Id</asp:ListItem><asp:ListItem>Device Name</asp:ListItem><asp:ListItem>Employee Code</asp:ListItem><asp:ListItem>Employee Device Code</asp:ListItem><asp:ListItem>Punch Date Time</asp:ListItem><asp:ListItem>Direction</asp:ListItem><asp:ListItem>Time in Minutes</asp:ListItem><asp:ListItem>Reserved Field</asp:ListItem></asp:DropDownList>
                        <asp:Label ID="lbl_DataField6_1" runat="server" Text="Length / Format / In" /> <asp:TextBox ID="txt_DataField6_1" runat="server" Width="110" />
                        <asp:Label ID="lbl_DataField6_2" runat="server" Text="Out" /> <asp:TextBox ID="txt_DataField6_2" runat="server" Width="60" />
                    </td>
                </tr>
                <tr>
                    <td>Field 7</td>
                    <td>
                        <asp:DropDownList ID="drp_DataField7" runat="server"><asp:ListItem Value="">None</asp:ListItem><asp:ListItem>Device Id</asp:ListItem><asp:ListItem>Device Name</asp:ListItem><asp:ListItem>Employee Code</asp:ListItem><asp:ListItem>Employee Device Code</asp:ListItem><asp:ListItem>Punch Date Time</asp:ListItem><asp:ListItem>Direction</asp:ListItem><asp:ListItem>Time in Minutes</asp:ListItem><asp:ListItem>Reserved Field</asp:ListItem></asp:DropDownList>
                        <asp:Label ID="lbl_DataField7_1" runat="server" Text="Length / Format / In" /> <asp:TextBox ID="txt_DataField7_1" runat="server" Width="110" />
                        <asp:Label ID="lbl_DataField7_2" runat="server" Text="Out" /> <asp:TextBox ID="txt_DataField7_2" runat="server" Width="60" />
                    </td>
                </tr>
                <tr>
                    <td>Field 8</td>
                    <td>
                        <asp:DropDownList ID="drp_DataField8" runat="server"><asp:ListItem Value="">None</asp:ListItem><asp:ListItem>Device Id</asp:ListItem><asp:ListItem>Device Name</asp:ListItem><asp:ListItem>Employee Code</asp:ListItem><asp:ListItem>Employee Device Code</asp:ListItem><asp:ListItem>Punch Date Time</asp:ListItem><asp:ListItem>Direction</asp:ListItem><asp:ListItem>Time in Minutes</asp:ListItem><asp:ListItem>Reserved Field</asp:ListItem></asp:DropDownList>
                        <asp:Label ID="lbl_DataField8_1" runat="server" Text="Length / Format / In" /> <asp:TextBox ID="txt_DataField8_1" runat="server" Width="110" />
                        <asp:Label ID="lbl_DataField8_2" runat="server" Text="Out" /> <asp:TextBox ID="txt_DataField8_2" runat="server" Width="60" />
                    </td>
                </tr>
                <tr>
                    <td>Break</td>
                    <td>In <asp:TextBox ID="txt_BreakIn" runat="server" Width="60" /> Out <asp:TextBox ID="txt_BreakOut" runat="server" Width="60" /></td>
                </tr>
                <tr>
                    <td>Folder on the Server</td>
                    <td><asp:TextBox ID="txtPath" runat="server" Width="300" /></td>
                </tr>
                <tr><td colspan="2"><asp:Button ID="btn_Generate" runat="server" Text="Export" /></td></tr>
            </table>
        </obout:Window>
    </form>
</body>
</html>
