Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Utilities
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports eTimeTrackLiteLibrary

Partial Public Class LogOut
    Inherits System.Web.UI.Page

#Region " Page Load "

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


        ' These headers stop browsers and proxies from caching the page, so going back to it asks
        ' the server again instead of showing stored content.
        Response.AddHeader("Pragma", "no-cache")
        Response.CacheControl = "no-cache"
        Response.Cache.SetAllowResponseInBrowserHistory(False)
        Response.Cache.SetCacheability(HttpCacheability.NoCache)
        Response.Cache.SetNoStore()
        Response.Expires = -1

        'log the user out of the application 
        Session.Abandon()
        ' Abandon takes effect only at the end of the request, so Clear and RemoveAll also empty
        ' the values for the rest of this request.
        Session.Clear()
        Session.RemoveAll()

        ClientScript.RegisterClientScriptBlock(Me.GetType(), "signout", "DisableHistory()", True)
        ' A cookie is removed by sending it back empty with an expiry twenty months in the past.
        ' Only cookies the request actually carried are overwritten.
        If Request.Cookies("ASP.NET_SessionId") IsNot Nothing Then
            Response.Cookies("ASP.NET_SessionId").Value = String.Empty
            Response.Cookies("ASP.NET_SessionId").Expires = DateTime.Now.AddMonths(-20)
        End If

        'Remove AuthToken.
        If Request.Cookies("AuthToken") IsNot Nothing Then
            Response.Cookies("AuthToken").Value = String.Empty
            Response.Cookies("AuthToken").Expires = DateTime.Now.AddMonths(-20)
        End If

    End Sub

#End Region

End Class
