<%@ Page Language="C#" AutoEventWireup="false" Inherits="Default3, 013_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Test</title>
    <script type="text/javascript">
        // While Process runs (about nine seconds), Show is clicked every second to show the counter.
        function StartCounter() {
            var ticks = 0;
            var timer = setInterval(function () {
                document.getElementById('btnDummy').click();
                if (++ticks > 10) { clearInterval(timer); }
            }, 1000);
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <asp:ScriptManager ID="ScriptManager2" runat="server" />
        <asp:UpdatePanel ID="UpdatePanelProcess" runat="server">
            <ContentTemplate>
                <asp:Button ID="btnProcess" runat="server" Text="Process" OnClick="btnProcess_Click" OnClientClick="StartCounter();" />
            </ContentTemplate>
        </asp:UpdatePanel>
        <asp:UpdatePanel ID="UpdatePanel2" runat="server">
            <ContentTemplate>
                <asp:Button ID="btnDummy" runat="server" Text="Show" OnClick="btnDummy_Click" />
                <asp:Label ID="lblCounterStatus" runat="server" />
            </ContentTemplate>
        </asp:UpdatePanel>
    </form>
</body>
</html>
