Imports System.IO
Imports eTimeTrackLiteLibrary

Partial Class Manage_ViewAttendancePhoto
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The referrer, token and login checks, and the photo load, run only on the first request,
        ' not on postbacks.
        If Page.IsPostBack = False Then

            If (Not Request.FilePath.Contains("Default")) Then
                Dim strPreviousPage As String = ""
                If (Not Request.UrlReferrer Is Nothing) Then
                    strPreviousPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
                End If

                If (strPreviousPage = "") Then
                    Response.Redirect("~/LogOut.aspx")
                End If

            End If

            'check for auth token
            If (Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing) Then
                If (Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value)) Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            Else
                Response.Redirect("~/LogOut.aspx")
            End If

            If (Session("LoginUser") Is Nothing) Then
                Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Else
                Try

                    Dim objError = New Data.Common.ErrorObj()
                    Dim ms = New MemoryStream()
                    Dim Photobyte As Byte() = Nothing
                    ' TableName and Id come straight from the query string. If either key is
                    ' missing, ToString throws, and the Catch below traces the error.
                    Manage.DeviceManagement.GetDeviceLogPhotoById(Photobyte, Request.QueryString("TableName").ToString(), Request.QueryString("Id").ToString(), objError, "0", "0")
                    ' The bytes are embedded as a base64 data URI. If Photobyte stays Nothing,
                    ' Convert.ToBase64String throws ArgumentNullException and the image is left
                    ' without a URL.
                    img_Photo.ImageUrl = "data:image;base64," & Convert.ToBase64String(Photobyte)

                Catch ex As Exception
                    ' Any failure is only written to the trace, so the page still renders, just
                    ' without a photo.
                    System.Diagnostics.Trace.TraceError(ex.ToString())
                End Try

            End If

        End If

    End Sub
End Class
