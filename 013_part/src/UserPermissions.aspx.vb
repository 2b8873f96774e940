Imports System.Web
Imports System.Web.UI
Imports eTimeTrackLiteLibrary.Manage

Partial Public Class UserPermissions
    Inherits System.Web.UI.Page

    Protected Sub Page_PreLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreLoad
        ' Pages whose path contains Default skip the referrer check. Any other page reached
        ' without a referrer is sent to LogOut.
        If Not Request.FilePath.Contains("Default") Then
            Dim PreviousPageName As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                PreviousPageName = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If PreviousPageName = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The session token must match the AuthToken cookie. If either is missing, or the two
        ' differ, the user is logged out.
        If Not (Session("AuthToken") Is Nothing) AndAlso Not (Request.Cookies("AuthToken") Is Nothing) Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            ' The script navigates the parent window, so a page shown inside a frame sends the
            ' whole window to the start page when no user is logged in.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        End If
    End Sub

End Class
