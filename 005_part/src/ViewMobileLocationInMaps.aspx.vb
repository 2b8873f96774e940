Imports System

''' <summary>
''' The code-behind adds nothing beyond the shared access checks run on each load.
''' </summary>
Public Class Manage_ViewMobileLocationInMaps
    Inherits System.Web.UI.Page

    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' The checks run in the same order as the other pages: referrer, then token match, then
    ''' logged-in user. The first two send the request to LogOut.aspx; the third points the parent
    ''' window at Default.aspx.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Not Request.FilePath.Contains("Default") Then
            Dim UrlRefPageName As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                UrlRefPageName = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If UrlRefPageName = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        End If
    End Sub

End Class
