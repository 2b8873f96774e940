' Runs a ten-second countdown on a background thread and shows its progress through timer
' postbacks. Each second the thread writes i*75 into the shared content, from 750 down to 75, and
' then the finish message. Each tick copies content into the label. Once processComplete is set
' and the label shows the message, the tick stops the timer and re-enables the button.
Imports System.Threading

Partial Class TestUpdatePanel
    Inherits System.Web.UI.Page
    Protected Shared inProcess As Boolean = False
    Protected Shared processComplete As Boolean = False
    Protected Shared processCompleteMsg As String = "Finished Processing."
    Protected Shared content As String
    Protected Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click

        processComplete = False
        Button1.Enabled = False
        Timer1.Enabled = True

        Dim t As Thread = New Thread(New ThreadStart(AddressOf ProcessRecords))
        t.Start()

    End Sub


    Protected Sub ProcessRecords()

        inProcess = True
        Dim count As Integer = 10
        For i As Integer = count To 1 Step -1
            System.Threading.Thread.Sleep(1000)
            content = (i * 75).ToString()
        Next
        processComplete = True
        content = processCompleteMsg

    End Sub

    Protected Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        If (inProcess) Then
            lable1.Text = content
        End If
        Dim cMessageLen As Integer = processCompleteMsg.Length
        ' Checking the label text as well ensures the finish message has been displayed before
        ' polling stops.
        If (processComplete AndAlso lable1.Text.EndsWith(processCompleteMsg, StringComparison.Ordinal)) Then
            inProcess = False

            Timer1.Enabled = False
            Button1.Enabled = True
        End If
    End Sub
End Class
