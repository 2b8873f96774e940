''' <summary>
''' With no logged-in user in session, sends the parent window to the main page and ends the
''' response.
''' </summary>
Class header
    Inherits System.Web.UI.UserControl

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If (Session("LoginUser") Is Nothing) Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Main.aspx'</script>")
            Response.End()
        End If

    End Sub

End Class
