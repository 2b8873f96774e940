Imports eTimeTrackLiteLibrary.Data.Common

Namespace Manage

    ''' <summary>What the web API service reads for its callers.</summary>
    Public Class WebAPIServiceManagement

        #Region " Web API "

        ''' <summary>Whether the user name and (encrypted) password are an administrator's; intUserId comes back as the user's id.</summary>
        Public Shared Sub CheckAuthorisedUser(ByRef blnIsAuthorisedUser As Boolean, ByVal strUserName As String, ByVal strPassword As String, ByRef objError As ErrorObj, ByRef intUserId As Integer)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetDeviceCommandStatus(ByVal strDeviceCommandId As String, ByRef strStatus As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetPunchLogs(ByVal strSerialNumber As String, ByVal dtFromDate As Date, ByVal dtToDate As Date, ByRef dsPunchLogs As DataSet, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

    End Class

End Namespace
