Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>The database backup and its download (013 CloudDatabaseBackup).</summary>
Public Class CloudDatabaseBackupTests

    <Fact>
    Public Sub Backup_WritesTheDatabase_WhichDownloadSends()
        Dim objClient As New SiteClient
        AdminMain(objClient)
        Assert.Contains("CloudDatabaseBackup.aspx", objClient.Html)
        objClient.Get("/CloudDatabaseBackup.aspx")
        Assert.Contains("disabled", Regex.Match(objClient.Html, "<input[^>]*name=""btn_Download""[^>]*>").Value)

        objClient.PostBack("", "btn_DBBackup", "Backup")
        Assert.Equal("Database backup success", objClient.Text("Lbl_Error"))

        objClient.PostBack("", "btn_Download", "Download")
        Assert.Equal("application/octet-stream", objClient.ContentType)
        Assert.Contains("create table `mastersettings`", Encoding.UTF8.GetString(objClient.Content).ToLower())
    End Sub

    <Fact>
    Public Sub Backup_WithoutTheMailSettingsPermission_IsNotOpened()
        Dim objClient As SiteClient = UserMain(88)
        objClient.Get("/CloudDatabaseBackup.aspx")
        Assert.EndsWith("/UserPermissions.aspx", objClient.Url.AbsolutePath)
    End Sub

End Class
