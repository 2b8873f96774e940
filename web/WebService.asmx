<%@ WebService Language="C#" Class="WebService, 016_part" %>
