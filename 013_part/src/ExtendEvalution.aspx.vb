Partial Public Class ExtendEvalution
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load


    End Sub

    Protected Sub btn_Extend_ServerClick(sender As Object, e As EventArgs) Handles btn_Extend.ServerClick
        Dim Daysto As String = txt_VerificationCode.Text
        ' The text box content goes to ExtendExpiryDate as the code; only a True result reports
        ' success, and any other outcome shows "Invalid Code".
        Dim Result As Boolean = eTimeTrackLiteLibrary.Manage.MasterSettingsManagement.ExtendExpiryDate(Daysto)
        If Result = True Then
            lbl_Message.Text = "Evaluation period extended successfully."
        Else
            lbl_Message.Text = "Invalid Code"
        End If
    End Sub
End Class
