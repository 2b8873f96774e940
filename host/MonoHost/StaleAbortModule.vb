''' <summary>
''' Part of the host, not of the program. Under this Mono (fastcgi-mono-server4) a thread abort can
''' be left behind on a pooled thread, and the next request that thread serves fails in the host with
''' "ThreadStateException: Unable to reset abort because no abort was requested" (HTTP 500, its
''' session lost); seen every few runs of the tests, most often on the sign-in after the employee
''' imports. Each request therefore begins by raising and resetting an abort of its own, which
''' clears whatever an earlier request left. Both sites' web.config register it.
''' </summary>
Public Class StaleAbortModule
    Implements IHttpModule

#Region " Module "

    Public Sub Init(ByVal objApplication As HttpApplication) Implements IHttpModule.Init
        AddHandler objApplication.BeginRequest, AddressOf ClearStaleAbort
    End Sub

    Private Sub ClearStaleAbort(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Thread.CurrentThread.Abort()
        Catch ex As ThreadAbortException
            Thread.ResetAbort()
        End Try
    End Sub

    Public Sub Dispose() Implements IHttpModule.Dispose
    End Sub

#End Region

End Class
