Imports System
Imports System.Math
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Drawing
Imports System.IO
Imports System.Drawing.Imaging
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Manage
Imports System.Net.Mail
Imports eTimeTrackLiteLibrary.Manage.EmployeeManagement
Imports System.Data.SqlClient

Partial Class Manage_UpdateEmployeeBioPhoto
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Holds the photo bytes for this request only. As a page field it is not kept across
    ''' postbacks, so LoadEmployeeBioDetails or btnSave_Click rebuild it.
    ''' </summary>
    Public pic() As Byte
    ''' <summary>
    ''' Only the first request runs the checks and loads the data. Postbacks skip all of it and rely
    ''' on the hidden EmployeeId value set here.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not (IsPostBack) Then
            If Not (Request.FilePath.Contains("Default")) Then
                Dim PreviousPageFileName As String = ""
                Dim PreviousPageURL As Uri = Request.UrlReferrer
                If Not (PreviousPageURL Is Nothing) Then
                    PreviousPageFileName = PreviousPageURL.Segments(PreviousPageURL.Segments.Length - 1)
                End If
                If (PreviousPageFileName = "") Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            End If
            If (Not (Session("AuthToken") Is Nothing)) AndAlso (Not (Request.Cookies("AuthToken") Is Nothing)) Then
                If (Not (Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value))) Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            Else
                Response.Redirect("~/LogOut.aspx")
            End If
            If (Session("LoginUser") Is Nothing) Then
                Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Else
                btnClearLogo.Visible = False
                ' 0 stands for "no employee", so LoadEmployeeBioDetails does nothing unless the
                ' query string supplies an id.
                EmployeeId.Value = 0
                Try
                    ' If EmployeeCode or EmployeeName is missing, ToString on Nothing throws. The
                    ' exception also skips the EmployeeId assignment, so it stays 0.
                    lbl_EmployeeName.Text = Server.HtmlEncode(Request.QueryString("EmployeeCode").ToString() + ":" + Request.QueryString("EmployeeName").ToString())
                    EmployeeId.Value = (Request.QueryString("EmployeeId")).ToString()
                Catch ex As Exception
                End Try
                LoadEmployeeBioDetails(EmployeeId.Value)
            End If
        End If
    End Sub
    ''' <summary>
    ''' GetEmployeeBioPhotoById fills BioPhoto by reference. A null or empty result leaves the image
    ''' and the clear button as they were, and the button is hidden on first load.
    ''' </summary>
    Private Sub LoadEmployeeBioDetails(ByVal EmployeeId As String)
        If EmployeeId <> 0 Then
            Dim BioPhoto() As Byte
            Dim BioObj As ErrorObj = New ErrorObj()
            BioPhoto = Nothing
            GetEmployeeBioPhotoById(EmployeeId, BioPhoto, BioObj)
            If Not BioPhoto Is Nothing Then
                pic = BioPhoto
                If pic.Length = 0 Then
                    Return
                End If
                ' The bytes go inline as a base64 data URI, so no separate image request is
                ' needed; e.g. 3 bytes become 4 base64 characters.
                EmployeeBioPhoto.ImageUrl = "data:image/jpg;base64," + Convert.ToBase64String(pic)
                btnClearLogo.Visible = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' The upload is re-encoded as JPEG, compressed if large, previewed, and stored as base64 text.
    ''' It is then reloaded from the database, so the preview shows the saved value.
    ''' </summary>
    Protected Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Dim ErrObj As eTimeTrackLiteLibrary.Data.Common.ErrorObj = New eTimeTrackLiteLibrary.Data.Common.ErrorObj()
        pic = Nothing
        If (fileUploadImg.HasFile) Then

            Try
                ' Decoding first makes a non-image upload throw into the catch below.
                Dim img As Drawing.Image = Drawing.Image.FromStream(fileUploadImg.PostedFile.InputStream)
                Dim dblImageHeight As Integer = img.Height
                Dim dblImageWidth As Integer = img.Width
                img.Dispose()
                ' Size in KB from the raw upload length. For example, 51200 bytes / 1024 = 50.00
                ' KB, which reaches the compression threshold, and 1024000 bytes gives 1000 KB and
                ' is refused.
                Dim fileSize As Decimal = Math.Round(fileUploadImg.PostedFile.ContentLength / 1024D, 2) 'fileSize KB
                If (fileSize >= (1000)) Then 'Greate than 1 MB
                    lblError.Text = "File size must be less than 1000KB(1MB)."
                    Return
                Else
                    pic = fileUploadImg.FileBytes
                    Dim fileStream As MemoryStream = New MemoryStream(pic, 0, pic.Length)
                    fileStream.Write(pic, 0, pic.Length)
                    ' Converts any decodable format to JPEG. A fresh MemoryStream replaces
                    ' fileStream inside the Using, so the JPEG output lands in a new stream.
                    Using _imagesrc As Drawing.Image = Drawing.Image.FromStream(fileStream)
                        fileStream = New MemoryStream
                        _imagesrc.Save(fileStream, System.Drawing.Imaging.ImageFormat.Jpeg)
                    End Using
                    ' The array is sized to the JPEG stream's exact length and filled after
                    ' rewinding to position 0.
                    pic = New Byte((fileStream.Length - 1)) {}
                    fileStream.Position = 0
                    fileStream.Read(pic, 0, fileStream.Length)
                    ' The threshold uses the original upload size, not the size of the re-encoded
                    ' JPEG.
                    If (fileSize >= (50)) Then ' Greate erthan 50 KB then compress image
                        pic = Compress(pic)
                    End If
                    EmployeeBioPhoto.ImageUrl = "data:image/jpg;base64," + Convert.ToBase64String(pic)

                End If
            Catch ex As Exception
                lblError.Text = "Error occured while uploading employee bio photo"
                Return
            End Try

            Dim imgData As String = ""
            ' The database call receives base64 text rather than raw bytes.
            imgData = Convert.ToBase64String(pic, 0, pic.Length)
            'Save this byte array to the database
            EmployeeManagement.UpdateEmployeeBioPhoto(EmployeeId.Value, imgData, ErrObj)
            ' An empty ErrObj.Message means the update succeeded.
            If ErrObj.Message <> "" Then
                lblError.Text = ErrObj.Message
            Else
                lblError.Text = "Employee bio photo updated Successfully. "
                LoadEmployeeBioDetails(EmployeeId.Value)
            End If
        Else
            lblError.Text = "BioPhoto is mandatory to update."
        End If
    End Sub
    ''' <summary>
    ''' Only clears the preview on the page. Nothing here touches the stored photo.
    ''' </summary>
    Protected Sub btnClearLogo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClearLogo.Click
        Try
            EmployeeBioPhoto.ImageUrl = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Re-encodes as JPEG at quality 20 on the 0–100 scale to shrink the bytes. If GetEncoder finds
    ''' no codec, it falls back to a plain JPEG save with no quality setting.
    ''' </summary>
    Function Compress(ByVal data As Byte()) As Byte()
        Dim imgCodecInfo As ImageCodecInfo
        Const quality As Long = 20

        imgCodecInfo = GetEncoder(ImageFormat.Jpeg)

        Using inMS As MemoryStream = New MemoryStream(data)
            Using outMs As MemoryStream = New MemoryStream()
                Using img As Drawing.Image = Drawing.Image.FromStream(inMS)
                    If imgCodecInfo Is Nothing Then
                        img.Save(outMs, ImageFormat.Jpeg)
                    Else
                        Dim encParams As EncoderParameters
                        Dim qualityEncoder As System.Drawing.Imaging.Encoder = System.Drawing.Imaging.Encoder.Quality
                        encParams = New EncoderParameters(1)
                        encParams.Param(0) = New EncoderParameter(qualityEncoder, quality)
                        img.Save(outMs, imgCodecInfo, encParams)
                    End If
                End Using
                ' ToArray still works after the image is disposed, because outMs remains open
                ' until its own Using ends.
                Return outMs.ToArray()
            End Using
        End Using

    End Function

    ''' <summary>
    ''' Scans the installed codec list in order and returns the first whose FormatID equals the
    ''' format's Guid, or Nothing if none match.
    ''' </summary>
    Private Function GetEncoder(ByVal format As ImageFormat) As ImageCodecInfo
        Dim codecs As ImageCodecInfo() = System.Drawing.Imaging.ImageCodecInfo.GetImageDecoders()
        Dim codec As ImageCodecInfo
        For Each codec In codecs
            If codec.FormatID = format.Guid Then
                Return codec
            End If
        Next codec
        Return Nothing
    End Function

End Class
