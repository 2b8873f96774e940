' Ends the signed-in state. Headers tell the browser and caches not to keep or store the page, and
' the session is abandoned and emptied. A DisableHistory script call is registered, and the
' session-id and AuthToken cookies are overwritten with empty values and a past expiry so the
' browser discards them.
Public Partial Class LogOut
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

#Region "Secuity Handling"
        Response.AddHeader("Pragma", "no-cache")
        Response.CacheControl = "no-cache"
        Response.Cache.SetAllowResponseInBrowserHistory(False)
        Response.Cache.SetCacheability(System.Web.HttpCacheability.NoCache)
        Response.Cache.SetNoStore()
        Response.Expires = -1
        Session.Abandon()
        Session.Clear()
        Session.RemoveAll()
        ClientScript.RegisterClientScriptBlock(Me.GetType(), "signout", "DisableHistory()", True)

        If Not Request.Cookies("ASP.NET_SessionId") Is Nothing Then
            Response.Cookies("ASP.NET_SessionId").Value = String.Empty
            Response.Cookies("ASP.NET_SessionId").Expires = DateTime.Now.AddMonths(-20)
        End If

        If Not Request.Cookies("AuthToken") Is Nothing Then
            Response.Cookies("AuthToken").Value = String.Empty
            Response.Cookies("AuthToken").Expires = DateTime.Now.AddMonths(-20)
        End If
#End Region

    End Sub

End Class
