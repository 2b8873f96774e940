<%@ Page Language="C#" AutoEventWireup="false" Inherits="Reports_DepartmentSummary, 004_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Department Summary</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript">
        // The select-all and deselect-all links and buttons of the lists.
        function SelectAllItems(listId, selected) {
            var options = document.getElementById(listId).options;
            for (var i = 0; i < options.length; i++) { options[i].selected = selected; }
            return false;
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <asp:ScriptManager ID="ScriptManager1" runat="server" />
        <table width="100%">
            <tr id="trHeader" runat="server"><td><uc:header ID="MyHeader" runat="server" /></td></tr>
        </table>
        <obout:Window ID="ReportProtoType" runat="server" Title="Department Summary" VisibleOnLoad="true" Width="600">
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
                                <td>
                                    Companies<br />
                                    <asp:ListBox ID="Lst_Company" runat="server" SelectionMode="Multiple" Rows="5" Width="200" /><br />
                                    <asp:RadioButton ID="rdo_SelectAllCompany" runat="server" GroupName="Company" Text="All" onclick="SelectAllItems('Lst_Company', true)" />
                                    <asp:RadioButton ID="rdo_DeselectAllCompany" runat="server" GroupName="Company" Checked="true" Text="Selected" />
                                    <asp:LinkButton ID="Lnk_SelectAllCompany" runat="server" Text="Select All" OnClientClick="return SelectAllItems('Lst_Company', true);" />
                                    <asp:LinkButton ID="Lnk_DeSelectAllCompany" runat="server" Text="Deselect All" OnClientClick="return SelectAllItems('Lst_Company', false);" />
                                </td>
                                <td>
                                    Departments<br />
                                    <asp:ListBox ID="Lst_Department" runat="server" SelectionMode="Multiple" Rows="5" Width="200" /><br />
                                    <asp:RadioButton ID="rdo_SelectAllDepartment" runat="server" GroupName="Department" Text="All" onclick="SelectAllItems('Lst_Department', true)" />
                                    <asp:RadioButton ID="rdo_DeselectAllDepartment" runat="server" GroupName="Department" Checked="true" Text="Selected" />
                                    <asp:LinkButton ID="Lnk_SelectAllDepartment" runat="server" Text="Select All" OnClientClick="return SelectAllItems('Lst_Department', true);" />
                                    <asp:LinkButton ID="Lnk_DeSelectAllDepartment" runat="server" Text="Deselect All" OnClientClick="return SelectAllItems('Lst_Department', false);" />
                                </td>
                            </tr>
                        </table>
                    </td>
                </tr>
                <tr id="trReportFormat" runat="server">
                    <td><asp:Label ID="Label1" runat="server" Text="Format" /></td>
                    <td>
                        <asp:RadioButtonList ID="rbtn_FileFormat" runat="server" RepeatDirection="Horizontal">
                            <asp:ListItem Selected="True">PDF</asp:ListItem>
                            <asp:ListItem>Excel</asp:ListItem>
                        </asp:RadioButtonList>
                    </td>
                </tr>
                <tr>
                    <td colspan="2">
                        <asp:Button ID="btn_Calculate" runat="server" Text="Generate Report" />
                        <asp:Label ID="lblStatus" runat="server" CssClass="error" />
                    </td>
                </tr>
            </table>
        </obout:Window>
        <table id="tblReport" runat="server" width="100%">
            <tr>
                <td>
                    <a href="javascript:void(0)" onclick="document.getElementById('ReportProtoType').style.display='block';return false;">Report Options</a>
                    <rsweb:ReportViewer ID="ReportViewer1" runat="server" Width="100%" />
                </td>
            </tr>
        </table>
    </form>
</body>
</html>
