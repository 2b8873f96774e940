Imports System.Text.RegularExpressions
Imports System.Threading.Tasks

''' <summary>The test and leftover pages of the administrator site's root (013): they do what their code says.</summary>
Public Class TestPagesTests

    <Fact>
    Public Sub Default2_Run_QueuesTheScriptAndSetsTheHiddenField()
        Dim objClient As New SiteClient
        objClient.Get("/Default2.aspx")
        objClient.PostBack("", "Button2", "Run")
        Assert.Contains("run();", objClient.Html)
        Assert.Equal("1000", objClient.InputValue("HiddenField1"))
    End Sub

    ''' <summary>Process counts for about nine seconds; Show, meanwhile another request, shows how far it is.</summary>
    <Fact>
    Public Sub Default3_ShowDuringProcess_ShowsTheCounterAsItRuns()
        Dim objProcess As New SiteClient
        objProcess.Get("/Default3.aspx")
        Dim tskProcess As Task(Of String) = Task.Run(Function() objProcess.PostBack("", "btnProcess", "Process"))
        Threading.Thread.Sleep(3500)

        Dim objShow As New SiteClient
        objShow.Get("/Default3.aspx")
        objShow.PostBack("", "btnDummy", "Show")
        Assert.InRange(CInt(objShow.Text("lblCounterStatus")), 2, 6)

        tskProcess.Wait()
        objShow.PostBack("", "btnDummy", "Show")
        Assert.Equal("10", objShow.Text("lblCounterStatus"))
    End Sub

    <Fact>
    Public Sub TestUpdatePanel_TimerShowsTheThreadsProgress_UntilItIsFinished()
        Dim objClient As New SiteClient
        objClient.Get("/TestUpdatePanel.aspx")
        objClient.PostBack("", "Button1", "Start")
        Assert.Contains("disabled", Regex.Match(objClient.Html, "<input[^>]*name=""Button1""[^>]*>").Value)

        Threading.Thread.Sleep(2500)
        objClient.PostBack("Timer1")
        Assert.Contains(CInt(objClient.Text("lable1")), {750, 675, 600, 525})

        Threading.Thread.Sleep(9000)
        objClient.PostBack("Timer1")
        Assert.Equal("Finished Processing.", objClient.Text("lable1"))
        Assert.DoesNotContain("disabled", Regex.Match(objClient.Html, "<input[^>]*name=""Button1""[^>]*>").Value)
    End Sub

    <Fact>
    Public Sub TestCloud_AsksASum_AndPunchMonitorIsServed()
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/TESTCloud.aspx")
        Assert.Matches("^\d{1,2} \+ \d{1,2} =$", objClient.Text("lbl_Captcha"))

        objClient.Get("/PunchMonitor.aspx")
        Assert.Contains("<form", objClient.Html)
        Assert.Contains("<h3>Punch Monitor</h3>", objClient.Html)
    End Sub

    ''' <summary>The page asks Google to geocode its fixed place; the site's proxy setting sends that to the tests' listener.</summary>
    <Fact>
    Public Sub TestGoogleApi_AsksGoogleForTheAddressOfItsPlace()
        Using objProxy As Listener = Listener.Http(nPort:=CInt(Environment.GetEnvironmentVariable("SITE_PROXY_PORT")))
            Dim objClient As New SiteClient
            objClient.Get("/testgoogleapi.aspx")
            Assert.Equal("CONNECT maps.googleapis.com:443", objProxy.WaitFor().First().TrimEnd())
        End Using
    End Sub

End Class
