<%@ Page Language="C#" AutoEventWireup="false" Inherits="Reports_CustomReport, 004_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Custom Export</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript">
        // Moves the selected (or all) fields from one list to the other.
        function MoveFields(fromId, toId, all) {
            var from = document.getElementById(fromId), to = document.getElementById(toId);
            for (var i = 0; i < from.options.length; i++) {
                if (all || from.options[i].selected) {
                    to.appendChild(from.options[i]);
                    i--;
                }
            }
            StoreFields();
        }
        // The hidden fields the server reads: each list's names and column names, each followed by a comma.
        function StoreFields() {
            var lists = [['lst_exportToCsv', 'Hdn_ExportName', 'Hdn_ExportValueName'], ['lst_AvailableField', 'Hdn_SourceExportName', 'Hdn_SourceExportValueName']];
            for (var l = 0; l < lists.length; l++) {
                var options = document.getElementById(lists[l][0]).options, names = '', values = '';
                for (var i = 0; i < options.length; i++) {
                    names += options[i].text + ',';
                    values += options[i].value + ',';
                    options[i].selected = false;
                }
                document.getElementById(lists[l][1]).value = names;
                document.getElementById(lists[l][2]).value = values;
            }
            return true;
        }
    </script>
</head>
<body onload="StoreFields();">
    <form id="form1" runat="server">
        <asp:ScriptManager ID="ScriptManager2" runat="server" />
        <table width="100%">
            <tr><td><uc:header ID="MyHeader" runat="server" /></td></tr>
        </table>
        <obout:Window ID="ReportProtoType" runat="server" VisibleOnLoad="true" Width="600">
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
                    <td colspan="2">
                        <table>
                            <tr>
                                <td>Available Fields<br /><asp:ListBox ID="lst_AvailableField" runat="server" SelectionMode="Multiple" Rows="12" Width="200" /></td>
                                <td>
                                    <input type="button" id="btn_next" runat="server" value="&gt;" onclick="MoveFields('lst_AvailableField', 'lst_exportToCsv', false);" /><br />
                                    <input type="button" id="btn_NextAll" runat="server" value="&gt;&gt;" onclick="MoveFields('lst_AvailableField', 'lst_exportToCsv', true);" /><br />
                                    <input type="button" id="btn_Previous" runat="server" value="&lt;" onclick="MoveFields('lst_exportToCsv', 'lst_AvailableField', false);" /><br />
                                    <input type="button" id="btn_PreviousAll" runat="server" value="&lt;&lt;" onclick="MoveFields('lst_exportToCsv', 'lst_AvailableField', true);" />
                                </td>
                                <td>Fields to Export<br /><asp:ListBox ID="lst_exportToCsv" runat="server" SelectionMode="Multiple" Rows="12" Width="200" /></td>
                            </tr>
                        </table>
                    </td>
                </tr>
                <tr>
                    <td colspan="2">
                        <asp:CheckBox ID="chk_IncludeHeader" runat="server" Text="Include Header" Checked="true" />
                        <asp:Button ID="btn_SaveFormat" runat="server" Text="Save Format" OnClientClick="return StoreFields();" />
                        <asp:Button ID="btn_GenerateReport" runat="server" Text="Export" OnClientClick="return StoreFields();" />
                        <asp:Label ID="lblStatus" runat="server" CssClass="error" />
                        <asp:HiddenField ID="Hdn_ExportName" runat="server" />
                        <asp:HiddenField ID="Hdn_SourceExportName" runat="server" />
                        <asp:HiddenField ID="Hdn_ExportValueName" runat="server" />
                        <asp:HiddenField ID="Hdn_SourceExportValueName" runat="server" />
                    </td>
                </tr>
            </table>
        </obout:Window>
    </form>
</body>
</html>
