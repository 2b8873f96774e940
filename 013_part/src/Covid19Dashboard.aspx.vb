Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Utilities
Imports eTimeTrackLiteLibrary.Data.Common

Public Partial Class Covid19Dashboard
    Inherits System.Web.UI.Page
    Private objError As New ErrorObj

    ''' <summary>
    ''' Access checks run in order: referrer, then auth token, then logged-in user.
    ''' Response.Redirect with one argument ends the request, so a failed check stops everything
    ''' after it. Only the first request fills the date lists with today and loads the counts.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Requests whose path contains "Default" skip the referrer check. Any other path needs a
        ' referrer, or it is sent to logout.
        If Not Request.FilePath.Contains("Default") Then
            Dim RequestFromURL As String = ""
            If Not Request.UrlReferrer Is Nothing Then
                ' Keeps only the last path segment of the referring URL. The string stays empty
                ' when no referrer was sent.
                RequestFromURL = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If RequestFromURL = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' The session token and the cookie token must both exist and match exactly. If either is
        ' missing or they differ, the user is logged out.
        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If Session("LoginUser") Is Nothing Then
            ' A script is written instead of a server redirect so that the parent window, not the
            ' frame holding this page, goes back to the login page. Exit Sub skips loading any
            ' data.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub
        End If

        If Not Page.IsPostBack Then
            lblError.Text = ""
            LoadDateInToDateDrp()
            ' On postbacks these are not reset, so the user's chosen date is kept.
            Drp_DateDD.SelectedValue = Now.Date.Day
            Drp_DateMM.SelectedValue = Now.Date.Month
            Drp_DateYYYY.SelectedValue = Now.Date.Year
            LoadCounts()
        End If

    End Sub

    Private Sub LoadDateInToDateDrp()
        CommonFunctions.LoadCalender(Drp_DateYYYY, Drp_DateMM, Drp_DateDD)

    End Sub

    Private Sub LoadCounts()
        ' Built from the items' display text in year-month-day order with hyphens. Hidden_Date
        ' gets the zero-padded yyyy-MM-dd form, while the count queries receive the string as
        ' built.
        Dim strTodaysDate As String = Drp_DateYYYY.SelectedItem.Text + "-" + Drp_DateMM.SelectedItem.Text + "-" + Drp_DateDD.SelectedItem.Text
        Hidden_Date.Value = Convert.ToDateTime(strTodaysDate).ToString("yyyy-MM-dd")
        Hidden_Temp.Value = txt_NormalTemp.Text
        ' The normal and high counts share the threshold text from the box. The without-mask count
        ' depends only on the date.
        anchor_NormalTempCount.InnerText = Manage.DeviceManagement.GetDeviceLogsNormalTempCount(strTodaysDate, txt_NormalTemp.Text)
        anchor_HighTempCount.InnerText = Manage.DeviceManagement.GetDeviceLogsHighTempCount(strTodaysDate, txt_NormalTemp.Text)
        anchor_WithoutMaskCount.InnerText = Manage.DeviceManagement.GetDeviceLogsWithoutMaskCount(strTodaysDate)
    End Sub

    Protected Sub btn_Refresh_Click(sender As Object, e As EventArgs) Handles btn_Refresh.Click
        lblError.Text = ""
        Try
            Dim temp As Double
            ' The converted value is discarded. The conversion only serves to throw on text that
            ' is not a number, such as empty input or letters. On failure the box resets to 38 and
            ' the previous counts stay shown.
            temp = Convert.ToDouble(txt_NormalTemp.Text)
        Catch ex As Exception
            lblError.Text = "Please enter valid temperature value as input."
            txt_NormalTemp.Text = "38"
            Exit Sub
        End Try
        LoadCounts()
    End Sub

End Class
