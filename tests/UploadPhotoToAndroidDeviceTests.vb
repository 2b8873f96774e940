Imports System.Data
Imports System.IO
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Utilities

''' <summary>The face photos of a server folder imported for an Android device (013 UploadPhotoToAndroidDevice).</summary>
Public Class UploadPhotoToAndroidDeviceTests

    ''' <summary>
    ''' A photo named after an employee's code in the device becomes that employee's face on the
    ''' device; a code no employee has gets an employee of its own; other files are left.
    ''' </summary>
    <Fact>
    Public Sub Upload_SavesEachPhotoAsTheFaceOfTheEmployeeOfItsName()
        Dim strKnown As String = MakeEmployee(UniqueName("pho"), "pass").DeviceCode
        Dim strNew As String = UniqueName("new")
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), UniqueName("photos"))
        Directory.CreateDirectory(Path.Combine(strFolder, "more"))
        Try
            File.WriteAllBytes(Path.Combine(strFolder, strKnown & ".jpg"), {1, 2, 3, 4})
            File.WriteAllBytes(Path.Combine(strFolder, "more", strNew & ".png"), {5, 6, 7})
            File.WriteAllText(Path.Combine(strFolder, "readme.txt"), "not a photo")
            File.WriteAllText(Path.Combine(strFolder, "readme.png.txt"), "not a photo either")

            Dim objClient As New SiteClient
            AdminMain(objClient)
            Assert.Contains("UploadPhotoToAndroidDevice.aspx", objClient.Html)
            objClient.Get("/UploadPhotoToAndroidDevice.aspx")
            objClient.PostBack("", "txt_Path", strFolder, "txt_DeviceId", RootPagesDevice().DeviceId.ToString(), "btn_Upload", "Upload")
            Assert.Equal("Add to database success!", objClient.Text("lbl_Error"))

            Dim dtFaces As DataTable = DatabaseConnection.GetDataTable("SELECT e.EmployeeCodeInDevice, e.EmployeeName, b.BioId, b.Bio, u.DeviceId FROM EmployeesBio b INNER JOIN Employees e ON e.EmployeeId=b.EmployeeId " &
                "LEFT JOIN DeviceUsers u ON u.EmployeeId=e.EmployeeId WHERE b.BioType='Face' AND e.EmployeeCodeInDevice IN (@Known, @New, 'readme') ORDER BY e.EmployeeId", "@Known", strKnown, "@New", strNew)
            Assert.Equal({strKnown, strNew}, dtFaces.Rows.Cast(Of DataRow)().Select(Function(dr) dr("EmployeeCodeInDevice").ToString()).ToArray())
            Assert.Equal({"Employee " & strKnown, strNew}, dtFaces.Rows.Cast(Of DataRow)().Select(Function(dr) dr("EmployeeName").ToString()).ToArray())
            Assert.All(dtFaces.Rows.Cast(Of DataRow)(), Sub(dr) Assert.Equal({121, RootPagesDevice().DeviceId}, {CInt(dr("BioId")), CInt(dr("DeviceId"))}))
            Assert.Equal(Convert.ToBase64String({1, 2, 3, 4}), Encryption64.Decrypt(dtFaces.Rows(0)("Bio").ToString(), "YOUR_ENCRYPTION_KEY"))
        Finally
            Directory.Delete(strFolder, True)
        End Try
    End Sub

    ''' <summary>A camera's 4 MB photo is more than the database takes in one query: its error shows, not the success.</summary>
    <Fact>
    Public Sub Upload_OfAPhotoTheDatabaseRefuses_ShowsItsErrorAndNotTheSuccess()
        Dim strName As String = UniqueName("big")
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), UniqueName("photos"))
        Directory.CreateDirectory(strFolder)
        Try
            File.WriteAllBytes(Path.Combine(strFolder, strName & ".jpg"), New Byte(3999999) {})

            Dim objClient As New SiteClient
            AdminMain(objClient)
            objClient.Get("/UploadPhotoToAndroidDevice.aspx")
            objClient.PostBack("", "txt_Path", strFolder, "txt_DeviceId", RootPagesDevice().DeviceId.ToString(), "btn_Upload", "Upload")
            Assert.Contains("max_allowed_packet", objClient.Text("lbl_Error"))
            Assert.Equal(0, CInt(DatabaseConnection.ExecuteScalar("SELECT COUNT(*) FROM EmployeesBio b INNER JOIN Employees e ON e.EmployeeId=b.EmployeeId WHERE e.EmployeeCodeInDevice=@Code", "@Code", strName)))
        Finally
            Directory.Delete(strFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub Upload_FromAFolderThatIsNotThere_ShowsTheError()
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get("/UploadPhotoToAndroidDevice.aspx")
        objClient.PostBack("", "txt_Path", Path.Combine(Path.GetTempPath(), UniqueName("none")), "txt_DeviceId", "1", "btn_Upload", "Upload")
        Assert.Contains("DirectoryNotFoundException", objClient.Text("lbl_Error"))
    End Sub

End Class
