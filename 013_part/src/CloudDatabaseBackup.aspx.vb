Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Data
Imports System.IO

Public Partial Class CloudDatabaseBackup
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' The checks run in a fixed order: referrer, then the auth token, then the login user and
    ''' permission. Response.Redirect ends the response, so a failed earlier check stops the later
    ''' ones from running.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If (Not Request.FilePath.Contains("Default")) Then
            Dim strPrevUrl As String = ""
            If (Not Request.UrlReferrer Is Nothing) Then
                strPrevUrl = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If (strPrevUrl = "") Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' Both the session token and the cookie must exist, and their values must match exactly.
        If (Not Session("AuthToken") Is Nothing AndAlso (Not Request.Cookies("AuthToken") Is Nothing)) Then
            If (Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value)) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        If (Session("LoginUser") Is Nothing) Then
            ' The page runs inside a frame, so this script moves the parent window to the login
            ' page rather than just this frame.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            If Not (DirectCast(Session("LoginUser"), Admin.User).PermissionNameList.Contains("MailSettings")) Then
                Response.Redirect("~/UserPermissions.aspx")
                Exit Sub
            End If
            ' On the first load, download stays disabled until a backup succeeds. The Enabled
            ' state then carries over postbacks through view state.
            If Not IsPostBack Then
                Lbl_Error.Text = ""
                btn_Download.Enabled = False
            End If
        End If
    End Sub

    Protected Sub btn_DBBackup_Click(sender As Object, e As EventArgs) Handles btn_DBBackup.Click
        Dim err As New Common.ErrorObj()
        ' Failure is reported only through err.Message; an empty message means the backup worked.
        eTimeTrackLiteLibrary.TestCloudManagement.GetDBBackup(err)
        If err.Message = "" Then
            Lbl_Error.Text = "Database backup success"
            btn_Download.Enabled = True
        Else
            Lbl_Error.Text = err.Message
            btn_Download.Enabled = False
        End If
    End Sub

    Protected Sub btn_Download_Click(sender As Object, e As EventArgs) Handles btn_Download.Click
        If eTimeTrackLiteLibrary.DatabaseConnection.DBName <> "" Then
            Dim myfile As FileInfo
            Dim sVirPath As String = ""
            ' For example, a DBName of "Att" gives "<app base>\DB Backup\Att.bak". The download
            ' expects the backup to have been written to this location.
            sVirPath = AppDomain.CurrentDomain.BaseDirectory & "\" & "DB Backup" & "\" & eTimeTrackLiteLibrary.DatabaseConnection.DBName & ".bak"
            myfile = New FileInfo(sVirPath)
            If myfile.Exists Then
                ' Clear drops any buffered page output, and End stops rendering, so the response
                ' holds only the file bytes.
                Response.Clear()
                Response.AddHeader("Content-Disposition", "attachment; filename=" & myfile.Name)
                Response.AddHeader("Content-Length", myfile.Length.ToString())
                Response.ContentType = "application/octet-stream"
                Response.WriteFile(myfile.FullName)
                Response.End()
            Else
                Lbl_Error.Text = "This file does not exist"
            End If
        Else
            Lbl_Error.Text = "This feature not available"
        End If
    End Sub
End Class
