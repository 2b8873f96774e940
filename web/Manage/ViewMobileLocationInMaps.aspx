<%@ Page Language="C#" AutoEventWireup="false" Inherits="Manage_ViewMobileLocationInMaps, 005_part" %>
<!DOCTYPE html>
<html>
<head runat="server">
    <title>Time Attendance - Punch Location</title>
    <link rel="stylesheet" href="../styles/Site.css" />
</head>
<body>
    <form id="form1" runat="server">
        <h3>Punch Location</h3>
        <p id="location"></p>
        <iframe id="map" width="600" height="400" style="border:1px solid #999"></iframe>
        <script type="text/javascript">
            // The place of a mobile punch (Latitude and Longitude in the query string) on a map.
            var query = new URLSearchParams(window.location.search);
            var latitude = parseFloat(query.get('Latitude')), longitude = parseFloat(query.get('Longitude'));
            if (isNaN(latitude) || isNaN(longitude)) {
                document.getElementById('location').textContent = 'The punch has no location.';
                document.getElementById('map').style.display = 'none';
            } else {
                document.getElementById('location').textContent = latitude + ', ' + longitude;
                document.getElementById('map').src = 'https://www.openstreetmap.org/export/embed.html?bbox=' + (longitude - 0.005) + ',' + (latitude - 0.005) + ',' +
                    (longitude + 0.005) + ',' + (latitude + 0.005) + '&marker=' + latitude + ',' + longitude;
            }
        </script>
    </form>
</body>
</html>
