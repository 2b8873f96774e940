Imports Newtonsoft.Json
Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization
Imports System

Partial Public Class fdata
    Inherits System.Web.UI.Page
    Private Shared ErrorMessage As String = ""
    Private Shared Lock As New Object
    Private Shared Working As Boolean = False
    Private Shared WorkingTime As DateTime = "1900-01-01"
    Private Shared IsWebServiceOrApplication As String = ""
    Private Shared oParallelDatabaseDetails As eTimeTrackLiteLibrary.Data.Master.ParallelDatabaseDetails
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Response.ContentType = "text/plain"
        Try
            Dim SerialNumber As String = Request.QueryString("SN")
            ' Only a POST body is read and stored; other methods just get the OK reply.
            If Request.HttpMethod = "POST" Then
                Dim byData() As Byte
                Dim nBytesRead As Integer, nLength As Integer
                nLength = Request.InputStream.Length
                ReDim byData(nLength - 1)

                nBytesRead = 0
                ' Keeps reading until the whole body is in byData.
                While nBytesRead < nLength
                    nBytesRead += Request.InputStream.Read(byData, nBytesRead, nLength)
                End While
                Try

                    Dim FilePath As String = ""
                    Dim HomeDir As String = ""
                    Dim ProcessPath As String = AppDomain.CurrentDomain.BaseDirectory

                    ProcessPath = ProcessPath.Substring(1, ProcessPath.LastIndexOf("/"))
                    HomeDir = AppDomain.CurrentDomain.BaseDirectory & ""
                    Dim FolderDirectory As New IO.DirectoryInfo(HomeDir)
                    ' Lists files in the application base folder whose names end in Settings.txt,
                    ' but keeps only the one named exactly Settings.txt. If none exists, FilePath
                    ' stays empty and is passed on as it is.
                    Dim vFiles As IO.FileInfo() = FolderDirectory.GetFiles("*Settings.txt")
                    Dim vFile As IO.FileInfo
                    For Each vFile In vFiles
                        If vFile.Name = "Settings.txt" Then
                            FilePath = vFile.FullName
                        End If
                    Next
                    Dim ObjDeviceManagement As New eTimeTrackLiteLibrary.Manage.DeviceManagement
                    Dim Private_DirectoryPath As String = ""

                    ' The body is saved as a photo only when a PhotoStamp query value is present;
                    ' without one, the bytes are dropped.
                    If Not Request.QueryString("PhotoStamp") Is Nothing Then
                        ' Example: a PhotoStamp value of 7 and an SN of X1 give PhotoStamp7_X1_
                        ' followed by the time in yyyy_MM_dd_HH_mm_ss_fffffff format. The seven
                        ' fractional digits keep apart uploads from the same device within one
                        ' second.
                        Dim rFileName As String = "PhotoStamp" & Request.QueryString("PhotoStamp").ToString & "_" & SerialNumber & "_" & Now.ToString("yyyy_MM_dd_HH_mm_ss_fffffff")
                        ' Passes the name, the raw bytes, the settings file path and the full
                        ' request URL on to be stored.
                        eTimeTrackLiteLibrary.Manage.ServiceManagement.AddAttendancePhotoToDB(rFileName, byData, FilePath, System.Web.HttpContext.Current.Request.Url.ToString)
                    End If
                Catch ex As Exception
                    ' Any failure while saving redirects instead of answering OK.
                    Response.Redirect("aaaaaaaaaaa.aspx")
                End Try
            End If
        Catch ex As Exception
            Response.Redirect("aaaaaaaaaaa.aspx")
        End Try
        ' OK is returned whether or not a photo was stored.
        Response.Write("OK" & vbCr)
        Response.Flush()
        Response.End()
    End Sub

End Class
