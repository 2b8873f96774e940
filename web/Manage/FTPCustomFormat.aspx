<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_FTPCustomFormat, 009_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - FTP Upload Settings</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <uc:header ID="MyHeader" runat="server" />
        <h3>FTP Upload Settings</h3>
        <p>
            <asp:RadioButton ID="rdoCustomReport" runat="server" GroupName="ReportType" Text="Custom format" Checked="true" />
            <asp:RadioButton ID="rdoP10P20Report" runat="server" GroupName="ReportType" Text="P10/P20 format" />
            <a href="#" onclick="ReportProtoType.Open(); return false;">P10/P20 layout</a>
        </p>
        <asp:Panel ID="pnlExport" runat="server">
            <table class="form">
                <tr><td>File Name (date format)</td><td colspan="3"><obout:Combobox ID="drp_FileFormat" runat="server" Width="150">
                    <obout:Option ID="Option1" runat="server" Text="yyyyMMdd" Value="yyyyMMdd" />
                    <obout:Option ID="Option2" runat="server" Text="ddMMyyyy" Value="ddMMyyyy" />
                    <obout:Option ID="Option3" runat="server" Text="MMddyyyy" Value="MMddyyyy" />
                    <obout:Option ID="Option4" runat="server" Text="yyyy-MM-dd" Value="yyyy-MM-dd" />
                    <obout:Option ID="Option5" runat="server" Text="dd-MM-yyyy" Value="dd-MM-yyyy" />
                    <obout:Option ID="Option6" runat="server" Text="MM-dd-yyyy" Value="MM-dd-yyyy" />
                </obout:Combobox></td></tr>
                <tr><td><asp:CheckBox ID="chk_PrefixText" runat="server" Text="Prefix" /></td><td colspan="3"><asp:TextBox ID="txt_PrefixText" runat="server" /></td></tr>
                <tr><td>File Extension</td><td colspan="3"><asp:TextBox ID="txt_FileExtension" runat="server" Width="60" /></td></tr>
                <tr><td>Field Separator</td><td colspan="3"><asp:DropDownList ID="drp_FieldSeprator" runat="server">
                    <asp:ListItem>Comma</asp:ListItem><asp:ListItem>Space</asp:ListItem><asp:ListItem>Tab</asp:ListItem><asp:ListItem>None</asp:ListItem></asp:DropDownList></td></tr>
                    <tr><td>Data Field 1</td><td><asp:DropDownList ID="drp_DataField1" runat="server"><asp:ListItem Value="">(none)</asp:ListItem><asp:ListItem Value="Device SerialNumber">Device SerialNumber</asp:ListItem><asp:ListItem Value="Device Name">Device Name</asp:ListItem><asp:ListItem Value="Employee Code">Employee Code</asp:ListItem><asp:ListItem Value="Employee Device Code">Employee Device Code</asp:ListItem><asp:ListItem Value="Punch Date Time">Punch Date Time</asp:ListItem><asp:ListItem Value="Direction">Direction</asp:ListItem><asp:ListItem Value="Time in Minutes">Time in Minutes</asp:ListItem><asp:ListItem Value="Reserved Field">Reserved Field</asp:ListItem></asp:DropDownList></td>
                        <td><asp:Label ID="lbl_DataField1_1" runat="server" Text="Format / length / in symbol" /> <asp:TextBox ID="txt_DataField1_1" runat="server" Width="120" /></td>
                        <td><asp:Label ID="lbl_DataField1_2" runat="server" Text="Out symbol" /> <asp:TextBox ID="txt_DataField1_2" runat="server" Width="60" /></td></tr>
                    <tr><td>Data Field 2</td><td><asp:DropDownList ID="drp_DataField2" runat="server"><asp:ListItem Value="">(none)</asp:ListItem><asp:ListItem Value="Device SerialNumber">Device SerialNumber</asp:ListItem><asp:ListItem Value="Device Name">Device Name</asp:ListItem><asp:ListItem Value="Employee Code">Employee Code</asp:ListItem><asp:ListItem Value="Employee Device Code">Employee Device Code</asp:ListItem><asp:ListItem Value="Punch Date Time">Punch Date Time</asp:ListItem><asp:ListItem Value="Direction">Direction</asp:ListItem><asp:ListItem Value="Time in Minutes">Time in Minutes</asp:ListItem><asp:ListItem Value="Reserved Field">Reserved Field</asp:ListItem></asp:DropDownList></td>
                        <td><asp:Label ID="lbl_DataField2_1" runat="server" Text="Format / length / in symbol" /> <asp:TextBox ID="txt_DataField2_1" runat="server" Width="120" /></td>
                        <td><asp:Label ID="lbl_DataField2_2" runat="server" Text="Out symbol" /> <asp:TextBox ID="txt_DataField2_2" runat="server" Width="60" /></td></tr>
                    <tr><td>Data Field 3</td><td><asp:DropDownList ID="drp_DataField3" runat="server"><asp:ListItem Value="">(none)</asp:ListItem><asp:ListItem Value="Device SerialNumber">Device SerialNumber</asp:ListItem><asp:ListItem Value="Device Name">Device Name</asp:ListItem><asp:ListItem Value="Employee Code">Employee Code</asp:ListItem><asp:ListItem Value="Employee Device Code">Employee Device Code</asp:ListItem><asp:ListItem Value="Punch Date Time">Punch Date Time</asp:ListItem><asp:ListItem Value="Direction">Direction</asp:ListItem><asp:ListItem Value="Time in Minutes">Time in Minutes</asp:ListItem><asp:ListItem Value="Reserved Field">Reserved Field</asp:ListItem></asp:DropDownList></td>
                        <td><asp:Label ID="lbl_DataField3_1" runat="server" Text="Format / length / in symbol" /> <asp:TextBox ID="txt_DataField3_1" runat="server" Width="120" /></td>
                        <td><asp:Label ID="lbl_DataField3_2" runat="server" Text="Out symbol" /> <asp:TextBox ID="txt_DataField3_2" runat="server" Width="60" /></td></tr>
                    <tr><td>Data Field 4</td><td><asp:DropDownList ID="drp_DataField4" runat="server"><asp:ListItem Value="">(none)</asp:ListItem><asp:ListItem Value="Device SerialNumber">Device SerialNumber</asp:ListItem><asp:ListItem Value="Device Name">Device Name</asp:ListItem><asp:ListItem Value="Employee Code">Employee Code</asp:ListItem><asp:ListItem Value="Employee Device Code">Employee Device Code</asp:ListItem><asp:ListItem Value="Punch Date Time">Punch Date Time</asp:ListItem><asp:ListItem Value="Direction">Direction</asp:ListItem><asp:ListItem Value="Time in Minutes">Time in Minutes</asp:ListItem><asp:ListItem Value="Reserved Field">Reserved Field</asp:ListItem></asp:DropDownList></td>
                        <td><asp:Label ID="lbl_DataField4_1" runat="server" Text="Format / length / in symbol" /> <asp:TextBox ID="txt_DataField4_1" runat="server" Width="120" /></td>
                        <td><asp:Label ID="lbl_DataField4_2" runat="server" Text="Out symbol" /> <asp:TextBox ID="txt_DataField4_2" runat="server" Width="60" /></td></tr>
                    <tr><td>Data Field 5</td><td><asp:DropDownList ID="drp_DataField5" runat="server"><asp:ListItem Value="">(none)</asp:ListItem><asp:ListItem Value="Device SerialNumber">Device SerialNumber</asp:ListItem><asp:ListItem Value="Device Name">Device Name</asp:ListItem><asp:ListItem Value="Employee Code">Employee Code</asp:ListItem><asp:ListItem Value="Employee Device Code">Employee Device Code</asp:ListItem><asp:ListItem Value="Punch Date Time">Punch Date Time</asp:ListItem><asp:ListItem Value="Direction">Direction</asp:ListItem><asp:ListItem Value="Time in Minutes">Time in Minutes</asp:ListItem><asp:ListItem Value="Reserved Field">Reserved Field</asp:ListItem></asp:DropDownList></td>
                        <td><asp:Label ID="lbl_DataField5_1" runat="server" Text="Format / length / in symbol" /> <asp:TextBox ID="txt_DataField5_1" runat="server" Width="120" /></td>
                        <td><asp:Label ID="lbl_DataField5_2" runat="server" Text="Out symbol" /> <asp:TextBox ID="txt_DataField5_2" runat="server" Width="60" /></td></tr>
                    <tr><td>Data Field 6</td><td><asp:DropDownList ID="drp_DataField6" runat="server"><asp:ListItem Value="">(none)</asp:ListItem><asp:ListItem Value="Device SerialNumber">Device SerialNumber</asp:ListItem><asp:ListItem Value="Device Name">Device Name</asp:ListItem><asp:ListItem Value="Employee Code">Employee Code</asp:ListItem><asp:ListItem Value="Employee Device Code">Employee Device Code</asp:ListItem><asp:ListItem Value="Punch Date Time">Punch Date Time</asp:ListItem><asp:ListItem Value="Direction">Direction</asp:ListItem><asp:ListItem Value="Time in Minutes">Time in Minutes</asp:ListItem><asp:ListItem Value="Reserved Field">Reserved Field</asp:ListItem></asp:DropDownList></td>
                        <td><asp:Label ID="lbl_DataField6_1" runat="server" Text="Format / length / in symbol" /> <asp:TextBox ID="txt_DataField6_1" runat="server" Width="120" /></td>
                        <td><asp:Label ID="lbl_DataField6_2" runat="server" Text="Out symbol" /> <asp:TextBox ID="txt_DataField6_2" runat="server" Width="60" /></td></tr>
                    <tr><td>Data Field 7</td><td><asp:DropDownList ID="drp_DataField7" runat="server"><asp:ListItem Value="">(none)</asp:ListItem><asp:ListItem Value="Device SerialNumber">Device SerialNumber</asp:ListItem><asp:ListItem Value="Device Name">Device Name</asp:ListItem><asp:ListItem Value="Employee Code">Employee Code</asp:ListItem><asp:ListItem Value="Employee Device Code">Employee Device Code</asp:ListItem><asp:ListItem Value="Punch Date Time">Punch Date Time</asp:ListItem><asp:ListItem Value="Direction">Direction</asp:ListItem><asp:ListItem Value="Time in Minutes">Time in Minutes</asp:ListItem><asp:ListItem Value="Reserved Field">Reserved Field</asp:ListItem></asp:DropDownList></td>
                        <td><asp:Label ID="lbl_DataField7_1" runat="server" Text="Format / length / in symbol" /> <asp:TextBox ID="txt_DataField7_1" runat="server" Width="120" /></td>
                        <td><asp:Label ID="lbl_DataField7_2" runat="server" Text="Out symbol" /> <asp:TextBox ID="txt_DataField7_2" runat="server" Width="60" /></td></tr>
                    <tr><td>Data Field 8</td><td><asp:DropDownList ID="drp_DataField8" runat="server"><asp:ListItem Value="">(none)</asp:ListItem><asp:ListItem Value="Device SerialNumber">Device SerialNumber</asp:ListItem><asp:ListItem Value="Device Name">Device Name</asp:ListItem><asp:ListItem Value="Employee Code">Employee Code</asp:ListItem><asp:ListItem Value="Employee Device Code">Employee Device Code</asp:ListItem><asp:ListItem Value="Punch Date Time">Punch Date Time</asp:ListItem><asp:ListItem Value="Direction">Direction</asp:ListItem><asp:ListItem Value="Time in Minutes">Time in Minutes</asp:ListItem><asp:ListItem Value="Reserved Field">Reserved Field</asp:ListItem></asp:DropDownList></td>
                        <td><asp:Label ID="lbl_DataField8_1" runat="server" Text="Format / length / in symbol" /> <asp:TextBox ID="txt_DataField8_1" runat="server" Width="120" /></td>
                        <td><asp:Label ID="lbl_DataField8_2" runat="server" Text="Out symbol" /> <asp:TextBox ID="txt_DataField8_2" runat="server" Width="60" /></td></tr>
            </table>
        </asp:Panel>
        <asp:Panel ID="pnlSettings" runat="server">
            <table class="form" id="tblSettings" runat="server">
                <tr><td colspan="2"><asp:CheckBox ID="chkEnable" runat="server" Text="Upload the punches every day" /></td></tr>
                <tr><td colspan="2">
                    <asp:RadioButton ID="rdoFTP" runat="server" GroupName="ServerType" Text="FTP" Checked="true" />
                    <asp:RadioButton ID="rdoWebDav" runat="server" GroupName="ServerType" Text="WebDav" /></td></tr>
                <tr><td>Host Name</td><td><asp:TextBox ID="txt_HostName" runat="server" /></td></tr>
                <tr><td>User Name</td><td><asp:TextBox ID="txt_UserName" runat="server" /></td></tr>
                <tr><td>Password</td><td><asp:TextBox ID="txt_Password" runat="server" /></td></tr>
                <tr><td>Directory</td><td><asp:TextBox ID="txt_Directory" runat="server" /></td></tr>
                <tr><td>Port</td><td><asp:TextBox ID="txt_Port" runat="server" Width="60" /></td></tr>
                <tr><td><asp:Label ID="lblProxy" runat="server" Text="Proxy" /></td><td><asp:CheckBox ID="chk_Proxy" runat="server" /></td></tr>
                <tr><td><asp:Label ID="lblProxyAddress" runat="server" Text="Proxy Address" /></td><td><asp:TextBox ID="txt_Proxyaddress" runat="server" /></td></tr>
                <tr><td><asp:Label ID="lblProxyUserName" runat="server" Text="Proxy User Name" /></td><td><asp:TextBox ID="txt_ProxyUserName" runat="server" /></td></tr>
                <tr><td><asp:Label ID="lblProxyPassword" runat="server" Text="Proxy Password" /></td><td><asp:TextBox ID="txt_ProxyPassword" runat="server" /></td></tr>
                <tr><td colspan="2"><asp:Button ID="btn_TestConnection" runat="server" Text="Test Connection" /></td></tr>
                <tr id="trLastRunDate" runat="server"><td>Last Run Date</td><td><asp:DropDownList ID="DRP_LastRunDateDD" runat="server" /> <asp:DropDownList ID="DRP_LastRunDateMM" runat="server" /> <asp:DropDownList ID="DRP_LastRunDateYYYY" runat="server" /></td></tr>
                <tr><td>Daily Run Time</td><td><asp:DropDownList ID="drp_HHTime" runat="server" /> : <asp:DropDownList ID="drp_MMtime" runat="server" /></td></tr>
            </table>
        </asp:Panel>
        <table class="form" id="tblManualExport" runat="server">
            <tr><td>Export the punches of</td><td><asp:DropDownList ID="Drp_FromDateDD" runat="server" /> <asp:DropDownList ID="Drp_FromDateMM" runat="server" /> <asp:DropDownList ID="Drp_FromDateYYYY" runat="server" /></td>
                <td><asp:Button ID="btn_Export" runat="server" Text="Export" /></td></tr>
        </table>
        <asp:Button ID="btn_Save" runat="server" Text="Save" />
        <obout:Window ID="ReportProtoType" runat="server" Title="P10/P20 layout" Width="500">
            <p>One line a punch: P10 (in) or P20 (out), the device short name (4 digits), the punch date (yyyyMMdd) and time (HHmmss),
                the export date and time, then the employee's device code (8 digits) twice. The file MUMBAI_ddMMyyyy.csv goes to the FTP directory.</p>
        </obout:Window>
    </form>
</body>
</html>
