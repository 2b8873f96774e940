<%@ Page Language="C#" AutoEventWireup="false" Inherits="DatabaseSettings, 006_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Database Settings</title>
    <link rel="stylesheet" href="styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <obout:Window ID="DatabaseSettingsDialog" runat="server" Title="Database Settings" Visible="false" Width="460">
            <table class="form">
                <tr>
                    <td><asp:Label ID="Lbl_ProviderName" runat="server" Text="Database Type" /></td>
                    <td>
                        <asp:DropDownList ID="Drp_SqlDatabaseType" runat="server" AutoPostBack="true">
                            <asp:ListItem Selected="True">MS SQL Server</asp:ListItem>
                            <asp:ListItem>Oracle</asp:ListItem>
                        </asp:DropDownList>
                    </td>
                </tr>
                <tr>
                    <td><asp:Label ID="lbl_DatabaseServer" runat="server" Text="Database Server" /></td>
                    <td><asp:TextBox ID="Txt_DatabaseServer" runat="server" /></td>
                </tr>
                <tr>
                    <td><asp:Label ID="Lbl_DatabaseName" runat="server" Text="Database Name" /></td>
                    <td><asp:TextBox ID="Txt_DatabaseName" runat="server" /></td>
                </tr>
                <tr>
                    <td><asp:Label ID="Lbl_AuthenticationType" runat="server" Text="Authentication" /></td>
                    <td><asp:DropDownList ID="Drp_AuthenticationType" runat="server" AutoPostBack="true" /></td>
                </tr>
                <tr>
                    <td><asp:Label ID="Lbl_DatabaseUserName" runat="server" Text="User Name" /></td>
                    <td><asp:TextBox ID="Txt_DatabaseUserName" runat="server" /></td>
                </tr>
                <tr>
                    <td><asp:Label ID="Lbl_DatabaseCode" runat="server" Text="Password" /></td>
                    <td><asp:TextBox ID="Txt_DatabaseCode" runat="server" TextMode="Password" /></td>
                </tr>
                <tr>
                    <td colspan="2"><asp:Label ID="Lbl_Error" runat="server" CssClass="error" /></td>
                </tr>
                <tr>
                    <td></td>
                    <td>
                        <asp:Button ID="btn_TestDB" runat="server" Text="Test Connection" />
                        <asp:Button ID="Btn_Save" runat="server" Text="Save" />
                    </td>
                </tr>
            </table>
        </obout:Window>
        <obout:Window ID="Oracle_DatabaseSettingsDialog" runat="server" Title="Database Settings" Visible="false" Width="460">
            <table class="form">
                <tr>
                    <td><asp:Label ID="Label1" runat="server" Text="Database Type" /></td>
                    <td>
                        <asp:DropDownList ID="drp_OracleDatabaseType" runat="server" AutoPostBack="true">
                            <asp:ListItem>MS SQL Server</asp:ListItem>
                            <asp:ListItem Selected="True">Oracle</asp:ListItem>
                        </asp:DropDownList>
                    </td>
                </tr>
                <tr>
                    <td><asp:Label ID="Label2" runat="server" Text="Database Server" /></td>
                    <td><asp:TextBox ID="txt_OracleDatabaseServer" runat="server" /></td>
                </tr>
                <tr>
                    <td><asp:Label ID="Label3" runat="server" Text="User Name" /></td>
                    <td><asp:TextBox ID="txt_OraclleUserName" runat="server" /></td>
                </tr>
                <tr>
                    <td><asp:Label ID="Label4" runat="server" Text="Password" /></td>
                    <td><asp:TextBox ID="txt_OraclePassword" runat="server" TextMode="Password" /></td>
                </tr>
                <tr>
                    <td><asp:Label ID="Label5" runat="server" Text="Port Number" /></td>
                    <td><asp:TextBox ID="txt_PortNumber" runat="server" /></td>
                </tr>
                <tr>
                    <td><asp:Label ID="Label6" runat="server" Text="Service Name" /></td>
                    <td><asp:TextBox ID="txt_ServiceName" runat="server" /></td>
                </tr>
                <tr>
                    <td colspan="2"><asp:Label ID="lbl_OracleError" runat="server" CssClass="error" /></td>
                </tr>
                <tr>
                    <td></td>
                    <td>
                        <asp:Button ID="btn_OracleTestDB" runat="server" Text="Test Connection" />
                        <asp:Button ID="btn_OracleSave" runat="server" Text="Save" />
                    </td>
                </tr>
            </table>
        </obout:Window>
    </form>
</body>
</html>
