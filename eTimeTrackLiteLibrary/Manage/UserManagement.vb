Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Admin

Namespace Manage

    ''' <summary>The administrator site's users, their logins and permissions.</summary>
    Public Class UserManagement

        #Region " Login "

        ''' <summary>Loads the user whose Login and Password objUser carries; UserId stays 0 when none matches.</summary>
        Public Shared Sub GetLoginDetails(ByRef objUser As User, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>Sets objUser.MigrateToOtherCryptography for the login objUser carries.</summary>
        Public Shared Sub CheckForMigratedToOtherCryptography(ByRef objUser As User, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub AutoUpdateProductVersion(ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>Loads the user of the mail address; Login stays "" when none has it.</summary>
        Public Shared Sub CheckValidEmailID(ByRef objUser As User, ByVal strEmail As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateUniqueCodeToValidateForgotPasswordLink(ByVal objUser As User, ByVal strUniqueCode As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>Returns "" when the (encrypted) password is the user's, otherwise the reason.</summary>
        Public Shared Function CheckOldPassword(ByVal strUserId As String, ByVal strPassword As String) As String
            Throw New NotImplementedException()
        End Function

        Public Shared Sub ChangePassword(ByVal intUserId As Integer, ByVal strNewPassword As String, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        #End Region

        #Region " Users "

        Public Shared Sub AddUser(ByVal objUser As User, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateUser(ByVal objUser As User, ByVal objLoginUser As User, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub UpdateUserWithoutPassword(ByVal objUser As User, ByVal objLoginUser As User, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub DeleteUser(ByVal intUserId As Integer, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        ''' <summary>Returns "" when no other user has the mail address, otherwise the message to show.</summary>
        Public Shared Function CheckExistingEmailId(ByVal strUserId As String, ByVal strEmail As String) As String
            Throw New NotImplementedException()
        End Function

        Public Shared Sub GetUsersListForWeb1(ByRef dvUsers As DataView, ByVal blnAccessInvisible As Boolean, ByRef objError As ErrorObj)
            Throw New NotImplementedException()
        End Sub

        Public Shared Sub GetUsersPermissionsForWeb(ByRef dvPermissions As DataView, ByRef objError As ErrorObj, ByVal strUserId As String)
            Throw New NotImplementedException()
        End Sub

        #End Region

    End Class

End Namespace
