Imports eTimeTrackLiteLibrary.Data.Common

Namespace Manage

    ''' <summary>The database connection settings, kept in the settings file of the site folder.</summary>
    Public Class SettingsManagement

        #Region " Database Settings "

        ''' <summary>The settings the library connects with; blnSSOMode is True for Windows Authentication.</summary>
        Public Shared Sub GetDBSettings(ByRef strProvider As String, ByRef strServer As String, ByRef strDatabase As String, ByRef strAuthentication As String, ByRef blnSSOMode As Boolean, ByRef strUserName As String, ByRef strPassword As String, ByRef strPortNumber As String, ByRef strServiceName As String, ByRef objError As ErrorObj)
            Try
                Dim dictSettings As Dictionary(Of String, String) = DatabaseConnection.ReadSettings("")
                strProvider = dictSettings("Provider")
                strServer = dictSettings("Server")
                strDatabase = dictSettings("Database")
                strAuthentication = dictSettings("Authentication")
                blnSSOMode = strAuthentication = "Windows Authentication"
                strUserName = dictSettings("UserName")
                strPassword = dictSettings("Password")
                strPortNumber = dictSettings("PortNumber")
                strServiceName = dictSettings("ServiceName")
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>The library connects to this SQL Server database from the next connection on.</summary>
        Public Shared Sub SaveSqlDBSettings(ByVal strProvider As String, ByVal strServer As String, ByVal strDatabase As String, ByVal strAuthentication As String, ByVal strUserName As String, ByVal strPassword As String, ByRef objError As ErrorObj)
            SaveDBSettings(objError, "Provider", strProvider, "Server", strServer, "Database", strDatabase, "Authentication", strAuthentication, "UserName", strUserName, "Password", strPassword)
        End Sub

        Public Shared Sub SaveOracleDBSettings(ByVal strProvider As String, ByVal strServer As String, ByVal strUserName As String, ByVal strPassword As String, ByVal strPortNumber As String, ByVal strServiceName As String, ByRef objError As ErrorObj)
            SaveDBSettings(objError, "Provider", strProvider, "Server", strServer, "UserName", strUserName, "Password", strPassword, "PortNumber", strPortNumber, "ServiceName", strServiceName)
        End Sub

        ''' <summary>Writes the settings given (name, value pairs); the others keep their values.</summary>
        Private Shared Sub SaveDBSettings(ByRef objError As ErrorObj, ByVal ParamArray arrSettings As String())
            Try
                Dim dictSettings As Dictionary(Of String, String) = DatabaseConnection.ReadSettings("")
                For nIndex As Integer = 0 To arrSettings.Length - 1 Step 2
                    dictSettings(arrSettings(nIndex)) = If(arrSettings(nIndex + 1), "")
                Next
                DatabaseConnection.WriteSettings(dictSettings)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

    End Class

End Namespace
