' Registers a client startup call to run() on the button postback, then writes 0 through 1000 into
' a hidden field, leaving it holding 1000.
Partial Class Default2
    Inherits System.Web.UI.Page
    Public Shared myServerSideINT As Integer = 0
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Protected Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Page.ClientScript.RegisterStartupScript(Me.GetType(), "", "run();", True)
        Dim i As Integer
        For i = 0 To 1000
            HiddenField1.Value = i
        Next
    End Sub
End Class
