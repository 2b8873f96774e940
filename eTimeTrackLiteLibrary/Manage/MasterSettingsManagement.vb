Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Admin

Namespace Manage

    ''' <summary>The master settings row of the installation: licence, trial, memo and backup settings.</summary>
    Public Class MasterSettingsManagement

        #Region " Master Settings "

        Public Shared Sub GetMasterSettingsDetails(ByRef objMasterSettings As MasterSettings, ByRef objError As ErrorObj, ByVal blnIsWebRequest As Boolean)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateMasterDetails(ByVal objMasterSettings As MasterSettings, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateMemoDetails(ByVal objMasterSettings As MasterSettings, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateLastAccessedDateForCloud()
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " License "

        ''' <summary>Checks a licence key against the activation code; the counts and flags come back ByRef.</summary>
        Public Shared Function ValidateLicense(ByVal strLicenseKey As String, ByVal strActivationCode As String, ByRef intAllowedEmployeeCount As Integer, ByRef intAllowedDeviceCount As Integer, ByRef blnIsExpiredLicense As Boolean, ByRef blnIsCurrentType As Boolean, ByVal blnIsOtherType As Boolean) As Boolean
            Throw New NotImplementedException()
        End Function

        Public Shared Sub SaveLicenseKey(ByVal objMasterSettings As MasterSettings)
            Throw New NotImplementedException()
        End Sub

        Public Shared Function ExtendExpiryDate(ByVal strDays As String) As Boolean
            Throw New NotImplementedException()
        End Function

        #End Region

    End Class

End Namespace
