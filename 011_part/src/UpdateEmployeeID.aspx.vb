Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Data.Common
Imports System.IO
Imports System.Drawing

Partial Class Manage_UpdateEmployeeID
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Per-request photo bytes: cleared on Save, set by LoadEmployeeDetails, and not kept between
    ''' postbacks.
    ''' </summary>
    Public pic As Byte()
    Protected Sub Page_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then
            ' Outside paths containing "Default", a request with no referrer, such as a URL typed
            ' directly, goes to LogOut.aspx.
            If Not Request.FilePath.Contains("Default") Then
                Dim CallingFromUrl As String = ""
                If Not ((Request.UrlReferrer) Is Nothing) Then
                    CallingFromUrl = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
                End If
                If CallingFromUrl = "" Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            End If
            ' The session AuthToken must equal the AuthToken cookie; if either is absent or they
            ' differ, the user is logged out.
            If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
                If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            Else
                Response.Redirect("~/LogOut.aspx")
            End If
            ' Without a logged-in user, the parent window is sent to Default.aspx and setup stops.
            If (Session("LoginUser") Is Nothing) Then
                Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
                Return
            End If
            ' The hidden ClearLogo field carries the clear request across postbacks. The clear
            ' button is shown later only when a stored ID card photo exists.
            btnClearLogo.Visible = False
            ClearLogo.Value = "no"
            EmployeeId.Value = 0
            ' A missing query value throws and is swallowed. Since EmployeeId is read last, it
            ' stays 0 when any of the three values is absent, and no lookup follows.
            Try
                lbl_EmployeeName.Text = Server.HtmlEncode(Request.QueryString("EmployeeCode").ToString() + ":" + Request.QueryString("EmployeeName").ToString())
                EmployeeId.Value = Request.QueryString("EmployeeId").ToString()
            Catch ex As Exception
            End Try
            LoadEmployeeDetails(EmployeeId.Value)
        End If
    End Sub
    ''' <summary>
    ''' Fetches the employee and shows a non-empty stored ID card photo as a base64 data URL, along
    ''' with the clear button. An id of 0 does nothing.
    ''' </summary>
    Private Sub LoadEmployeeDetails(ByVal EmployeeId As String)
        If (EmployeeId <> 0) Then
            Dim obj As New Employee()
            Dim err As New ErrorObj()
            obj.EmployeeId = EmployeeId
            eTimeTrackLiteLibrary.Manage.EmployeeManagement.GetEmployeeDetailsById(obj, err)
            If (Not obj.EmployeeIDCardPhoto Is Nothing) Then
                pic = obj.EmployeeIDCardPhoto
                If pic.Length <> 0 Then
                    EmployeePhoto.ImageUrl = "data:image/jpg;base64," + Convert.ToBase64String(pic)
                    btnClearLogo.Visible = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Upload path: check size and dimensions, convert to JPEG, store. Without a file, ClearLogo
    ''' "yes" stores Nothing and "no" just prompts.
    ''' </summary>
    Protected Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim err As New ErrorObj()
        Dim obj As New Employee()
        obj.EmployeeId = EmployeeId.Value
        pic = Nothing
        If fileUploadImg.HasFile = True Then
            ' Declared outside the Try so Finally can dispose whichever objects were created
            ' before a failure or early exit.
            Dim img As Image = Nothing
            Dim img1 As Image = Nothing
            Dim st As MemoryStream = Nothing
            Dim srcSt As MemoryStream = Nothing
            Try
                Dim thumbnailHeight As Integer
                Dim fileSize As Decimal
                Dim thumbnailWidth As Integer
                img = Bitmap.FromStream(fileUploadImg.PostedFile.InputStream)
                thumbnailHeight = img.Height
                thumbnailWidth = img.Width
                ' Kilobytes rounded to two places. 921600 bytes is 900.00 and passes; 922000 bytes
                ' is 900.39 and fails.
                fileSize = Math.Round(CDec(fileUploadImg.PostedFile.ContentLength) / 1024, 2)
                If fileSize > 900 Then
                    lblError.Text = "File size must not exceed 1000 KB."
                    ' Exit Sub inside Try still runs Finally, so the first decoded image is
                    ' disposed on these rejections too.
                    Exit Sub
                End If
                ' Height over 768 or width over 1024 rejects, so 1024x768 landscape passes but the
                ' same size as portrait does not.
                If thumbnailHeight > 768 OrElse thumbnailWidth > 1024 Then
                    lblError.Text = "Please upload image max 1024x768."
                    Exit Sub
                End If
                pic = fileUploadImg.FileBytes
                st = New MemoryStream(pic, 0, pic.Length)
                st.Write(pic, 0, pic.Length)
                img1 = Bitmap.FromStream(st)
                ' The source stream must stay open until img1 is done, because an image read from
                ' a stream depends on it. The new stream receives the JPEG encoding, which matches
                ' the data:image/jpg prefix used for display.
                srcSt = st
                st = New MemoryStream()
                img1.Save(st, Drawing.Imaging.ImageFormat.Jpeg)
                ' Sizing pic to st.Length (upper bound Length-1) and rewinding to 0 copies the
                ' whole encoded JPEG back into pic.
                ReDim pic(st.Length - 1)
                st.Position = 0
                st.Read(pic, 0, st.Length)
                EmployeePhoto.ImageUrl = "data:image/jpg;base64," + Convert.ToBase64String(pic)
                obj.EmployeePic = pic
            Catch ex As Exception
                ' Decode or conversion errors, for example a non-image upload, end the save with a
                ' generic message and no store call.
                lblError.Text = "Error occured while uploading employee photo"
                Exit Sub
            Finally
                ' img1 is disposed before srcSt, the stream it was read from.
                If img1 IsNot Nothing Then img1.Dispose()
                If srcSt IsNot Nothing Then srcSt.Dispose()
                If st IsNot Nothing Then st.Dispose()
                If img IsNot Nothing Then img.Dispose()
            End Try
            eTimeTrackLiteLibrary.Manage.EmployeeManagement.UpdateEmployeeIDCardPhoto(obj, err)
            ' The flag is reset after any store attempt. An empty err.Message counts as success,
            ' and the reload refreshes the preview and clear button.
            ClearLogo.Value = "no"
            If err.Message <> "" Then
                lblError.Text = err.Message
            Else
                lblError.Text = "Employee photo updated Successfully. "
                LoadEmployeeDetails(EmployeeId.Value)
            End If
        Else
            ' "yes" here comes only from an earlier btnClearLogo_Click.
            If ClearLogo.Value = "no" Then
                lblError.Text = "Select photo to upload."
            Else
                pic = Nothing
                obj.EmployeePic = pic
                eTimeTrackLiteLibrary.Manage.EmployeeManagement.UpdateEmployeeIDCardPhoto(obj, err)
                ClearLogo.Value = "no"
                If err.Message <> "" Then
                    lblError.Text = err.Message
                Else
                    lblError.Text = "Employee Photo updated Successfully. "
                    LoadEmployeeDetails(EmployeeId.Value)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only hides the preview and marks the clear; the stored photo changes when Save is pressed.
    ''' </summary>
    Protected Sub btnClearLogo_Click(sender As Object, e As EventArgs) Handles btnClearLogo.Click
        Try
            EmployeePhoto.ImageUrl = Nothing
            ClearLogo.Value = "yes"
        Catch ex As Exception
        End Try
    End Sub
End Class
