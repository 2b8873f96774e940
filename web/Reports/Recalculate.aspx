<%@ Page Language="C#" AutoEventWireup="false" Inherits="Reports_Recalculate, 004_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Recalculate Attendance</title>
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
        <asp:ScriptManager ID="ScriptManager2" runat="server" />
        <table width="100%">
            <tr><td><uc:header ID="MyHeader" runat="server" /></td></tr>
        </table>
        <obout:Window ID="ReportProtoType" runat="server" Title="Recalculate Attendance" VisibleOnLoad="true" Width="600">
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
                                    <asp:Panel ID="pnlCompany" runat="server">Companies<br />
                                    <asp:ListBox ID="Lst_Company" runat="server" SelectionMode="Multiple" Rows="5" Width="200" /><br />
                                    <asp:RadioButton ID="rdo_SelectAllCompany" runat="server" GroupName="Company" Text="All" onclick="SelectAllItems('Lst_Company', true)" />
                                    <asp:RadioButton ID="rdo_DeselectAllCompany" runat="server" GroupName="Company" Checked="true" Text="Selected" />
                                    <asp:LinkButton ID="Lnk_SelectAllCompany" runat="server" Text="Select All" OnClientClick="return SelectAllItems('Lst_Company', true);" />
                                    <asp:LinkButton ID="Lnk_DeSelectAllCompany" runat="server" Text="Deselect All" OnClientClick="return SelectAllItems('Lst_Company', false);" />
                                    </asp:Panel>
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
                        <asp:HiddenField ID="hdn_AllCompany" runat="server" />
                        <asp:HiddenField ID="hdn_AllDepartment" runat="server" />
                        <asp:HiddenField ID="hdn_SelectedCompany" runat="server" />
                        <asp:HiddenField ID="hdn_SelectedDepartment" runat="server" />
                    </td>
                </tr>
                <tr>
                    <td colspan="2">
                        <asp:UpdatePanel ID="UpdatePanel1" runat="server">
                            <ContentTemplate>
                                <asp:Timer ID="ProcessTimer" runat="server" Interval="3000" Enabled="false" />
                                <asp:Button ID="btn_Calculate" runat="server" Text="Recalculate" />
                                <asp:Label ID="lblStatus" runat="server" CssClass="error" />
                                <input type="button" id="btnDisplayError" runat="server" value="Show Errors" style="display:none" onclick="Flyout1.Open();" />
                            </ContentTemplate>
                        </asp:UpdatePanel>
                    </td>
                </tr>
            </table>
        </obout:Window>
        <obout:Flyout ID="Flyout1" runat="server" AttachTo="btnDisplayError">
            <asp:TextBox ID="lbl_DisplayError" runat="server" TextMode="MultiLine" Rows="10" Columns="80" ReadOnly="true" />
        </obout:Flyout>
    </form>
</body>
</html>
