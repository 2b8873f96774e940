Imports System.Drawing
Imports System.IO
Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' An employee's documents (011, and 010's bio photo): the photo, Aadhaar and identity card images
''' (upload, show, remove), the picture enrolled on a device, the bio photo the devices show, and
''' the registration details. The pages are opened for an employee from Main, as the employee
''' master's links open them (EmployeeId, EmployeeCode, EmployeeName).
''' </summary>
Public Class EmployeeDocumentTests

#Region "Jobs"

    ''' <summary>Upload stores the image as a JPEG; the page shows the stored image when opened again.</summary>
    <Theory>
    <InlineData("UpdateEmployeeProfilePhoto", "EmployeePhoto")>
    <InlineData("UpdateEmployeeAadhaar", "EmployeeAadhaarPhoto")>
    <InlineData("UpdateEmployeeID", "EmployeeIDCardPhoto")>
    Public Sub Upload_StoresTheImage_WhichThePageThenShows(ByVal strPage As String, ByVal strColumn As String)
        Dim objEmployee As Employee = MakeEmployee(UniqueName("doc"), "pass")
        Dim objClient As SiteClient = OpenPage(strPage, objEmployee)
        Assert.DoesNotContain("btnClearLogo", objClient.Html)

        objClient.PostBackFile("fileUploadImg", "card.png", Picture(40, 30), "", "btnSave", "Save")

        Assert.Equal("Employee photo updated Successfully.", objClient.Text("lblError"))
        Dim arrStored As Byte() = StoredImage(objEmployee.EmployeeId, strColumn)
        Assert.Equal(New Byte() {&HFF, &HD8}, arrStored.Take(2).ToArray())
        objClient = OpenPage(strPage, objEmployee)
        Assert.Equal("data:image/jpg;base64," & Convert.ToBase64String(arrStored), ImageSource(objClient, "EmployeePhoto"))
        Assert.Contains("btnClearLogo", objClient.Html)
    End Sub

    <Theory>
    <InlineData("UpdateEmployeeProfilePhoto", "EmployeePhoto")>
    <InlineData("UpdateEmployeeAadhaar", "EmployeeAadhaarPhoto")>
    <InlineData("UpdateEmployeeID", "EmployeeIDCardPhoto")>
    Public Sub ClearThenSave_RemovesTheImage(ByVal strPage As String, ByVal strColumn As String)
        Dim objEmployee As Employee = MakeEmployee(UniqueName("doc"), "pass")
        Dim objClient As SiteClient = OpenPage(strPage, objEmployee)
        objClient.PostBackFile("fileUploadImg", "card.png", Picture(20, 20), "", "btnSave", "Save")

        objClient.PostBack("", "btnClearLogo", "Clear")
        Assert.Null(ImageSource(objClient, "EmployeePhoto"))
        objClient.PostBack("", "btnSave", "Save")

        Assert.Equal("Employee Photo updated Successfully.", objClient.Text("lblError"))
        Assert.Null(StoredImage(objEmployee.EmployeeId, strColumn))
    End Sub

    <Fact>
    Public Sub EnrolledPicture_ShowsThePictureTheDeviceSent()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("enr"), "pass")
        Dim arrPicture As Byte() = Picture(10, 10)
        ' As the users' import stores a picture a device uploads.
        DatabaseConnection.ExecuteNonQuery("UPDATE Employees SET EmployeeEnrolledDevicePic=@Pic WHERE EmployeeId=@EmployeeId", "@Pic", arrPicture, "@EmployeeId", objEmployee.EmployeeId)

        Dim objClient As SiteClient = OpenPage("ViewEnrolledUserPic", objEmployee)

        Assert.Equal(objEmployee.EmployeeCode & ":" & objEmployee.EmployeeName, objClient.Text("lbl_EmployeeName"))
        Assert.Equal("data:image/jpg;base64," & Convert.ToBase64String(arrPicture), ImageSource(objClient, "EmployeePhoto"))
    End Sub

    ''' <summary>The bio photo is stored as a JPEG (a large one recompressed) and shown; Clear only blanks the picture shown.</summary>
    <Fact>
    Public Sub BioPhoto_UploadShowAndClear()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("bio"), "pass")
        Dim objClient As SiteClient = OpenPage("UpdateEmployeeBioPhoto", objEmployee)
        Assert.Null(ImageSource(objClient, "EmployeeBioPhoto"))

        objClient.PostBackFile("fileUploadImg", "face.bmp", Picture(300, 300, Imaging.ImageFormat.Bmp), "", "btnSave", "Save")

        Assert.Equal("Employee bio photo updated Successfully.", objClient.Text("lblError"))
        Dim arrStored As Byte() = StoredImage(objEmployee.EmployeeId, "EmployeeBioPhoto")
        Assert.Equal(New Byte() {&HFF, &HD8}, arrStored.Take(2).ToArray())
        Assert.Equal("data:image/jpg;base64," & Convert.ToBase64String(arrStored), ImageSource(objClient, "EmployeeBioPhoto"))

        objClient = OpenPage("UpdateEmployeeBioPhoto", objEmployee)
        Assert.Equal("data:image/jpg;base64," & Convert.ToBase64String(arrStored), ImageSource(objClient, "EmployeeBioPhoto"))
        objClient.PostBack("", "btnClearLogo", "Clear")
        Assert.Null(ImageSource(objClient, "EmployeeBioPhoto"))
        Assert.Equal(arrStored, StoredImage(objEmployee.EmployeeId, "EmployeeBioPhoto"))
    End Sub

    <Fact>
    Public Sub RegistrationDetails_UpdateSavesTheFormWhichThePageThenShows()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("reg"), "pass")
        Dim objClient As SiteClient = OpenPage("UpdateEmployeeRegDetails", objEmployee)
        Assert.Equal("", objClient.InputValue("txtRegPosting"))

        objClient.PostBack("", "txtRegAadhaar", "1234 5678 9012", "txtRegPosting", "Head office", "txtRegPersonalOrganization4", "Acme", "btnUpdate", "Update")

        Assert.Equal("Employee details updated Successfully.", objClient.Text("lblError"))
        objClient = OpenPage("UpdateEmployeeRegDetails", objEmployee)
        Assert.Equal({"1234 5678 9012", "Head office", "Acme", ""}, {"txtRegAadhaar", "txtRegPosting", "txtRegPersonalOrganization4", "txtRegPersonalName1"}.Select(Function(strId) objClient.InputValue(strId)).ToArray())
        Assert.Contains("Name: " & objEmployee.EmployeeName, objClient.Html)
    End Sub

