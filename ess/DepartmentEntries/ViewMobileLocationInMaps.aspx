<%@ Page Language="C#" AutoEventWireup="false" Inherits="DepartmentEntries.DepartmentEntries_ViewMobileLocationInMaps, 017_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Punch Location</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <h3>Punch Location</h3>
        <div id="location"></div>
        <script type="text/javascript">
            // The place of the punch (?Latitude=..&Longitude=..) and a link to it on a map.
            var query = new URLSearchParams(window.location.search);
            var lat = query.get('Latitude') || '0', lon = query.get('Longitude') || '0';
            var link = document.createElement('a');
            link.href = 'https://www.openstreetmap.org/?mlat=' + encodeURIComponent(lat) + '&mlon=' + encodeURIComponent(lon) + '#map=16/' + encodeURIComponent(lat) + '/' + encodeURIComponent(lon);
            link.target = '_blank';
            link.textContent = 'Latitude ' + lat + ', Longitude ' + lon + ' on the map';
            document.getElementById('location').appendChild(link);
        </script>
    </form>
</body>
</html>
