' Imports employee photos from a multi-file upload and matches each file to an employee by its
' file name. Page_Load turns away requests without a referrer, a matching session and cookie auth
' token, a logged-in user or the import permission. On submit, each non-empty file is checked by
' extension and size, re-encoded as JPEG when it is 50 KB or larger, converted to Base64, and
' stored through the employee library. Failures are collected per file into a table that is bound
' to the grid, and a summary alert is shown at the end.
Imports System.IO
Imports System.Drawing
Imports System.Web

Partial Class Utilities_ImportEmployeeBioPhoto
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Only the keys are read, as the list of accepted extensions; the MIME values are not used on
    ''' this page.
    ''' </summary>
    Private Shared ReadOnly ImageMimeDictionary As IDictionary(Of String, String) =
      New Dictionary(Of String, String) From {
          {".bmp", "image/bmp"},
          {".gif", "image/gif"},
          {".jpe", "image/jpeg"},
          {".jpeg", "image/jpeg"},
          {".jpg", "image/jpeg"},
          {".png", "image/png"}
    }
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Lets the browser select several files, each of which arrives as its own entry in
        ' Request.Files.
        fileup_Employee.Attributes("multiple") = "multiple"
        ' A missing referrer, or one whose last path segment is empty, sends the user to log out
        ' unless the path contains "Default".
        If Not Request.FilePath.Contains("Default") Then
            Dim LastSegment As String = ""
            If Request.UrlReferrer IsNot Nothing Then
                LastSegment = Request.UrlReferrer.Segments(Request.UrlReferrer.Segments.Length - 1)
            End If
            If LastSegment = "" Then
                Response.Redirect("~/LogOut.aspx")
            End If
        End If

        ' The session token and the cookie token must both exist and be equal, or the user is
        ' logged out.
        If Not Session("AuthToken") Is Nothing AndAlso Not Request.Cookies("AuthToken") Is Nothing Then
            If Not Session("AuthToken").ToString().Equals(Request.Cookies("AuthToken").Value) Then
                Response.Redirect("~/LogOut.aspx")
            End If
        Else
            Response.Redirect("~/LogOut.aspx")
        End If

        ' Stops here, so CheckPermission never casts a null session user.
        If Session("LoginUser") Is Nothing Then
            Response.Write("<script type='text/javascript'>window.parent.location.href='../Default.aspx'</script>")
            Exit Sub
        End If
        CheckPermission()
    End Sub
    Public Sub CheckPermission()
        ' Users without "ImportEmployeeBioPhotos" in their permission list are sent to the
        ' permissions page.
        If Not CType(Session("LoginUser"), eTimeTrackLiteLibrary.Data.Admin.User).PermissionNameList.Contains("ImportEmployeeBioPhotos") Then
            Response.Redirect("~/UserPermissions.aspx")
            Exit Sub
        End If
    End Sub

    Protected Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click
        ImportEmployeeBioPhoto()
    End Sub
    ''' <summary>
    ''' Each file is handled on its own: a failure adds one row to the error table and the loop
    ''' moves on to the next file.
    ''' </summary>
    Sub ImportEmployeeBioPhoto()
        Dim exclError = New DataTable()

        Dim EmployeeCodeCol As DataColumn = New DataColumn("EmployeeCode", GetType(String))
        Dim ErrorCol As DataColumn = New DataColumn("Error", GetType(String))

        exclError.Columns.Add(EmployeeCodeCol)
        exclError.Columns.Add(ErrorCol)


        Dim iRowsCount As Integer = 0
        Dim iSuccessRowsCount As Integer = 0


        ' Import Employee Photo
        For iFile As Integer = iSuccessRowsCount To Request.Files.Count - 1
            Dim uploadedFile As HttpPostedFile = Request.Files(iFile)
            ' Empty file entries are skipped and are not counted in iRowsCount.
            If uploadedFile.ContentLength > 0 Then
                iRowsCount += 1 'Increment count of files
                Dim IsError As Boolean = False
                Dim ErrorText As String = ""

                Dim Employee = New eTimeTrackLiteLibrary.Data.Master.Employee
                Try
                    Dim fileName = Path.GetFileName(uploadedFile.FileName)
                    Dim ext As String = Path.GetExtension(fileName)

                    Dim ErrorObject = New eTimeTrackLiteLibrary.Data.Common.ErrorObj

                    'fill employee object 
                    Employee.EmployeeId = 0
                    ' The employee code is the file name without its extension; for example
                    ' "E1001.jpg" gives "E1001".
                    Employee.EmployeeCode = fileName.Replace(ext, "")

                    ' The extension is lower-cased, so ".JPG" is accepted as well.
                    If Not ImageMimeDictionary.ContainsKey(ext.ToLower()) Then
                        ErrorText = "Invalid image file"
                        IsError = True
                    Else
                        ' The size is in KB, rounded to 2 places: 51,200 bytes gives 50.00 and is
                        ' compressed, while 1,024,000 bytes gives 1000.00 and is rejected.
                        Dim filesize As Decimal = Math.Round(Decimal.Divide(uploadedFile.ContentLength, 1024), 2)
                        If filesize >= 1000 Then
                            ErrorText = "File  size must be less than 1000KB(1MB)."
                            IsError = True
                        Else
                            Dim stream = uploadedFile.InputStream
                            Dim Reader = New BinaryReader(stream)

                            Dim EmpPhoto As Byte() = Reader.ReadBytes(CInt(stream.Length))

                            If filesize >= 50 Then
                                EmpPhoto = Compress(EmpPhoto)
                            End If

                            Dim imageData = ""
                            imageData = Convert.ToBase64String(EmpPhoto, 0, EmpPhoto.Length)

                            ' EmployeeId starts at 0, so a lookup that leaves it at 0 or lower is
                            ' reported as an unknown employee.
                            eTimeTrackLiteLibrary.Manage.EmployeeManagement.getEmployeeIdbyEmployeeCode(Employee, ErrorObject)
                            If Employee.EmployeeId > 0 Then
                                ' A new error object is used, so a message left by the lookup is
                                ' not reported as an update failure.
                                ErrorObject = New eTimeTrackLiteLibrary.Data.Common.ErrorObj
                                eTimeTrackLiteLibrary.Manage.EmployeeManagement.UpdateEmployeeBioPhoto(CStr(Employee.EmployeeId), imageData, ErrorObject)
                                If Not ErrorObject.Message = "" Then
                                    ErrorText = ErrorObject.Message
                                    IsError = True
                                End If
                            Else
                                ErrorText = "Employee not exists."
                                IsError = True
                            End If
                        End If
                    End If
                Catch ex As Exception
                    ' Any exception, including one from decoding a file that is not really an
                    ' image, becomes that file's error text.
                    ErrorText = ex.ToString()
                    IsError = True
                End Try
                If IsError Then
                    exclError.Rows.Add(Employee.EmployeeCode, ErrorText)
                End If
            End If
        Next iFile

        ' The Display Error button is shown only when the grid has error rows to show.
        If exclError.Rows.Count > 0 Then
            GridView1.DataSource = exclError
            GridView1.DataBind()
            btnDisplayError.Style.Add("display", "inline")
        Else
            GridView1.DataSource = Nothing
            GridView1.DataBind()
            btnDisplayError.Style.Add("display", "none")
        End If


        ' The success alert needs every counted file to have passed; a single error switches to
        ' the error prompt.
        If iRowsCount > 0 Then 'IF FILE EXIST THEN SHOW RESPONSE
            If exclError.Rows.Count <= 0 Then
                ShowMessage("Total " & iRowsCount & " Employees Bio Photo Imported Successfully.")
            Else
                ShowMessage("Some Error Occured while import." & vbCrLf & "Click on Display Error button")
            End If
        Else 'IF FILE NOT EXIST THEN SHOW RESPONSE
            ShowMessage("No files selected.")
        End If

        iRowsCount = 0
    End Sub
    ''' <summary>
    ''' Always outputs JPEG, whatever the input format; Image.FromStream throws on data it cannot
    ''' decode.
    ''' </summary>
    Public Function Compress(ByVal data As Byte()) As Byte()
        Dim myImageCodecInfo As Imaging.ImageCodecInfo
        myImageCodecInfo = GetEncoder(Imaging.ImageFormat.Jpeg)
        Using inStream = New IO.MemoryStream(data)
            Using outStream = New IO.MemoryStream()
                Using img As Image = Image.FromStream(inStream)
                ' When no JPEG codec is found, the image is saved with the default JPEG settings.
                If myImageCodecInfo Is Nothing Then
                    img.Save(outStream, Imaging.ImageFormat.Jpeg)
                Else
                    ' Create an Encoder object based on the GUID
                    ' for the Quality parameter category.
                    Dim myEncoder As System.Drawing.Imaging.Encoder
                    myEncoder = System.Drawing.Imaging.Encoder.Quality

                    ' Create an EncoderParameters object.
                    ' An EncoderParameters object has an array of EncoderParameter
                    ' objects. In this case, there is only one
                    ' EncoderParameter object in the array.
                    Dim myEncoderParameters As New System.Drawing.Imaging.EncoderParameters(1)

                    ' A quality of 20 on the 0–100 scale trades image detail for a smaller stored
                    ' photo.
                    Dim myEncoderParameter As System.Drawing.Imaging.EncoderParameter = New System.Drawing.Imaging.EncoderParameter(myEncoder, CLng(20))
                    myEncoderParameters.Param(0) = myEncoderParameter
                    img.Save(outStream, myImageCodecInfo, myEncoderParameters)
                End If
                End Using
                Return outStream.ToArray()
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Finds the codec whose FormatID matches the format's Guid, or returns Nothing when none
    ''' matches.
    ''' </summary>
    Private Function GetEncoder(ByVal format As Imaging.ImageFormat) As Imaging.ImageCodecInfo
        Dim codecs() As Imaging.ImageCodecInfo = Imaging.ImageCodecInfo.GetImageDecoders()
        Dim codec As Imaging.ImageCodecInfo
        For Each codec In codecs
            If codec.FormatID = format.Guid Then
                Return codec
            End If
        Next codec
        Return Nothing
    End Function
    Public Sub ShowMessage(ByVal Msg As String)
        ' The message is escaped so quotes or line breaks cannot end the JavaScript string literal
        ' early.
        Dim cstext As String = "<script language=JavaScript> alert('" + HttpUtility.JavaScriptStringEncode(Msg) + "'); </script>"
        ' The fixed key "regJSval" means only the first message registered on a request is
        ' emitted.
        Me.Page.RegisterStartupScript("regJSval", cstext)
    End Sub
End Class
