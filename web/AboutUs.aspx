<%@ Page Language="C#" AutoEventWireup="false" Inherits="AboutUs, 013_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - About</title>
    <link rel="stylesheet" href="styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <obout:Window ID="AboutUsDialog" runat="server" Title="About" Width="480">
            <table id="eTimeRegular" runat="server" class="form">
                <tr>
                    <td>Software Version</td>
                    <td><asp:Label ID="lbl_SoftwareVersion" runat="server" /></td>
                </tr>
                <tr>
                    <td>Activation Code</td>
                    <td><asp:TextBox ID="lbl_ActivationCode" runat="server" ReadOnly="true" Width="300" /></td>
                </tr>
                <tr>
                    <td><asp:Label ID="lbl_TrialVersion" runat="server" />License Key</td>
                    <td><asp:TextBox ID="txt_LicenceKey" runat="server" TextMode="MultiLine" Rows="3" Width="300" /></td>
                </tr>
                <tr>
                    <td></td>
                    <td><asp:Label ID="lbl_Noofemployee" runat="server" /> <asp:Label ID="lbl_NoofDevice" runat="server" /></td>
                </tr>
                <tr>
                    <td colspan="2"><asp:Label ID="lbl_Message" runat="server" CssClass="error" /></td>
                </tr>
                <tr>
                    <td colspan="2">
                        <input type="button" id="lnk_EditLicense" runat="server" value="Update License Key" onserverclick="lnk_EditLicense_onServerClick" />
                        <input type="button" id="Button1" runat="server" value="Close" onclick="AboutUsDialog.Close();" />
                    </td>
                </tr>
            </table>
            <table id="eTimeCloud" runat="server" class="form">
                <tr>
                    <td>Software Version</td>
                    <td><asp:Label ID="lbl_CloudVersion" runat="server" /></td>
                </tr>
                <tr>
                    <td>Cloud Expiry Date</td>
                    <td><asp:TextBox ID="txt_CloudExpiry" runat="server" ReadOnly="true" /></td>
                </tr>
                <tr>
                    <td></td>
                    <td><asp:Label ID="lbl_cloudEmployee" runat="server" /> <asp:Label ID="lbl_cloudDevice" runat="server" /></td>
                </tr>
            </table>
        </obout:Window>
    </form>
</body>
</html>
