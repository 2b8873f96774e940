Imports System.Data.SqlClient
Imports System.IO


Public Class Manage_ViewMobileCapturedPhoto
    Inherits System.Web.UI.Page

    Protected WithEvents img_Photo As Global.System.Web.UI.WebControls.Image
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack() Then

            ' Outside pages whose path contains "Default", a request with no referrer is sent to
            ' LogOut.aspx.
            If Request.FilePath.Contains("Default") = False Then

                Dim tPage = ""

                If (Not Request.UrlReferrer Is Nothing) Then
                    tPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
                End If

                If (tPage = "") Then
                    Response.Redirect("~/LogOut.aspx")
                End If

            End If

            ' The AuthToken in the session must exist and equal the AuthToken cookie; a mismatch
            ' or a missing value logs the user out.
            If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
                If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            Else
                Response.Redirect("~/LogOut.aspx")
            End If


            ' Without a logged-in user, a script sends the parent window to Default.aspx, because
            ' the page is shown inside a frame.
            If (Session("LoginUser") Is Nothing) Then
                Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Else

                Try
                    Dim objErrorObj As New eTimeTrackLiteLibrary.Data.Common.ErrorObj

                    ' Each request reuses one fixed file, Photos/MobilePic.jpg, and removes any
                    ' previous copy before writing the new one.
                    Dim stFileName As String = AppDomain.CurrentDomain.BaseDirectory & "/Photos/MobilePic.jpg"

                    If (System.IO.File.Exists(stFileName)) Then
                        System.IO.File.Delete(stFileName)
                    End If

                    Try
                        Dim objMemoryStream As New MemoryStream

                        Dim objMobilePhoto As Byte() = Nothing
                        ' The photo bytes are looked up by the TableName and DeviceLogId query
                        ' values and returned in objMobilePhoto by reference.
                        eTimeTrackLiteLibrary.Manage.DeviceManagement.GetDeviceLogPhotoById(objMobilePhoto, Request.QueryString("TableName").ToString, Request.QueryString("DeviceLogId").ToString, objErrorObj, "0", "0")

                        ' The bytes are decoded with System.Drawing and saved again as JPEG, so
                        ' the image control can point to the file path.
                        objMemoryStream = New MemoryStream(objMobilePhoto)
                        Dim objImage As System.Drawing.Image = System.Drawing.Image.FromStream(objMemoryStream)
                        objImage.Save(stFileName, System.Drawing.Imaging.ImageFormat.Jpeg)
                        objImage.Dispose()
                        objMemoryStream.Close()

                        img_Photo.ImageUrl = "~/Photos/MobilePic.jpg"

                    Catch ex As Exception
                    End Try
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub
End Class
