<%@ Page Language="C#" AutoEventWireup="false" Inherits="Default2, 013_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Time Attendance - Test</title>
    <script type="text/javascript">
        // Queued by Button2: shows the value the server put in HiddenField1.
        function run() {
            document.getElementById('Label1').innerHTML = document.getElementById('HiddenField1').value;
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <asp:ScriptManager ID="ScriptManager1" runat="server" />
        <asp:UpdatePanel ID="UpdatePanel1" runat="server">
            <ContentTemplate>
                <asp:Label ID="Label1" runat="server" />
                <asp:Button ID="Button2" runat="server" Text="Run" />
                <asp:HiddenField ID="HiddenField1" runat="server" />
            </ContentTemplate>
        </asp:UpdatePanel>
    </form>
</body>
</html>
