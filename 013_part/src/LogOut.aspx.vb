Imports System.Web

Partial Public Class LogOut
    Inherits System.Web.UI.Page

    Protected Sub Page_PreLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreLoad
        ' These headers stop browsers and proxies from caching or storing the page, so the Back
        ' button cannot redisplay it after sign-out.
        Response.AddHeader("Pragma", "no-cache")
        Response.CacheControl = "no-cache"
        Response.Cache.SetAllowResponseInBrowserHistory(False)
        Response.Cache.SetCacheability(HttpCacheability.NoCache)
        Response.Cache.SetNoStore()
        Response.Expires = -1
        ' Ends the server session and drops all of its values.
        Session.Abandon()
        Session.Clear()
        Session.RemoveAll()

        ClientScript.RegisterClientScriptBlock(Me.GetType(), "signout", "DisableHistory()", True)
        If (Not Request.Cookies("ASP.NET_SessionId") Is Nothing) Then
            Response.Cookies("ASP.NET_SessionId").Value = String.Empty
            ' Setting the expiry twenty months in the past makes the browser delete the emptied
            ' cookie; the auth token cookie below is handled the same way.
            Response.Cookies("ASP.NET_SessionId").Expires = DateTime.Now.AddMonths(-20)
        End If

        If (Not Request.Cookies("AuthToken") Is Nothing) Then
            Response.Cookies("AuthToken").Value = String.Empty
            Response.Cookies("AuthToken").Expires = DateTime.Now.AddMonths(-20)
        End If
    End Sub
End Class
