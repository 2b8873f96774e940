<%@ Page Language="C#" AutoEventWireup="false" Inherits="Main, 001_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Employee Self Service</title>
    <link rel="stylesheet" href="styles/Site.css" />
</head>
<body>
    <form id="Form1" runat="server">
        <div class="portalbar">
            <asp:Label ID="lbl_LoginDetails" runat="server" />
            <asp:LinkButton ID="lnk_LogOff" runat="server" Text="Log Off" CssClass="LogOffButton" />
        </div>
        <obout:Splitter ID="splMain" runat="server" LeftPaneName="LeftContent" LeftPaneUrl="LeftMenu1.aspx"
            LeftPaneWidth="210" RightPaneName="RightContent" RightPaneUrl="Workerpage.aspx" Height="640" />
        <obout:Window ID="mySessionTimeOutWindow" runat="server" Title="Session" Visible="false">
            <asp:Label ID="lblSession" runat="server" Text="Your session has expired. Please sign in again." />
        </obout:Window>
        <div class="footer"><asp:Label ID="lblFooter" runat="server" Visible="false" /></div>
    </form>
</body>
</html>
