Imports System.IO
Imports System.Threading

''' <summary>Global.asax (008): the application's start and its background loop.</summary>
Public Class BackgroundLoopTests

    ''' <summary>
    ''' test.sh turns the application's log on (WriteLogs.txt in the site folder), so Logs.txt shows
    ''' the start and each pass of the loop.
    ''' </summary>
    <Fact>
    Public Sub ApplicationStart_StartsTheLoop_AndTheSiteKeepsServing()
        Dim strLogFile As String = Path.Combine(WebFolder, "Logs.txt")
        Dim objClient As New SiteClient
        objClient.Get("/Default.aspx")
        Dim intPassesBefore As Integer = CountPasses(strLogFile)
        Thread.Sleep(3000)

        objClient.Get("/Default.aspx")
        Assert.NotNull(objClient.InputValue("txtKey"))
        Dim arrLines As String() = File.ReadAllLines(strLogFile)
        Assert.Contains(arrLines, Function(strLine) strLine.EndsWith(": Application_Start"))
        Assert.True(CountPasses(strLogFile) > intPassesBefore, "the loop made no pass in 3 seconds")
    End Sub

    Private Shared Function CountPasses(ByVal strLogFile As String) As Integer
        Return File.ReadAllLines(strLogFile).Count(Function(strLine) strLine.EndsWith(": ParalellDBServiceCallback1"))
    End Function

End Class
