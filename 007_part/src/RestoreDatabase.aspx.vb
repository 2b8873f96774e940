Imports System.Web.UI

Partial Class Utilities_RestoreDatabase
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Applies the same referrer, session-token and login checks as the other utility pages, then
    ''' requires a backup permission before the page may be used.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Not Request.FilePath.Contains("Default") Then
            Dim FromUrl As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                FromUrl = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If

            If (FromUrl = "") Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        '-------------------------------Code for Cookies-------------------------------
        If Not (Session("AuthToken") Is Nothing) Then
            If Not (Request.Cookies("AuthToken") Is Nothing) Then
                If Not (Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value)) Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            Else
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        '-------------------------------End Code for Cookies-------------------------------

        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Return
        End If
        ' The session user object carries the permission names granted to the login.
        Dim LoginUser As eTimeTrackLiteLibrary.Data.Admin.User = CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User)
        ' Users lacking the "BackUpDatabase" permission name are redirected to
        ' UserPermissions.aspx; the match is exact and case-sensitive if the list is a list of
        ' strings.
        If Not LoginUser.PermissionNameList.Contains("BackUpDatabase") Then
            Response.Redirect("~/UserPermissions.aspx")
        End If
    End Sub

End Class
