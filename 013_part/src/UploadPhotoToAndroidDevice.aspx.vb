Imports eTimeTrackLiteLibrary.Data
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage
Imports eTimeTrackLiteLibrary.Utilities
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Web.UI.WebControls
Imports Newtonsoft.Json
Imports System.Web
Imports System.Threading.Thread
Imports System.Net.Mail

Partial Public Class UploadPhotoToAndroidDevice
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Pages other than Default must be reached from another page; when the request carries no
        ' referrer, PreviousPage stays empty and the user is sent to LogOut.aspx.
        If Not Request.FilePath.Contains("Default") Then
            Dim PreviousPage As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                PreviousPage = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            ' Response.Redirect with one argument ends the current response, so the checks below
            ' do not run after a redirect.
            If PreviousPage = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The session token and the AuthToken cookie must both exist and match exactly; a missing
        ' one or any mismatch logs the user out.
        If Session("AuthToken") IsNot Nothing AndAlso Request.Cookies("AuthToken") IsNot Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        ' With no logged-in user, a script moves the enclosing frame's window back to the default
        ' page instead of redirecting this frame alone.
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
        End If

    End Sub

    ''' <summary>
    ''' Reads the whole file into memory and returns it as Base64 text; a missing or unreadable file
    ''' throws, which the upload handler's outer Catch reports.
    ''' </summary>
    Protected Shared Function GetBase64StringForImage(imgPath As String) As String
        Dim imageBytes As Byte() = System.IO.File.ReadAllBytes(imgPath)
        Dim base64String As String = Convert.ToBase64String(imageBytes)
        Return base64String
    End Function

    ''' <summary>
    ''' Imports every image under the folder typed in txt_Path as a face template for the device in
    ''' txt_DeviceId, one employee per file; the first service error stops the run and is shown in
    ''' lbl_Error, while files handled before it stay saved.
    ''' </summary>
    Protected Sub btn_Upload_Click(sender As Object, e As EventArgs) Handles btn_Upload.Click

        lbl_Error.Text = ""
        Try
            ' AllDirectories includes subfolders; an invalid or missing path throws and lands in
            ' the outer Catch.
            Dim files As String() = Directory.GetFiles(txt_Path.Text, "*.*", SearchOption.AllDirectories)
            Dim id As Integer = 1
            For Each file As String In files
                ' The pattern is case-sensitive, so "photo.JPG" is skipped while "photo.jpg" is
                ' imported.
                If (Regex.IsMatch(file, "\.(jpeg|jpg|png|gif)$")) Then
                    Dim path As String = file
                    Dim fileName As String = System.IO.Path.GetFileName(file)
                    ' The device code is the text before the first dot, so "1001.front.jpg" yields
                    ' "1001".
                    Dim afterSplit() As String = fileName.Split("."c)
                    Dim name As String = afterSplit(0).ToString()
                    Dim base64Img As String = ""
                    base64Img = GetBase64StringForImage(path)

                    Dim objError As New ErrorObj
                    Dim voiceName As String = ""
                    Dim IsEmployeeAccess As String = "0"
                    Dim voiceDataFromDevice As String = ""
                    Dim biotype As String = ""
                    Dim BiodataTemplateForIndex As String = ""
                    Dim Version As String = "9"
                    Dim dtEmployeeFpInfoUpdated As New ArrayList()
                    Dim vwEmployeeFPInfoUpdated As System.Data.DataView = New System.Data.DataView()
                    Dim objEmployeeUpdated As Employee
                    Dim DeviceLogId As Integer
                    Dim Result As Integer
                    Dim BiodataIndex As String

                    objEmployeeUpdated = New Employee
                    objError = New ErrorObj
                    With objEmployeeUpdated
                        .DeviceCode = name
                        ' Line feeds are removed and spaces trimmed; the cleaned code also becomes
                        ' the employee name.
                        .DeviceCode = Trim(.DeviceCode.Replace(vbLf, ""))
                        .EmployeeName = .DeviceCode
                    End With
                    voiceDataFromDevice = ""
                    ' The integer 0 is stored in the string variable as "0"; the same value goes
                    ' to InsertToDeviceUsers and SaveEmployeeBioForWeb.
                    biotype = 0

                    ' Every imported employee gets expiry rule 0 with a fixed start and end date,
                    ' passed on to SaveEmployeeBioForWeb.
                    With objEmployeeUpdated
                        .DeviceExpiryRule = 0
                        .DeviceExpirySartDate = "2000-01-01"
                        .DeviceExpiryEndDate = "2025-01-01"

                    End With



                    Dim EmployeeId As Integer = 0

                    ' Both values become 0 from IsEmployeeAccess "0".
                    Result = CInt(IsEmployeeAccess)
                    DeviceLogId = CInt(IsEmployeeAccess)


                    ' Looks up the employee by device code for the given device; EmployeeId starts
                    ' at 0 and is the value the following calls receive.
                    ServiceManagement.getEmployeeIdbyDeviceCodeForWeb("", objEmployeeUpdated.DeviceCode, 1, EmployeeId, objError, DeviceLogId, System.Web.HttpContext.Current.Request.Url.ToString, txt_DeviceId.Text, 0, "", 0)
                    ' Each service call reports failure through objError.Message; Exit Sub leaves
                    ' the loop, so the success text below is not shown.
                    If objError.Message <> "" Then
                        lbl_Error.Text = objError.Message
                        Exit Sub
                    End If

                    ' A fresh ErrorObj before each call keeps an earlier message from being read
                    ' as this call's failure.
                    objError = New ErrorObj()
                    ' Registers the employee as a user of the device.
                    ServiceManagement.InsertToDeviceUsers("", txt_DeviceId.Text, EmployeeId, biotype, objError, System.Web.HttpContext.Current.Request.Url.ToString)
                    If objError.Message <> "" Then
                        lbl_Error.Text = objError.Message
                        Exit Sub
                    End If


                    Dim VoiceTemplate As String = ""
                    Dim Temp As Integer = 0
                    BiodataIndex = ""
                    objError = New ErrorObj()
                    ' Saves the employee's bio record with empty voice and fingerprint data before
                    ' the face template is attached below.
                    ServiceManagement.SaveEmployeeBioForWeb("", EmployeeId, objEmployeeUpdated.EmployeeName, voiceName, voiceDataFromDevice, biotype, dtEmployeeFpInfoUpdated, BiodataTemplateForIndex, Version, objError, Application("GlobalPageRequestURL").ToString(), vwEmployeeFPInfoUpdated, objEmployeeUpdated.DeviceCode, objEmployeeUpdated.DeviceExpiryRule.ToString, objEmployeeUpdated.DeviceExpirySartDate, objEmployeeUpdated.DeviceExpiryEndDate, -1)
                    If objError.Message <> "" Then
                        lbl_Error.Text = objError.Message
                        Exit Sub
                    End If


                    Dim ImageArraylist As New List(Of eTimeTrackLiteLibrary.Data.Master.BioDataBioTemplate)()
                    Dim _BioDataBioTemplate As New eTimeTrackLiteLibrary.Data.Master.BioDataBioTemplate()

                    objError = New ErrorObj
                    ' The number 121 is stored as the string "121" and turned back into 121 for
                    ' the template.
                    BiodataIndex = 121

                    Try
                        Temp = 309520
                    Catch ex As Exception
                        Temp = 309520
                    End Try
                    ' Temp is always 309520 at this point, which is not below 700, so Version
                    ' becomes "10".
                    If Temp < 700 Then
                        Version = "9"
                    Else
                        Version = "10"
                    End If
                    VoiceTemplate = base64Img

                    Dim myreference As String = VoiceTemplate

                    ' The stored template is the Base64 image text encrypted with Encryption64,
                    ' not the raw image bytes.
                    BiodataTemplateForIndex = Encryption64.Encrypt(myreference, "YOUR_ENCRYPTION_KEY")
                    _BioDataBioTemplate.Biotype = "Face"
                    _BioDataBioTemplate.Version = Version
                    _BioDataBioTemplate.BiodataIndex = CInt(BiodataIndex)
                    _BioDataBioTemplate.BiodataTemplate = BiodataTemplateForIndex
                    ImageArraylist.Add(_BioDataBioTemplate)

                    objError = New ErrorObj

                    Dim release2 As String = ""
                    ' Sends a one-item list holding only this file's face template.
                    ServiceManagement.SaveEmployeeAndroidFace("", EmployeeId, ImageArraylist, objError, System.Web.HttpContext.Current.Request.Url.ToString(), vwEmployeeFPInfoUpdated, objEmployeeUpdated.DeviceCode)
                    If objError.Message <> "" Then
                        lbl_Error.Text = objError.Message
                        Exit Sub
                    End If


                    id = id + 1
                End If

            Next

            ' Reached only when every matching file passed all four calls without an error
            ' message; a folder with no matching images also ends here.
            lbl_Error.Text = "Add to database success!"
        Catch ex As Exception
            ' Any exception, such as an unreadable path, shows its full text and stops processing
            ' of the remaining files.
            lbl_Error.Text = ex.ToString()
        End Try


    End Sub

End Class
