<%@ Page Language="C#" AutoEventWireup="false" Inherits="Default2, 012_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Worked Hours</title>
    <link rel="stylesheet" href="styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <asp:Chart ID="Chart1" runat="server" Width="760px" Height="300px">
            <Series><asp:Series Name="Series1" /></Series>
            <ChartAreas><asp:ChartArea Name="ChartArea1" /></ChartAreas>
        </asp:Chart>
    </form>
</body>
</html>
