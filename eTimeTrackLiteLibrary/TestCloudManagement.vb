Imports eTimeTrackLiteLibrary.Data.Common

''' <summary>The backup of the cloud database.</summary>
Public Class TestCloudManagement

    #Region " Backup "

    ''' <summary>Backs the database up into the "DB Backup" folder of the site, as DBName.bak.</summary>
    Public Shared Sub GetDBBackup(ByRef objError As ErrorObj)
        Throw New NotImplementedException()
    End Sub

    #End Region

End Class
