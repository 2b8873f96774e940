Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Admin

Namespace Manage

    ''' <summary>The administrator site's users, their logins and permissions.</summary>
    Public Class UserManagement

        #Region " Login "

        ''' <summary>Loads the user whose Login and Password objUser carries; UserId stays 0 when none matches.</summary>
        Public Shared Sub GetLoginDetails(ByRef objUser As User, ByRef objError As ErrorObj)
            Try
                Dim dtUsers As DataTable = DatabaseConnection.GetDataTable("SELECT UserId, Role, C1, AccessI, IsAdmin, IsWebAPI, MigrateToOtherCryptography FROM Users WHERE LoginName=@LoginName AND LoginPassword=@LoginPassword", "@LoginName", objUser.Login, "@LoginPassword", objUser.Password)
                If dtUsers.Rows.Count = 0 Then
                    Exit Sub
                End If
                Dim drUser As DataRow = dtUsers.Rows(0)
                objUser.UserId = CInt(drUser("UserId"))
                objUser.RoleName = drUser("Role").ToString()
                objUser.C1Email = drUser("C1").ToString()
                objUser.AccessInvisible = CInt(drUser("AccessI")) <> 0
                objUser.IsAdmin = CInt(drUser("IsAdmin")) <> 0
                objUser.ISWebAPI = CInt(drUser("IsWebAPI")) <> 0

                ' A login that matched the old form of its password is moved to the new one.
                If CInt(drUser("MigrateToOtherCryptography")) = 0 AndAlso objUser.NewPassword <> "" Then
                    DatabaseConnection.ExecuteNonQuery("UPDATE Users SET LoginPassword=@LoginPassword, MigrateToOtherCryptography=1 WHERE UserId=@UserId", "@LoginPassword", objUser.NewPassword, "@UserId", objUser.UserId)
                End If

                ' An administrator holds every permission; other users the ones given to them.
                Dim strPermissionSql As String = "SELECT p.PermissionId, p.PermissionName FROM Permissions p"
                If Not objUser.IsAdmin Then
                    strPermissionSql &= " INNER JOIN UserPermissions up ON up.PermissionId=p.PermissionId WHERE up.UserId=@UserId"
                End If
                objUser.PermissionList = New ArrayList
                objUser.PermissionNameList = New ArrayList
                For Each drPermission As DataRow In DatabaseConnection.GetDataTable(strPermissionSql, "@UserId", objUser.UserId).Rows
                    objUser.PermissionList.Add(CInt(drPermission("PermissionId")))
                    objUser.PermissionNameList.Add(drPermission("PermissionName").ToString())
                Next

                ' A user who may access the invisible companies sees every company, and company 0, which
                ' stands for what is common to all of them (as holidays use it), so such a user has company
                ' access before the first company is made. Other users see the companies given to them.
                Dim arrCompanyIds As New List(Of String)
                Dim strCompanySql As String = "SELECT CompanyId FROM UserCompanies WHERE UserId=@UserId"
                If objUser.AccessInvisible Then
                    arrCompanyIds.Add("0")
                    strCompanySql = "SELECT CompanyId FROM Companies"
                End If
                For Each drCompany As DataRow In DatabaseConnection.GetDataTable(strCompanySql, "@UserId", objUser.UserId).Rows
                    arrCompanyIds.Add(drCompany("CompanyId").ToString())
                Next
                objUser.CompanyIdList = String.Join(",", arrCompanyIds)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Sets objUser.MigrateToOtherCryptography for the login objUser carries.</summary>
        Public Shared Sub CheckForMigratedToOtherCryptography(ByRef objUser As User, ByRef objError As ErrorObj)
            Try
                Dim objMigrated As Object = DatabaseConnection.ExecuteScalar("SELECT MigrateToOtherCryptography FROM Users WHERE LoginName=@LoginName", "@LoginName", objUser.Login)
                If objMigrated IsNot Nothing Then
                    objUser.MigrateToOtherCryptography = CInt(objMigrated)
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub AutoUpdateProductVersion(ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE MasterSettings SET ProductVersion=@Version", "@Version", GetType(UserManagement).Assembly.GetName().Version.ToString())
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Loads the user of the mail address; Login stays "" when none has it.</summary>
        Public Shared Sub CheckValidEmailID(ByRef objUser As User, ByVal strEmail As String, ByRef objError As ErrorObj)
            Try
                Dim dtUsers As DataTable = DatabaseConnection.GetDataTable("SELECT UserId, LoginName, C1 FROM Users WHERE C1=@C1 AND C1<>''", "@C1", strEmail.Trim())
                If dtUsers.Rows.Count > 0 Then
                    objUser.UserId = CInt(dtUsers.Rows(0)("UserId"))
                    objUser.Login = dtUsers.Rows(0)("LoginName").ToString()
                    objUser.C1Email = dtUsers.Rows(0)("C1").ToString()
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Keeps the code the user's password-reset link carries ("" when the link is used up).</summary>
        Public Shared Sub UpdateUniqueCodeToValidateForgotPasswordLink(ByVal objUser As User, ByVal strUniqueCode As String, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Users SET UniqueCode=@UniqueCode WHERE UserId=@UserId", "@UniqueCode", strUniqueCode, "@UserId", objUser.UserId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Returns "" when the (encrypted) password is the user's, otherwise the reason.</summary>
        Public Shared Function CheckOldPassword(ByVal strUserId As String, ByVal strPassword As String) As String
            Try
                Dim objCount As Object = DatabaseConnection.ExecuteScalar("SELECT COUNT(*) FROM Users WHERE UserId=@UserId AND LoginPassword=@LoginPassword", "@UserId", CInt(Val(strUserId)), "@LoginPassword", strPassword)
                If CInt(objCount) = 0 Then
                    Return "Old Password is not correct."
                End If
                Return ""
            Catch ex As Exception
                Return ex.Message
            End Try
        End Function

        ''' <summary>Saves the user's new (encrypted) password.</summary>
        Public Shared Sub ChangePassword(ByVal intUserId As Integer, ByVal strNewPassword As String, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Users SET LoginPassword=@LoginPassword, MigrateToOtherCryptography=1 WHERE UserId=@UserId", "@LoginPassword", strNewPassword, "@UserId", intUserId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

        #Region " Users "

        Public Shared Sub AddUser(ByVal objUser As User, ByRef objError As ErrorObj)
            Try
                objUser.UserId = DatabaseConnection.ExecuteInsert("INSERT INTO Users (LoginName, LoginPassword, Role, C1, AccessI, IsAdmin, IsWebAPI, MigrateToOtherCryptography) VALUES (@LoginName, @LoginPassword, @Role, @C1, @AccessI, @IsAdmin, @IsWebAPI, 1)",
                    "@LoginName", objUser.Login, "@LoginPassword", objUser.Password, "@Role", objUser.RoleName, "@C1", objUser.C1Email,
                    "@AccessI", objUser.AccessInvisible, "@IsAdmin", objUser.IsAdmin, "@IsWebAPI", objUser.ISWebAPI)
                For Each objCompanyId As Object In objUser.CompanyList
                    DatabaseConnection.ExecuteNonQuery("INSERT INTO UserCompanies (UserId, CompanyId) VALUES (@UserId, @CompanyId)", "@UserId", objUser.UserId, "@CompanyId", CInt(objCompanyId))
                Next
                For Each objPermissionId As Object In objUser.PermissionList
                    DatabaseConnection.ExecuteNonQuery("INSERT INTO UserPermissions (UserId, PermissionId) VALUES (@UserId, @PermissionId)", "@UserId", objUser.UserId, "@PermissionId", CInt(objPermissionId))
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Saves the user as UpdateUserWithoutPassword does, and the new (encrypted) password.</summary>
        Public Shared Sub UpdateUser(ByVal objUser As User, ByVal objLoginUser As User, ByRef objError As ErrorObj)
            UpdateUserWithoutPassword(objUser, objLoginUser, objError)
            If objError.Message <> "" Then
                Exit Sub
            End If
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Users SET LoginPassword=@LoginPassword, MigrateToOtherCryptography=1 WHERE UserId=@UserId", "@LoginPassword", objUser.Password, "@UserId", objUser.UserId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' Saves the user's login, role, mail address, flags and permissions. Of the user's companies,
        ''' those the editing login was shown (objLoginUser.CompanyList, as the page loaded it) become
        ''' the ones chosen; companies the editor can't see stay as they were.
        ''' </summary>
        Public Shared Sub UpdateUserWithoutPassword(ByVal objUser As User, ByVal objLoginUser As User, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Users SET LoginName=@LoginName, Role=@Role, C1=@C1, AccessI=@AccessI, IsAdmin=@IsAdmin, IsWebAPI=@IsWebAPI WHERE UserId=@UserId",
                    "@LoginName", objUser.Login, "@Role", objUser.RoleName, "@C1", objUser.C1Email,
                    "@AccessI", objUser.AccessInvisible, "@IsAdmin", objUser.IsAdmin, "@IsWebAPI", objUser.ISWebAPI, "@UserId", objUser.UserId)

                Dim arrShownCompanyIds As New List(Of String)
                For Each objCompany As RecordList In objLoginUser.CompanyList
                    arrShownCompanyIds.Add(objCompany.Id.ToString())
                Next
                DatabaseConnection.ExecuteNonQuery("DELETE FROM UserCompanies WHERE UserId=@UserId AND CompanyId IN (" & DatabaseConnection.ToIdList(String.Join(",", arrShownCompanyIds)) & ")", "@UserId", objUser.UserId)
                For Each objCompanyId As Object In objUser.CompanyList
                    DatabaseConnection.ExecuteNonQuery("INSERT IGNORE INTO UserCompanies (UserId, CompanyId) VALUES (@UserId, @CompanyId)", "@UserId", objUser.UserId, "@CompanyId", CInt(objCompanyId))
                Next

                DatabaseConnection.ExecuteNonQuery("DELETE FROM UserPermissions WHERE UserId=@UserId", "@UserId", objUser.UserId)
                For Each objPermissionId As Object In objUser.PermissionList
                    DatabaseConnection.ExecuteNonQuery("INSERT INTO UserPermissions (UserId, PermissionId) VALUES (@UserId, @PermissionId)", "@UserId", objUser.UserId, "@PermissionId", CInt(objPermissionId))
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub DeleteUser(ByVal intUserId As Integer, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM UserPermissions WHERE UserId=@UserId", "@UserId", intUserId)
                DatabaseConnection.ExecuteNonQuery("DELETE FROM UserCompanies WHERE UserId=@UserId", "@UserId", intUserId)
                DatabaseConnection.ExecuteNonQuery("DELETE FROM Users WHERE UserId=@UserId", "@UserId", intUserId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Returns "" when no other user has the mail address, otherwise the message to show.</summary>
        Public Shared Function CheckExistingEmailId(ByVal strUserId As String, ByVal strEmail As String) As String
            Try
                Dim objCount As Object = DatabaseConnection.ExecuteScalar("SELECT COUNT(*) FROM Users WHERE C1=@C1 AND UserId<>@UserId", "@C1", strEmail, "@UserId", CInt(Val(strUserId)))
                If CInt(objCount) > 0 Then
                    Return "eMail Address already exists for another user."
                End If
                Return ""
            Catch ex As Exception
                Return ex.Message
            End Try
        End Function

        ''' <summary>
        ''' The users, a row for each of their companies (CompanyId NULL for a user with none): UserId,
        ''' LoginName, LoginPassword, Role, C1 (e-mail), IsAdmin, AccessI, IsWebAPI, CompanyId. Invisible
        ''' companies are left out for a login that may not access invisible items.
        ''' </summary>
        Public Shared Sub GetUsersListForWeb1(ByRef dvUsers As DataView, ByVal blnAccessInvisible As Boolean, ByRef objError As ErrorObj)
            Try
                Dim strCompanyJoin As String = "UserCompanies uc INNER JOIN Companies c ON c.CompanyId=uc.CompanyId"
                If Not blnAccessInvisible Then
                    strCompanyJoin &= " AND c.IsVisible<>0"
                End If
                dvUsers = DatabaseConnection.GetDataTable("SELECT u.UserId, u.LoginName, u.LoginPassword, u.Role, u.C1, u.IsAdmin, u.AccessI, u.IsWebAPI, uc.CompanyId FROM Users u LEFT JOIN (" & strCompanyJoin & ") ON uc.UserId=u.UserId ORDER BY u.UserId, uc.CompanyId").DefaultView
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The user's account, a row for each of its permissions (PermissionId NULL for a user with
        ''' none): LoginName, LoginPassword, Role, C1, AccessI, IsAdmin, IsWebAPI, PermissionId.
        ''' </summary>
        Public Shared Sub GetUsersPermissionsForWeb(ByRef dvPermissions As DataView, ByRef objError As ErrorObj, ByVal strUserId As String)
            Try
                dvPermissions = DatabaseConnection.GetDataTable("SELECT u.LoginName, u.LoginPassword, u.Role, u.C1, u.AccessI, u.IsAdmin, u.IsWebAPI, up.PermissionId FROM Users u LEFT JOIN UserPermissions up ON up.UserId=u.UserId WHERE u.UserId=@UserId ORDER BY up.PermissionId", "@UserId", CInt(Val(strUserId))).DefaultView
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        #End Region

    End Class

End Namespace