#End Region

#Region "Rules"

    ''' <summary>The upload's checks: an image over 1024x768, a file that is no image, and Save without a file.</summary>
    <Fact>
    Public Sub Upload_RefusesALargeImage_AFileThatIsNoImage_AndNoFile()
        Dim objEmployee As Employee = MakeEmployee(UniqueName("doc"), "pass")
        Dim objClient As SiteClient = OpenPage("UpdateEmployeeProfilePhoto", objEmployee)

        objClient.PostBackFile("fileUploadImg", "wide.png", Picture(1100, 20), "", "btnSave", "Save")
        Assert.Equal("Please upload image max 1024x768.", objClient.Text("lblError"))
        objClient.PostBackFile("fileUploadImg", "note.txt", System.Text.Encoding.ASCII.GetBytes("not an image"), "", "btnSave", "Save")
        Assert.Equal("Error occured while uploading employee photo", objClient.Text("lblError"))
        objClient.PostBack("", "btnSave", "Save")
        Assert.Equal("Select photo to upload.", objClient.Text("lblError"))
        Assert.Null(StoredImage(objEmployee.EmployeeId, "EmployeePhoto"))

        objClient = OpenPage("UpdateEmployeeBioPhoto", objEmployee)
        objClient.PostBack("", "btnSave", "Save")
        Assert.Equal("BioPhoto is mandatory to update.", objClient.Text("lblError"))
    End Sub

    <Fact>
    Public Sub Pages_OpenedWithoutAReferrer_LogOut()
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Url = Nothing
        objClient.Get("/Manage/UpdateEmployeeAadhaar.aspx?EmployeeId=1&EmployeeCode=1&EmployeeName=x")
        Assert.EndsWith("/LogOut.aspx", objClient.Url.AbsolutePath)
    End Sub

#End Region

#Region "Helpers"

    Private Function OpenPage(ByVal strPage As String, ByVal objEmployee As Employee) As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/Manage/" & strPage & ".aspx?EmployeeId=" & objEmployee.EmployeeId & "&EmployeeCode=" & objEmployee.EmployeeCode & "&EmployeeName=" & Uri.EscapeDataString(objEmployee.EmployeeName))
        Assert.EndsWith("/" & strPage & ".aspx", objClient.Url.AbsolutePath)
        Return objClient
    End Function

    Private Function Picture(ByVal intWidth As Integer, ByVal intHeight As Integer, Optional ByVal objFormat As Imaging.ImageFormat = Nothing) As Byte()
        Using objBitmap As New Bitmap(intWidth, intHeight), objStream As New MemoryStream
            Using objGraphics As Graphics = Graphics.FromImage(objBitmap)
                objGraphics.Clear(Color.SteelBlue)
            End Using
            objBitmap.Save(objStream, If(objFormat, Imaging.ImageFormat.Png))
            Return objStream.ToArray()
        End Using
    End Function

    Private Function StoredImage(ByVal intEmployeeId As Integer, ByVal strColumn As String) As Byte()
        Dim objImage As Object = DatabaseConnection.ExecuteScalar("SELECT " & strColumn & " FROM Employees WHERE EmployeeId=@EmployeeId", "@EmployeeId", intEmployeeId)
        Return If(IsDBNull(objImage), Nothing, CType(objImage, Byte()))
    End Function

    ''' <summary>The src of the img with this id, Nothing when it has none (or an empty one).</summary>
    Private Function ImageSource(ByVal objClient As SiteClient, ByVal strId As String) As String
        Dim objImage As Match = Regex.Match(objClient.Html, "<img[^>]*\bid=""" & strId & """[^>]*>")
        Assert.True(objImage.Success)
        Dim objSource As Match = Regex.Match(objImage.Value, "\bsrc=""([^""]*)""")
        Return If(objSource.Success AndAlso objSource.Groups(1).Value <> "", objSource.Groups(1).Value, Nothing)
    End Function

#End Region

End Class
