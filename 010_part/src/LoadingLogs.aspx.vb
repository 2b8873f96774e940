' Decodes a target address from the "Page" query value and replaces it with the site root unless
' it is a same-host http(s) URL or a relative path, then emits a LoadPage script that navigates
' the browser there.
Partial Class Manage_LoadingLogs
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Page As String = Request.QueryString("Page")
        If Page Is Nothing Then Page = ResolveUrl("~/")
        ' Brackets stand in for query punctuation, so "a.aspx{x[1}y[2" decodes to
        ' "a.aspx?x=1&y=2".
        Page = Page.Replace("{", "?")
        Page = Page.Replace("}", "&")
        Page = Page.Replace("[", "=")
        Page = Page.Replace("''", "")
        If Not IsLocalOrSameHostUrl(Page) Then
            Page = ResolveUrl("~/")
        End If

        Literal1.Text = "<script type=""text/javascript"">" & vbCrLf
        Literal1.Text = Literal1.Text & "function LoadPage() { " & vbCrLf
        ' JavaScriptStringEncode keeps quotes in the address from ending the script string
        ' literal.
        Literal1.Text = Literal1.Text & "window.location.href = '" & System.Web.HttpUtility.JavaScriptStringEncode(Page) & "';" & vbCrLf
        Literal1.Text = Literal1.Text & "} " & vbCrLf
        Literal1.Text = Literal1.Text & "</script>"

    End Sub

    Private Function IsLocalOrSameHostUrl(ByVal url As String) As Boolean
        Dim absolute As Uri = Nothing
        If Uri.TryCreate(url, UriKind.Absolute, absolute) Then
            Return (absolute.Scheme = Uri.UriSchemeHttp OrElse absolute.Scheme = Uri.UriSchemeHttps) _
                AndAlso String.Equals(absolute.Host, Request.Url.Host, StringComparison.OrdinalIgnoreCase)
        End If
        For Each c As Char In url
            If Char.IsControl(c) Then Return False
        Next
        Dim trimmed As String = url.Trim()
        ' A path that starts with two slashes in any mix is protocol-relative and would leave this
        ' host.
        If trimmed.StartsWith("//") OrElse trimmed.StartsWith("\\") OrElse trimmed.StartsWith("/\") OrElse trimmed.StartsWith("\/") Then
            Return False
        End If
        Dim pathEnd As Integer = trimmed.IndexOfAny(New Char() {"/"c, "\"c, "?"c, "#"c})
        Dim colon As Integer = trimmed.IndexOf(":"c)
        ' A colon before any slash, question mark or hash marks a scheme such as javascript:, so
        ' it is rejected, while colons later in the path or query are allowed.
        If colon >= 0 AndAlso (pathEnd < 0 OrElse colon < pathEnd) Then
            Return False
        End If
        Return True
    End Function

End Class
