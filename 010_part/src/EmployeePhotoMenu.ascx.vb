Imports System
Imports System.Math
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Drawing.Imaging
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Manage
Imports System.Net.Mail
Imports eTimeTrackLiteLibrary.Manage.EmployeeManagement
Imports System.Data.SqlClient

Partial Class Manage_EmployeePhotoMenu
    Inherits System.Web.UI.UserControl

    ''' <summary>
    ''' Runs on every load, postbacks included. Each failed check below calls Response.Redirect,
    ''' which ends the request before the code that follows it can run.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Only paths containing "Default" skip the referrer check. For any other page, a request
        ' without a referrer leaves the file name empty and is sent to logout.
        If Not (Request.FilePath.Contains("Default")) Then
            Dim PreviousPageFileName As String = ""
            Dim PreviousPageURL As Uri = Request.UrlReferrer
            If Not (PreviousPageURL Is Nothing) Then
                ' Keeps the last path segment only, e.g. "/app/Manage/List.aspx" gives
                ' "List.aspx".
                PreviousPageFileName = PreviousPageURL.Segments(PreviousPageURL.Segments.Length - 1)
            End If
            If (PreviousPageFileName = "") Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If
        ' Both the session value and the AuthToken cookie must exist and match exactly. Either one
        ' missing also logs out.
        If (Not (Session("AuthToken") Is Nothing)) AndAlso (Not (Request.Cookies("AuthToken") Is Nothing)) Then
            If (Not (Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value))) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If
        If (Session("LoginUser") Is Nothing) Then
            ' The script sends the parent window to the login page, so this also works when the
            ' control is shown inside a frame.
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        Else
            If Not (IsPostBack) Then

            End If

        End If
    End Sub

End Class
