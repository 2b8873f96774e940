<%@ WebService Language="C#" Class="WebAPIService, 016_part" %>
