Imports System.Drawing
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data
Imports System.Drawing.Imaging
Imports System.IO

Public Class Manage_UpdateEmployeeProfilePhoto
    Inherits System.Web.UI.Page
    Public pic As Byte()
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'in this example, for this page to be a target for an external link, the link would have to have been a permanent redirect (301) or temp redirect (302), 
        'so you wouldn't have to check the UrlReferrer for null or segments.length = 0
        'For now, if we know where the link came from, we can check that via the urlreferrer.  Then, simply checking for a value would confirm a link from an external source
        'mixing the two, allows us to check for a value, and if it is null, it came from a bad link
        'checking to see that the value isn't empty string is just a sanity check for a null value.  Though, it would be just as valid to set this string to null on the declaration, then the compare string would fail.
        'I just wanted it to be clear that we want null, so comparing to empty string is equivalent to null, better to compare to null
        If Not IsPostBack Then
            If Not Me.Request.FilePath.Contains("Default") Then
                Dim strReferer As String = ""
                If Request.UrlReferrer IsNot Nothing Then
                    strReferer = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length() - 1)
                End If
                If strReferer = "" Then Response.Redirect("~/LogOut.aspx")
            End If
            If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
                If Not Session("AuthToken").ToString.Equals(Request.Cookies("AuthToken").Value) Then
                    Response.Redirect("~/LogOut.aspx")
                End If
            Else
                Response.Redirect("~/LogOut.aspx")
            End If
            If (Session("LoginUser") Is Nothing) Then
                Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Else
                btnClearLogo.Visible = False
                ClearLogo.Value = "no"

                EmployeeId.Value = 0
                Try
                    lbl_EmployeeName.Text = Server.HtmlEncode(Me.Request.QueryString("EmployeeCode").ToString + ":" + Me.Request.QueryString("EmployeeName").ToString)
                    EmployeeId.Value = Me.Request.QueryString("EmployeeId").ToString
                Catch ex As Exception

                End Try
                LoadEmployeeDetails(EmployeeId.Value)
            End If
        End If
    End Sub
    Private Sub LoadEmployeeDetails(ByVal EmployeeId As String)
        If EmployeeId = 0 Then Return
        Dim errObj As New Common.ErrorObj
        Dim emp As New Master.Employee
        emp.EmployeeId = EmployeeId
        Manage.EmployeeManagement.GetEmployeeDetailsById(emp, errObj)
        If emp.EmployeePic IsNot Nothing Then
            pic = emp.EmployeePic
            If pic.Length = 0 Then Return
            EmployeePhoto.ImageUrl = "data:image/" + "jpg" + ";base64," + Convert.ToBase64String(pic)
            btnClearLogo.Visible = True
        End If
    End Sub


    Protected Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim errObj As New Common.ErrorObj
        Dim emp As New Master.Employee
        emp.EmployeeId = EmployeeId.Value
        pic = Nothing
        If fileUploadImg.HasFile Then
            Try
                Dim height As Integer
                Dim width As Integer
                Using img As Image = Image.FromStream(fileUploadImg.PostedFile.InputStream)
                    height = img.Height
                    width = img.Width
                End Using
                Dim kbSize = Math.Round(CDec(fileUploadImg.PostedFile.ContentLength) / 1024, 2)
                If kbSize > 900 Then
                    lblError.Text = "File size must not exceed 1000 KB."
                    Return
                End If
                If height > 768 OrElse width > 1024 Then
                    lblError.Text = "Please upload image max 1024x768."
                    Return
                End If
                pic = fileUploadImg.FileBytes
                Dim ms As New MemoryStream(pic, 0, pic.Length)
                ms.Write(pic, 0, pic.Length)
                Using img2 As Image = Image.FromStream(ms)
                    ms = New MemoryStream
                    img2.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
                End Using
                pic = New Byte((ms.Length) - 1) {}
                ms.Position = 0
                ms.Read(pic, 0, CType(ms.Length, Integer))
                EmployeePhoto.ImageUrl = ("data:image/" + "jpg" + ";base64," + Convert.ToBase64String(pic))
                emp.EmployeePic = pic
            Catch ex As Exception
                lblError.Text = "Error occured while uploading employee photo"
                Return
            End Try
            Manage.EmployeeManagement.UpdateEmployeePhoto(emp, errObj)
            ClearLogo.Value = "no"
            If errObj.Message <> "" Then
                lblError.Text = errObj.Message
                Return
            End If
            lblError.Text = "Employee photo updated Successfully. "
            LoadEmployeeDetails(EmployeeId.Value)
        Else
            If ClearLogo.Value = "no" Then
                lblError.Text = "Select photo to upload."
                Return
            Else
                pic = Nothing
                emp.EmployeePic = pic
                Manage.EmployeeManagement.UpdateEmployeePhoto(emp, errObj)
                ClearLogo.Value = "no"
                If errObj.Message <> "" Then
                    lblError.Text = errObj.Message
                    Return
                End If
                lblError.Text = "Employee Photo updated Successfully. "
                LoadEmployeeDetails(EmployeeId.Value)
            End If
        End If
    End Sub

    Protected Sub btnClearLogo_Click(sender As Object, e As EventArgs) Handles btnClearLogo.Click
        Try
            EmployeePhoto.ImageUrl = Nothing
            ClearLogo.Value = "yes"

        Catch ex As Exception

        End Try
    End Sub
End Class
