' Sends the browser to a page named in the "Page" query value. The value is decoded from a bracket
' notation, checked by IsLocalTarget, and written into a LoadPage script. A missing or rejected
' value falls back to the site's Default.aspx.
Partial Public Class Manage_LoadingLogs
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim strPage As String
        strPage = Request.QueryString("Page")
        If strPage Is Nothing Then strPage = ResolveUrl("~/Default.aspx")
        ' Undoes the bracket notation, so "Reports.aspx{id[5}x[1" becomes "Reports.aspx?id=5&x=1".
        strPage = strPage.Replace("{", "?")
        strPage = strPage.Replace("}", "&")
        strPage = strPage.Replace("[", "=")
        strPage = strPage.Replace("''", "")
        If Not IsLocalTarget(strPage) Then
            strPage = ResolveUrl("~/Default.aspx")
        End If
        Literal1.Text = "<script type=""text/javascript"">" & vbCrLf
        Literal1.Text += "function LoadPage() { " & vbCrLf
        Literal1.Text += "window.location.href = '" & System.Web.HttpUtility.JavaScriptStringEncode(strPage) & "';" & vbCrLf
        Literal1.Text += "} " & vbCrLf
        Literal1.Text += "</script>"


    End Sub

    Private Shared Function IsLocalTarget(ByVal url As String) As Boolean
        For Each c As Char In url
            If Char.IsControl(c) Then
                Return False
            End If
        Next
        Dim candidate As String = url.Trim().Replace("\"c, "/"c)
        If candidate.StartsWith("//") Then
            Return False
        End If
        Dim pathStart As Integer = candidate.IndexOfAny(New Char() {"/"c, "?"c, "#"c})
        Dim colon As Integer = candidate.IndexOf(":"c)
        If colon >= 0 AndAlso (pathStart < 0 OrElse colon < pathStart) Then
            Return False
        End If
        Return True
    End Function
End Class
