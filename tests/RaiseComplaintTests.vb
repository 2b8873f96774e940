''' <summary>
''' The support complaint (013 RaiseComplaintWithessl). The support site is an outside host reached
''' over HTTPS: the site's proxy setting sends it to the tests' listener, which can't play it (no
''' certificate the site trusts), so the page's network check fails as it does without a network.
''' </summary>
Public Class RaiseComplaintTests

    <Fact>
    Public Sub Submit_ChecksTheSupportSiteFirst_AndWithoutItSaysTheNetworkFailed()
        Using objProxy As Listener = Listener.Http(nPort:=CInt(Environment.GetEnvironmentVariable("SITE_PROXY_PORT")))
            Dim objClient As New SiteClient
            AdminMain(objClient)
            Assert.Contains("RaiseComplaintWithessl.aspx", objClient.Html)
            objClient.Get("/RaiseComplaintWithessl.aspx")
            objClient.PostBack("", "txt_CustomerName", "Acme", "btn_Submit", "Submit")

            Assert.Equal("Network error.Try after sometime.", objClient.Text("lblError"))
            Assert.Equal("CONNECT support.example:443", objProxy.WaitFor().First().TrimEnd())
        End Using
    End Sub

End Class
