' Shows one device-log photo named by the query string. On a first load it applies the same
' referrer and session/cookie token checks as the log list page. It then validates the table name
' and id, fetches the photo bytes through the library, and embeds them in the image as a base64
' data URL. Any exception leaves the image unset.
Imports System.IO
Imports System.Web
Imports System.Text.RegularExpressions

Partial Class Manage_ViewAttendancePhoto
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            If Not Request.FilePath.Contains("Default") Then
                Dim ReferringPage As String = ""
                If Not Request.UrlReferrer Is Nothing Then
                    ReferringPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
                End If
                If (ReferringPage = "") Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            End If
            If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
                If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            Else
                Response.Redirect("~/LogOut.aspx") 'optional
            End If
            If Session("LoginUser") Is Nothing Then
                Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Else
                Try
                    Dim Result As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                    Dim memStream As New MemoryStream
                    Dim Photo() As Byte = Nothing
                    Dim strTableName = Request.QueryString("TableName").ToString()
                    Dim strId = Request.QueryString("Id").ToString()
                    ' The table name must match DeviceLogs_, one or two digits, an underscore and
                    ' four digits, in any case, and Id must be all digits; for example
                    ' DeviceLogs_3_2024 with Id 15 passes, while anything else ends the page with
                    ' no image.
                    If Not Regex.IsMatch(strTableName, "^DeviceLogs_\d{1,2}_\d{4}$", RegexOptions.IgnoreCase) OrElse Not Regex.IsMatch(strId, "^\d+$") Then
                        Exit Sub
                    End If
                    Dim strOutValue1 As String = "0"
                    Dim strOutValue2 As String = "0"
                    ' If Photo stays Nothing, Convert.ToBase64String throws and the catch leaves
                    ' the image unset.
                    eTimeTrackLiteLibrary.Manage.DeviceManagement.GetDeviceLogPhotoById(Photo, strTableName, strId, Result, strOutValue1, strOutValue2)
                    ' The data URL carries only the generic "image" type, so the browser has to
                    ' detect the actual format.
                    Me.img_Photo.ImageUrl = "data:image;base64," & Convert.ToBase64String(Photo)


                Catch ex As Exception

                End Try

            End If
        End If

    End Sub
End Class
