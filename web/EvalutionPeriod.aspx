<%@ Page Language="C#" AutoEventWireup="false" Inherits="Admin_EvalutionPeriod, 013_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Evaluation</title>
    <link rel="stylesheet" href="styles/Site.css" />
</head>
<body class="login">
    <form id="form1" runat="server">
        <obout:Dialog ID="wnd_EvalutionPeriodMessageWindow" runat="server" Title="Evaluation Version" Visible="false" Width="400">
            <p><asp:Label ID="lbl_Evalution" runat="server" /></p>
            <asp:Button ID="btn_EvalutionOk" runat="server" Text="OK" />
            <asp:Label ID="Label3" runat="server" />
        </obout:Dialog>
    </form>
</body>
</html>
