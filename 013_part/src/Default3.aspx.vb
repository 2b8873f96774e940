' A button postback runs a loop that blocks its request while stepping a shared counter once a
' second, and a second button's postback copies that counter into a label to show progress.
Imports System.Threading
Imports System.Timers

Public Class Default3
    Inherits System.Web.UI.Page

    Protected WithEvents ScriptManager2 As Global.System.Web.UI.ScriptManager

    Protected WithEvents btnProcess As Global.System.Web.UI.WebControls.Button

    Protected WithEvents UpdatePanelProcess As Global.System.Web.UI.UpdatePanel

    Protected WithEvents btnDummy As Global.System.Web.UI.WebControls.Button

    Protected WithEvents lblCounterStatus As Global.System.Web.UI.WebControls.Label

    Protected WithEvents UpdatePanel2 As Global.System.Web.UI.UpdatePanel

    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Shared, so every request and user of the page sees and resets this same value.
    ''' </summary>
    Private Shared counter As Integer = 1

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Not IsPostBack Then

        End If

    End Sub

    Protected Sub btnProcess_Click(sender As Object, e As EventArgs)
        Process()
    End Sub

    Private Sub Process()

        ' Trace: nine one-second sleeps take counter from 2 to 10, so the request blocks about
        ' nine seconds and leaves counter at 10.
        counter = 1
        Do
            System.Threading.Thread.Sleep(1000)
            counter = counter + 1
        Loop While counter <= 9

    End Sub

    Protected Sub btnDummy_Click(sender As Object, e As EventArgs)

        ' Reads whatever value Process has reached so far.
        lblCounterStatus.Text = counter.ToString

    End Sub
End Class
