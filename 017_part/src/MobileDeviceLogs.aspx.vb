Imports System.Data.SqlClient
Partial Class DepartmentEntries_MobileDeviceLogs
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Not IsPostBack Then
            Dim err As New eTimeTrackLiteLibrary.Data.Common.ErrorObj
            'delete old file
            Dim ImagePath As String = AppDomain.CurrentDomain.BaseDirectory & "Images/MobilePic.jpg"
            If System.IO.File.Exists(ImagePath) Then
                System.IO.File.Delete(ImagePath)
            End If
            Try
                Dim img As System.Drawing.Image
                Dim Longitude As String = "0"
                Dim Latitude As String = "0"
                Dim ms As New System.IO.MemoryStream
                Dim b As Byte() = Nothing
                'Call function to get the photo in binary form from db
                eTimeTrackLiteLibrary.Manage.DeviceManagement.GetDeviceLogPhotoById(b, Request.QueryString("TableName").ToString, Request.QueryString("DeviceLogId").ToString, err, Longitude, Latitude)
                hdn_Latitude.Value = Latitude
                hdn_Longitude.Value = Longitude
                'get memory stream from binary data
                ms = New System.IO.MemoryStream(b)
                'create image from memory stream
                img = System.Drawing.Image.FromStream(ms)
                'Save image
                img.Save(ImagePath, System.Drawing.Imaging.ImageFormat.Jpeg)
                'dispose image and memory stream
                img.Dispose()
                ms.Close()

                EmployeePhoto.ImageUrl = "~/Images/MobilePic.jpg"

            Catch ex As Exception

            End Try

        End If
    End Sub
End Class
