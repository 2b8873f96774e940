Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage

    ''' <summary>The SMS gateway settings.</summary>
    Public Class SMSManagement

        #Region " SMS Settings "

        Public Shared Sub GetSMSDetails(ByRef objSMSDetails As SMSDetails, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateSMSDetails(ByVal objSMSDetails As SMSDetails, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

    End Class

End Namespace
