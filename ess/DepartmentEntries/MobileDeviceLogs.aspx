<%@ Page Language="C#" AutoEventWireup="false" Inherits="DepartmentEntries.DepartmentEntries_MobileDeviceLogs, 017_part" %>
<!DOCTYPE html>
<html>
<head id="Head1" runat="server">
    <title>Mobile Punch</title>
    <link rel="stylesheet" href="../styles/Site.css" />
    <script type="text/javascript">
        // The punch's place opens in the map page.
        function ShowMap() {
            window.open('ViewMobileLocationInMaps.aspx?Latitude=' + document.getElementById('hdn_Latitude').value + '&Longitude=' + document.getElementById('hdn_Longitude').value, 'Map');
            return false;
        }
    </script>
</head>
<body>
    <form id="form1" runat="server">
        <asp:Image ID="EmployeePhoto" runat="server" Width="240" AlternateText="No photo" />
        <div><a href="#" onclick="return ShowMap();">View location in map</a></div>
        <asp:HiddenField ID="hdn_Longitude" runat="server" />
        <asp:HiddenField ID="hdn_Latitude" runat="server" />
    </form>
</body>
</html>
