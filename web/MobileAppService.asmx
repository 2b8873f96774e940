<%@ WebService Language="C#" Class="MobileAppService, 016_part" %>
