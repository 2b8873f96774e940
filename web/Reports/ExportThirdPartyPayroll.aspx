<%@ Page Language="C#" AutoEventWireup="false" Inherits="Reports_ExportThirdPartyPayroll, 004_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Third Party Payroll Export</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript">
        // Moves the selected (or all) fields between the two lists.
        function MoveFields(fromId, toId, all) {
            var from = document.getElementById(fromId), to = document.getElementById(toId);
            for (var i = 0; i < from.options.length; i++) {
                if (all || from.options[i].selected) { to.appendChild(from.options[i]); i--; }
            }
        }
        // The lists' fields go back to the server in the hidden fields, each followed by a comma; no list posts a selection.
        function KeepFields() {
            var lists = [['lst_exportToCsv', 'Hdn_ExportValueName', 'Hdn_ExportName'], ['lst_AvailableField', 'Hdn_SourceExportValueName', 'Hdn_SourceExportName']];
            for (var l = 0; l < lists.length; l++) {
                var options = document.getElementById(lists[l][0]).options, values = '', names = '';
                for (var i = 0; i < options.length; i++) { values += options[i].value + ','; names += options[i].text + ','; options[i].selected = false; }
                document.getElementById(lists[l][1]).value = values;
                document.getElementById(lists[l][2]).value = names;
            }
            return true;
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <asp:ScriptManager ID="ScriptManager2" runat="server" />
        <uc:header ID="MyHeader" runat="server" />
        <obout:Window ID="ReportProtoType" runat="server" Title="Third Party Payroll Export" VisibleOnLoad="true" Width="760">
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
                        </obout:Combobox>
                        Extension <asp:TextBox ID="txt_FileExtn" runat="server" Width="50" Text="txt" />
                    </td>
                </tr>
                <tr>
                    <td>Time Format</td>
                    <td>
                        <obout:Combobox ID="drp_LogDateFormat" runat="server" Width="150">
                            <obout:Option ID="Option2" runat="server" Text="HHmm" Value="HHmm" />
                            <obout:Option ID="Option3" runat="server" Text="HH:mm" Value="HH:mm" />
                            <obout:Option ID="Option4" runat="server" Text="HH:mm:ss" Value="HH:mm:ss" />
                            <obout:Option ID="Option5" runat="server" Text="yyyyMMddHHmm" Value="yyyyMMddHHmm" />
                            <obout:Option ID="Option6" runat="server" Text="yyyyMMddHHmmss" Value="yyyyMMddHHmmss" />
                            <obout:Option ID="Option7" runat="server" Text="ddMMyyyyHHmm" Value="ddMMyyyyHHmm" />
                            <obout:Option ID="Option8" runat="server" Text="dd/MM/yyyy HH:mm" Value="dd/MM/yyyy HH:mm" />
                            <obout:Option ID="Option9" runat="server" Text="MM/dd/yyyy HH:mm" Value="MM/dd/yyyy HH:mm" />
                            <obout:Option ID="Option10" runat="server" Text="yyyy-MM-dd HH:mm" Value="yyyy-MM-dd HH:mm" />
                            <obout:Option ID="Option11" runat="server" Text="dd-MM-yyyy HH:mm" Value="dd-MM-yyyy HH:mm" />
                            <obout:Option ID="Option23" runat="server" Text="yyyy-MM-dd HH:mm:ss" Value="yyyy-MM-dd HH:mm:ss" />
                        </obout:Combobox>
                        Separator
                        <asp:DropDownList ID="drp_Separator" runat="server">
                            <asp:ListItem>Space</asp:ListItem><asp:ListItem>TAB</asp:ListItem><asp:ListItem>Comma</asp:ListItem><asp:ListItem>Semicolon</asp:ListItem>
                        </asp:DropDownList>
                    </td>
                </tr>
                <tr>
                    <td>Symbols</td>
                    <td>
                        In <asp:TextBox ID="txt_InSymbol" runat="server" Width="40" />
                        Out <asp:TextBox ID="txt_OutSymbol" runat="server" Width="40" />
                        <asp:CheckBox ID="chk_DigitsInEmpCode" runat="server" Text="Digits in Employee Code" /> <asp:TextBox ID="txt_DigitsInEmpCode" runat="server" Width="40" />
                    </td>
                </tr>
                <tr>
                    <td>Reserved Fields</td>
                    <td><asp:TextBox ID="txt_ReservedField1" runat="server" Width="80" /> <asp:TextBox ID="txt_ReservedField2" runat="server" Width="80" /></td>
                </tr>
                <tr>
                    <td>Fields</td>
                    <td>
                        <table>
                            <tr>
                                <td><asp:ListBox ID="lst_AvailableField" runat="server" SelectionMode="Multiple" Rows="7" Width="160" /></td>
                                <td>
                                    <input type="button" id="btn_next" runat="server" value="&gt;" onclick="MoveFields('lst_AvailableField', 'lst_exportToCsv', false);" /><br />
                                    <input type="button" id="btn_NextAll" runat="server" value="&gt;&gt;" onclick="MoveFields('lst_AvailableField', 'lst_exportToCsv', true);" /><br />
                                    <input type="button" id="btn_Previous" runat="server" value="&lt;" onclick="MoveFields('lst_exportToCsv', 'lst_AvailableField', false);" /><br />
                                    <input type="button" id="btn_PreviousAll" runat="server" value="&lt;&lt;" onclick="MoveFields('lst_exportToCsv', 'lst_AvailableField', true);" />
                                </td>
                                <td><asp:ListBox ID="lst_exportToCsv" runat="server" SelectionMode="Multiple" Rows="7" Width="160" /></td>
                            </tr>
                        </table>
                    </td>
                </tr>
                <tr>
                    <td>Folder on the Server</td>
                    <td><asp:TextBox ID="txtPath" runat="server" Width="300" /></td>
                </tr>
                <tr><td colspan="2"><asp:Button ID="btn_Export" runat="server" Text="Export" OnClientClick="return KeepFields();" /></td></tr>
            </table>
            <asp:HiddenField ID="Hdn_ExportName" runat="server" />
            <asp:HiddenField ID="Hdn_SourceExportName" runat="server" />
            <asp:HiddenField ID="Hdn_ExportValueName" runat="server" />
            <asp:HiddenField ID="Hdn_SourceExportValueName" runat="server" />
        </obout:Window>
    </form>
</body>
</html>
