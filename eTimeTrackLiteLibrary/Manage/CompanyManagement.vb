Imports eTimeTrackLiteLibrary.Data.Common
Imports eTimeTrackLiteLibrary.Data.Master

Namespace Manage
    ''' <summary>Companies, and the lists of them a login may see.</summary>
    Public Class CompanyManagement

        ''' <summary>Adds the company and gives the login that made it access to it.</summary>
        Public Shared Sub AddCompany(ByVal objCompany As Company, ByVal intUserId As Integer, ByRef objError As ErrorObj)
            Try
                objCompany.CompanyId = DatabaseConnection.ExecuteInsert("INSERT INTO Companies (CompanyFName, CompanySName, CompanyAddress, IsVisible, CompanyeMail, CompanyWebsite) VALUES (@CompanyFName, @CompanySName, @CompanyAddress, @IsVisible, @CompanyeMail, @CompanyWebsite)",
                    "@CompanyFName", objCompany.CompanyFName, "@CompanySName", objCompany.CompanySName, "@CompanyAddress", objCompany.Address, "@IsVisible", objCompany.IsVisible, "@CompanyeMail", objCompany.CompanyeMail, "@CompanyWebsite", objCompany.CompanyWebsite)
                DatabaseConnection.ExecuteNonQuery("INSERT INTO UserCompanies (UserId, CompanyId) VALUES (@UserId, @CompanyId)", "@UserId", intUserId, "@CompanyId", objCompany.CompanyId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        Public Shared Sub UpdateCompany(ByVal objCompany As Company, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("UPDATE Companies SET CompanyFName=@CompanyFName, CompanySName=@CompanySName, CompanyAddress=@CompanyAddress, IsVisible=@IsVisible, CompanyeMail=@CompanyeMail, CompanyWebsite=@CompanyWebsite WHERE CompanyId=@CompanyId",
                    "@CompanyFName", objCompany.CompanyFName, "@CompanySName", objCompany.CompanySName, "@CompanyAddress", objCompany.Address, "@IsVisible", objCompany.IsVisible,
                    "@CompanyeMail", objCompany.CompanyeMail, "@CompanyWebsite", objCompany.CompanyWebsite, "@CompanyId", objCompany.CompanyId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Removes the company and the logins' access to it.</summary>
        Public Shared Sub DeleteCompany(ByVal intCompanyId As Integer, ByRef objError As ErrorObj)
            Try
                DatabaseConnection.ExecuteNonQuery("DELETE FROM UserCompanies WHERE CompanyId=@CompanyId", "@CompanyId", intCompanyId)
                DatabaseConnection.ExecuteNonQuery("DELETE FROM Companies WHERE CompanyId=@CompanyId", "@CompanyId", intCompanyId)
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>True when the company is visible; False when it is invisible or there is none.</summary>
        Public Shared Function CheckCompanyIsVisibleOrNot(ByVal intCompanyId As Integer, ByRef objError As ErrorObj) As Boolean
            Try
                Dim objIsVisible As Object = DatabaseConnection.ExecuteScalar("SELECT IsVisible FROM Companies WHERE CompanyId=@CompanyId", "@CompanyId", intCompanyId)
                Return objIsVisible IsNot Nothing AndAlso CInt(objIsVisible) <> 0
            Catch ex As Exception
                objError.Message = ex.Message
                Return False
            End Try
        End Function

        ''' <summary>The companies of the id list, by full name; CompanyIsVisible tells the invisible ones.</summary>
        Public Shared Sub GetCompanyDetails(ByRef dvCompanies As DataView, ByVal blnAccessInvisible As Boolean, ByVal strCompanyIdList As String, ByRef objError As ErrorObj)
            Try
                Dim strSql As String = "SELECT CompanyId, CompanyFName, CompanySName, CompanyAddress, CompanyeMail, CompanyWebsite, IsVisible AS CompanyIsVisible FROM Companies WHERE CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")"
                If Not blnAccessInvisible Then
                    strSql &= " AND IsVisible<>0"
                End If
                dvCompanies = New DataView(DatabaseConnection.GetDataTable(strSql & " ORDER BY CompanyFName"))
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Fills the company with its CompanyId from the database; one that isn't there stays as it is.</summary>
        Public Shared Sub GetCompanyDetailsById(ByRef objCompany As Company, ByRef objError As ErrorObj)
            Try
                Dim dtCompanies As DataTable = DatabaseConnection.GetDataTable("SELECT CompanyId, CompanyFName, CompanySName, CompanyAddress AS Address, CompanyeMail, CompanyWebsite, IsVisible FROM Companies WHERE CompanyId=@CompanyId", "@CompanyId", objCompany.CompanyId)
                If dtCompanies.Rows.Count > 0 Then
                    DatabaseConnection.LoadObject(dtCompanies.Rows(0), objCompany, Nothing)
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>Sets the CompanyId of the company with objCompany's short name; it stays as it is when there is none.</summary>
        Public Shared Sub getCompanyIdbyCompanySName(ByRef objCompany As Company, ByRef objError As ErrorObj)
            Try
                Dim objCompanyId As Object = DatabaseConnection.ExecuteScalar("SELECT CompanyId FROM Companies WHERE CompanySName=@CompanySName AND RecordStatus=1 ORDER BY CompanyId LIMIT 1", "@CompanySName", objCompany.CompanySName)
                If objCompanyId IsNot Nothing Then
                    objCompany.CompanyId = CInt(objCompanyId)
                End If
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

        ''' <summary>
        ''' The companies of the id list (a login's CompanyIdList) as RecordList items (Id, Name: the
        ''' full name); the invisible ones only for a login that may access invisible items.
        ''' </summary>
        Public Shared Sub GetCompanyNamesList(ByRef arrCompanies As ArrayList, ByVal blnAccessInvisible As Boolean, ByVal strCompanyIdList As String, ByRef objError As ErrorObj)
            Try
                Dim strSql As String = "SELECT CompanyId, CompanyFName FROM Companies WHERE CompanyId IN (" & DatabaseConnection.ToIdList(strCompanyIdList) & ")"
                If Not blnAccessInvisible Then
                    strSql &= " AND IsVisible<>0"
                End If
                For Each drCompany As DataRow In DatabaseConnection.GetDataTable(strSql & " ORDER BY CompanyFName").Rows
                    arrCompanies.Add(New RecordList With {.Id = CInt(drCompany("CompanyId")), .Name = drCompany("CompanyFName").ToString()})
                Next
            Catch ex As Exception
                objError.Message = ex.Message
            End Try
        End Sub

    End Class
End Namespace
