Public Partial Class TESTCloud
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' The page is turned away unless its own path contains "Default", it has a referrer, and the
    ''' session's AuthToken matches the AuthToken cookie. After that, a logged-in user gets a new
    ''' arithmetic captcha on first load.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Not Request.FilePath.Contains("Default") Then
            Dim refer2 = ""
            If Request.UrlReferrer IsNot Nothing Then
                ' The last path segment of the referrer is used. For example, "/app/Main.aspx"
                ' gives "Main.aspx". A root referrer gives "/", which is not empty, so only a
                ' missing referrer redirects.
                refer2 = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If

            If refer2 = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The token must exist in both places and match exactly. Response.Redirect ends the
        ' response, so nothing below runs after a redirect.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If Session("LoginUser") Is Nothing Then
            ' The script changes the parent window's location, so a page loaded inside a frame
            ' sends the whole window to the login page.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub
        ElseIf Not IsPostBack Then
            lbl_Captcha.Text = GenerateRandomCode()
        End If

    End Sub

    Private Function GenerateRandomCode() As String

        Dim s As String = ""
        Dim objRandom As New Random()
        ' Next(1, 99) returns 1 to 98, so the sum ranges from 2 to 196. For example, 12 and 40
        ' show "12 + 40 = " and store 52 in the session for the later answer check.
        Dim iFirstNumber As Integer = objRandom.Next(1, 99)
        Dim iSecondNumber As Integer = objRandom.Next(1, 99)
        Dim CaptchaResult As Integer = (iFirstNumber + iSecondNumber)
        s = iFirstNumber.ToString & " + " & iSecondNumber.ToString & " = "

        Session("CaptchaResult") = CaptchaResult
        Return s
    End Function

    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click

    End Sub
End Class
