Imports System.Diagnostics
Imports eTimeTrackLiteLibrary.Data.Common

''' <summary>The backup of the cloud database.</summary>
Public Class TestCloudManagement

    #Region " Backup "

    ''' <summary>Backs the database up into the "DB Backup" folder of the site, as DBName.bak.</summary>
    Public Shared Sub GetDBBackup(ByRef objError As ErrorObj)
        ' MariaDB has no BACKUP DATABASE statement: its own dump tool writes the backup.
        Try
            Dim dictSettings As Dictionary(Of String, String) = DatabaseConnection.ReadSettings("")
            Dim arrServer As String() = dictSettings("Server").Split(","c)
            Dim strFolder As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "DB Backup")
            IO.Directory.CreateDirectory(strFolder)
            Dim objStart As New ProcessStartInfo("mysqldump") With {.UseShellExecute = False, .RedirectStandardError = True}
            objStart.Arguments = String.Format("--host={0} --port={1} --user={2} --single-transaction --result-file=""{3}"" {4}", arrServer(0).Trim(), If(arrServer.Length > 1, arrServer(1).Trim(), "3306"),
                dictSettings("UserName"), IO.Path.Combine(strFolder, DatabaseConnection.DBName & ".bak"), dictSettings("Database"))
            objStart.EnvironmentVariables("MYSQL_PWD") = dictSettings("Password")
            Using objProcess As Process = Process.Start(objStart)
                Dim strErrors As String = objProcess.StandardError.ReadToEnd()
                objProcess.WaitForExit()
                If objProcess.ExitCode <> 0 Then
                    objError.Message = strErrors.Trim()
                End If
            End Using
        Catch ex As Exception
            objError.Message = ex.Message
        End Try
    End Sub

    #End Region

End Class
