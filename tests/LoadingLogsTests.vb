Imports System.Text.RegularExpressions

''' <summary>
''' The "Loading..." page the log lists redirect through (Manage/LoadingLogs.aspx, 009's copy): it
''' sends the browser on to the page its query names, with {, } and [ standing for ?, &amp; and =,
''' and only to a page of the site.
''' </summary>
Public Class LoadingLogsTests

    <Fact>
    Public Sub LoadingPage_SendsTheBrowserOnToTheEncodedPage_OfTheSiteOnly()
        Dim objClient As New SiteClient
        objClient.Get("/Manage/LoadingLogs.aspx?Page=DeviceLogList.aspx{Month[3}Year[2024")
        Assert.Contains("<body onload=""LoadPage();"">", objClient.Html)
        Assert.Equal("DeviceLogList.aspx?Month=3&Year=2024", Target(objClient))

        objClient.Get("/Manage/LoadingLogs.aspx?Page=https://example.com/x.aspx")
        Assert.Equal("/Default.aspx", Target(objClient))
    End Sub

    Private Function Target(ByVal objClient As SiteClient) As String
        Return Regex.Match(objClient.Html, "window\.location\.href = '([^']*)';").Groups(1).Value
    End Function

End Class
