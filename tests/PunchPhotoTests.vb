Imports System.Drawing
Imports System.IO
Imports System.Text.RegularExpressions
Imports eTimeTrackLiteLibrary
Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Manage

''' <summary>
''' The photo taken with a punch (010): ViewAttendancePhoto shows it in the page,
''' ViewMobileCapturedPhoto writes it to Photos/MobilePic.jpg and shows that file. The log lists'
''' photo links open them with the punch's month table and id.
''' </summary>
Public Class PunchPhotoTests

    <Fact>
    Public Sub AttendancePhoto_ShowsThePhotoOfThePunch()
        Dim arrPhoto As Byte() = Photo()
        Dim strQuery As String = PunchWithPhoto(arrPhoto)
        Dim objClient As SiteClient = OpenPage("/Manage/ViewAttendancePhoto.aspx?" & strQuery.Replace("DeviceLogId=", "Id="))
        Assert.Equal("data:image;base64," & Convert.ToBase64String(arrPhoto), ImageSource(objClient))
    End Sub

    ''' <summary>The page shows nothing for a table name that is not a month's punch table, or an id that is no number.</summary>
    <Fact>
    Public Sub AttendancePhoto_OfAnInvalidTableOrId_ShowsNoPhoto()
        Dim strQuery As String = PunchWithPhoto(Photo())
        Dim strTable As String = Regex.Match(strQuery, "TableName=([^&]+)").Groups(1).Value
        Dim strId As String = Regex.Match(strQuery, "DeviceLogId=(\d+)").Groups(1).Value
        Assert.Null(ImageSource(OpenPage("/Manage/ViewAttendancePhoto.aspx?TableName=Employees&Id=" & strId)))
        Assert.Null(ImageSource(OpenPage("/Manage/ViewAttendancePhoto.aspx?TableName=" & strTable & "&Id=" & strId & "%20or%201=1")))
    End Sub

    <Fact>
    Public Sub MobileCapturedPhoto_WritesThePhotoToMobilePic_AndShowsIt()
        Dim strQuery As String = PunchWithPhoto(Photo())
        Dim objClient As SiteClient = OpenPage("/Manage/ViewMobileCapturedPhoto.aspx?" & strQuery)
        Assert.Equal("../Photos/MobilePic.jpg", ImageSource(objClient))

        objClient.Get("/Photos/MobilePic.jpg")
        Assert.Equal(New Byte() {&HFF, &HD8}, objClient.Content.Take(2).ToArray())
        Using objImage As Image = Image.FromStream(New MemoryStream(objClient.Content))
            Assert.Equal(64, objImage.Width)
        End Using
    End Sub

#Region "Helpers"

    Private Function OpenPage(ByVal strPath As String) As SiteClient
        Dim objClient As New SiteClient
        AdminMain(objClient)
        objClient.Get(strPath)
        Return objClient
    End Function

    Private Function Photo() As Byte()
        Using objBitmap As New Bitmap(64, 48), objStream As New MemoryStream
            Using objGraphics As Graphics = Graphics.FromImage(objBitmap)
                objGraphics.Clear(Color.Orange)
            End Using
            objBitmap.Save(objStream, Imaging.ImageFormat.Png)
            Return objStream.ToArray()
        End Using
    End Function

    ''' <summary>A mobile punch with this photo, stored as the mobile app's punch is; the query that names it.</summary>
    Private Function PunchWithPhoto(ByVal arrPhoto As Byte()) As String
        Dim strCode As String = UniqueName("p")
        Dim dtPunch As Date = Now.AddSeconds(-New Random().Next(100000))
        Dim blnSuccess As Boolean
        Dim objError As New ErrorObj
        MobileServiceManagement.AddDeviceLogsForWebMonthwise(0, "Mobile", strCode, dtPunch, "in", "", "12.97", "77.59", arrPhoto, "", blnSuccess, objError, strCode, 0, True)
        Assert.Equal("", objError.Message)
        Dim strTable As String = "DeviceLogs_" & dtPunch.Month & "_" & dtPunch.Year
        Dim objId As Object = DatabaseConnection.ExecuteScalar("SELECT DeviceLogId FROM " & strTable & " WHERE UserId=@UserId", "@UserId", strCode)
        Return "TableName=" & strTable & "&DeviceLogId=" & objId.ToString()
    End Function

    Private Function ImageSource(ByVal objClient As SiteClient) As String
        Dim objSource As Match = Regex.Match(Regex.Match(objClient.Html, "<img[^>]*\bid=""img_Photo""[^>]*>").Value, "\bsrc=""([^""]*)""")
        Return If(objSource.Success AndAlso objSource.Groups(1).Value <> "", objSource.Groups(1).Value, Nothing)
    End Function

#End Region

End Class
