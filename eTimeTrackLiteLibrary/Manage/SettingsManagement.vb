Imports eTimeTrackLiteLibrary.Data.Common

Namespace Manage

    ''' <summary>The database connection settings, kept in the settings file of the site folder.</summary>
    Public Class SettingsManagement

        #Region " Database Settings "

        Public Shared Sub GetDBSettings(ByRef strProvider As String, ByRef strServer As String, ByRef strDatabase As String, ByRef strAuthentication As String, ByRef blnSSOMode As Boolean, ByRef strUserName As String, ByRef strPassword As String, ByRef strPortNumber As String, ByRef strServiceName As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub SaveSqlDBSettings(ByVal strProvider As String, ByVal strServer As String, ByVal strDatabase As String, ByVal strAuthentication As String, ByVal strUserName As String, ByVal strPassword As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub SaveOracleDBSettings(ByVal strProvider As String, ByVal strServer As String, ByVal strUserName As String, ByVal strPassword As String, ByVal strPortNumber As String, ByVal strServiceName As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

    End Class

End Namespace
